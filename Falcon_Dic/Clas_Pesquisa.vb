''' <summary>
''' The search dialogs of the program's forms.
''' </summary>
Public Class Clas_Pesquisa
    ''' <summary>
    ''' Lists the rows of pBD_Dda_Nss.pTabela for the user to filter and pick; the row picked is
    ''' handed by its id to pForm's public method pMetodo. Closing the dialog without a pick does
    ''' nothing. pBD_Falcon, pCampos, pCondicao and pParametros are kept for the callers: every
    ''' lookup table is listed by its id, code and description.
    ''' </summary>
    Public Shared Sub Pesquisar_Tabela_Dinamico(pForm As Form, pMetodo As String, pBD_Falcon As String, pBD_Dda_Nss As String, pTabela As String,
                                                Optional pCampos As String = "", Optional pCondicao As String = "", Optional pParametros As Object = Nothing)
        Using lfrmPesquisa As New Frm_Pesquisa(pBD_Dda_Nss, pTabela)
            If (lfrmPesquisa.ShowDialog(pForm) = DialogResult.OK) Then
                CallByName(pForm, pMetodo, CallType.Method, lfrmPesquisa.Id_Selecionado)
            End If
        End Using
    End Sub
End Class
