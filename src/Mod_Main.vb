Module Mod_Main
    ''' <summary>
    ''' Opens the shared connection from the settings and runs the edit form for the table named on
    ''' the command line.
    ''' </summary>
    Public Sub Main(pArgumentos As String())
        Clas_MySQL.Adodb_Connection.Open(Integracao.String_Conexao)

        Application.EnableVisualStyles()
        Application.Run(New frm_Cadastro_Dinamico("", If(pArgumentos.Length > 0, pArgumentos(0), "")))
    End Sub
End Module
