''' <summary>
''' What the program's edit forms share: the caption of their message boxes, the check and
''' clearing of their fields and the state of their buttons.
''' </summary>
Public Class Clas_Main
    Public Const Default_MessageBox_System As String = "Falcon"

    ''' <summary>
    ''' "" when every control holds some text; else a message naming each empty one by its
    ''' AccessibleDescription. "0" counts as filled, so a new record's id passes.
    ''' </summary>
    Public Shared Function TestarCampos(pControles As Control()) As String
        Dim lstrMensagem As String = ""

        For Each loControle In pControles
            If (loControle.Text.Trim = "") Then lstrMensagem += vbNewLine + "- " + loControle.AccessibleDescription
        Next
        If (lstrMensagem <> "") Then lstrMensagem = "Preencha o(s) campo(s):" + lstrMensagem
        Return lstrMensagem
    End Function

    ''' <summary>
    ''' Empties every text box of the control, inside its containers too.
    ''' </summary>
    Public Shared Sub Form_Clear(pControle As Control)
        For Each loControle As Control In pControle.Controls
            If (TypeOf loControle Is TextBox) Then loControle.Text = ""
            Form_Clear(loControle)
        Next
    End Sub

    ''' <summary>
    ''' Sets the buttons of a standard edit form after pAcao: "Excluir" (also on opening) leaves
    ''' Novo, Localizar and Fechar on; "Novo" starts a new record, or cancels it when pressed again;
    ''' "Pesquisar" and "Salvar" (a record shown) let it be saved again or deleted.
    ''' </summary>
    Public Shared Sub Regras_Botoes_Cadastro_Padrao(pForm As Form, pAcao As String, pNovo As ToolStripButton, pSalvar As ToolStripButton,
                                                    pExcluir As ToolStripButton, pPesquisar As ToolStripButton, pFechar As ToolStripButton,
                                                    pId As TextBox, pAtivo As CheckBox)
        Dim lblnIncluindo As Boolean = (pAcao = "Novo" AndAlso pNovo.Text.Replace("&", "") = "Novo")

        If (pAcao = "Novo") Then
            Form_Clear(pForm)
            pId.Text = "0"
            pAtivo.Checked = True
        End If

        pNovo.Text = IIf(lblnIncluindo, "&Cancelar", "&Novo")
        pSalvar.Enabled = lblnIncluindo Or pAcao = "Pesquisar" Or pAcao = "Salvar"
        pExcluir.Enabled = pAcao = "Pesquisar" Or pAcao = "Salvar"
        pPesquisar.Enabled = Not lblnIncluindo
        pFechar.Enabled = True
        pId.Enabled = Not lblnIncluindo
    End Sub
End Class
