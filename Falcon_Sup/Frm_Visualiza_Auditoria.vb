''' <summary>
''' The audit history of one row of a table, oldest first: what was done, by whom and when. The
''' schema's triggers write it into the table auditoria of BD_Falcon.
''' </summary>
Public Class Frm_Visualiza_Auditoria
    Inherits Form

    Friend lvw_Historico As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New(pSchema As String, pTabela As String, pId As Double)
        Dim lrecDados As New ADODB.Recordset

        lvw_Historico.Columns.Add("Ação", 100)
        lvw_Historico.Columns.Add("Usuário", 160)
        lvw_Historico.Columns.Add("Data", 160)
        Me.Controls.Add(lvw_Historico)
        Me.ClientSize = New Size(440, 240)
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Auditoria: " + pTabela + " " & pId

        If (Clas_MySQL.Query_Consult("SELECT `acao`, `usuario`, `dt_auditoria` FROM " + Integracao.BD_Falcon + ".`auditoria` " +
                                     "WHERE `bd` = ? AND `tabela` = ? AND `id_registro` = ? ORDER BY `id`", lrecDados, True, True, pSchema, pTabela, pId)) Then
            While Not lrecDados.EOF
                lvw_Historico.Items.Add(New ListViewItem({lrecDados.Fields("acao").Value & "", lrecDados.Fields("usuario").Value & "",
                                                          Format(lrecDados.Fields("dt_auditoria").Value, "dd/MM/yyyy HH:mm:ss")}))
                lrecDados.MoveNext()
            End While
        End If
    End Sub
End Class
