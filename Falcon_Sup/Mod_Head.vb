''' <summary>
''' Who changed a row and when: the stamp written on it and its display.
''' </summary>
Public Module Mod_Head
    ''' <summary>
    ''' The SQL piece that stamps the user and moment of the change on the row. There is no
    ''' sign-in: the user is the database login of the settings.
    ''' </summary>
    Public Function Usuario_Seta_Tabela() As String
        Return ", `usuario_alteracao` = SUBSTRING_INDEX(USER(), '@', 1), `dt_alteracao` = CURRENT_TIMESTAMP() "
    End Function

    ''' <summary>
    ''' Shows the user and moment stamped on the recordset's current row.
    ''' </summary>
    Public Sub Usuario_Ultima_Movimentacao_Status_Label(pLabel As ToolStripStatusLabel, pRecordset As ADODB.Recordset)
        With pRecordset
            pLabel.Text = If(IsDBNull(.Fields("usuario_alteracao").Value), "", .Fields("usuario_alteracao").Value) & " " &
                          If(IsDBNull(.Fields("dt_alteracao").Value), "", Format(.Fields("dt_alteracao").Value, "dd/MM/yyyy HH:mm:ss"))
        End With
    End Sub
End Module
