' Stand-in for ADODB (the ActiveX Data Objects COM library, which can't be had here): the members
' that the program calls, over MySqlConnector against MariaDB.

Namespace ADODB
    ''' <summary>
    ''' The rows of a query, read whole into memory when it opens, so the connection is free for
    ''' the next statement.
    ''' </summary>
    Public Class Recordset
        Dim itabRegistros As DataTable
        Dim iintPosicao As Integer

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(itabRegistros Is Nothing, ObjectStateEnum.adStateClosed, ObjectStateEnum.adStateOpen)
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                Return itabRegistros.Rows.Count
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return iintPosicao >= itabRegistros.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The current row's fields by name; Value is DBNull for NULL.
        ''' </summary>
        Public ReadOnly Property Fields(pNome As String) As Field
            Get
                Return New Field With {.Value = itabRegistros.Rows(iintPosicao)(pNome)}
            End Get
        End Property

        Public Sub Open(pSource As String, pActiveConnection As Connection, ParamArray pValores As Object())
            itabRegistros = pActiveConnection.Executar(pSource, pValores)
            iintPosicao = 0
        End Sub

        Public Sub MoveNext()
            iintPosicao += 1
        End Sub

        Public Sub Close()
            itabRegistros = Nothing
        End Sub
    End Class

    Public Class Field
        Public Property Value As Object
    End Class
End Namespace
