Imports System.Configuration

''' <summary>
''' The program's settings (appSettings of its .config file): where the server is and the names of
''' its schemas.
''' </summary>
Public Module Integracao
    ''' <summary>
    ''' The system's own schema, which holds the audit history.
    ''' </summary>
    Public ReadOnly Property BD_Falcon As String
        Get
            Return ConfigurationManager.AppSettings("BD_Falcon")
        End Get
    End Property

    ''' <summary>
    ''' The schema of the lookup tables.
    ''' </summary>
    Public ReadOnly Property BD_Dda_Nss As String
        Get
            Return ConfigurationManager.AppSettings("BD_Dda_Nss")
        End Get
    End Property

    Public ReadOnly Property String_Conexao As String
        Get
            With ConfigurationManager.AppSettings
                Return "Server=" + .Item("Host") + ";Port=" + .Item("Port") + ";User ID=" + .Item("User") +
                       ";Password=" + .Item("Password") + ";SslMode=None"
            End With
        End Get
    End Property
End Module
