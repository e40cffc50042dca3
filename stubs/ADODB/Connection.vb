' Stand-in for ADODB (the ActiveX Data Objects COM library, which can't be had here): the members
' that the program calls, over MySqlConnector against MariaDB.
Imports MySqlConnector

Namespace ADODB
    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    Public Class [Error]
        Public Property Description As String
    End Class

    ''' <summary>
    ''' One session with the server. Every statement runs on it, so START TRANSACTION, COMMIT and
    ''' LAST_INSERT_ID() hold across calls.
    ''' </summary>
    Public Class Connection
        Dim ioConexao As MySqlConnection

        ''' <summary>
        ''' The errors of the last statement run; a statement the server refuses adds its message.
        ''' </summary>
        Public ReadOnly Property Errors As New List(Of [Error])

        Public Sub Open(pConnectionString As String)
            ioConexao = New MySqlConnection(pConnectionString)
            ioConexao.Open()
        End Sub

        Public Sub Execute(pCommandText As String)
            Executar(pCommandText, {})
        End Sub

        ''' <summary>
        ''' Runs the statement, its values given as positional parameters (?), and reads all the
        ''' rows it returns into memory.
        ''' </summary>
        Friend Function Executar(pCommandText As String, pValores As Object()) As DataTable
            Dim ltabRegistros As New DataTable

            Errors.Clear()
            Try
                Using lcmdComando As New MySqlCommand(pCommandText, ioConexao)
                    For Each lobjValor In pValores
                        lcmdComando.Parameters.Add(New MySqlParameter With {.Value = lobjValor})
                    Next

                    Using lrdrLeitor = lcmdComando.ExecuteReader()
                        For lintColuna = 0 To lrdrLeitor.FieldCount - 1
                            ltabRegistros.Columns.Add(lrdrLeitor.GetName(lintColuna), GetType(Object))
                        Next
                        While lrdrLeitor.Read()
                            Dim lobjLinha(lrdrLeitor.FieldCount - 1) As Object
                            lrdrLeitor.GetValues(lobjLinha)
                            ltabRegistros.Rows.Add(lobjLinha)
                        End While
                    End Using
                End Using
            Catch ex As MySqlException
                Errors.Add(New [Error] With {.Description = ex.Message})
                Throw
            End Try

            Return ltabRegistros
        End Function
    End Class
End Namespace
