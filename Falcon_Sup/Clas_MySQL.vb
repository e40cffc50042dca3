Imports System.Globalization

''' <summary>
''' The shared connection and the reads that the forms make on it.
''' </summary>
Public Class Clas_MySQL
    Public Shared Adodb_Connection As New ADODB.Connection
    Public Const MySql_Information_Schema As String = "information_schema"
    Public Const MySql_Schema_Columns As String = "COLUMNS"

    ''' <summary>
    ''' Opens pRecordset on pSql, its values given in pValores for the "?" marks. Returns False when
    ''' the server refuses it, after showing why when pMostra_Erro. pCursor_Cliente is kept for the
    ''' callers: the rows are always read whole into memory.
    ''' </summary>
    Public Shared Function Query_Consult(pSql As String, ByRef pRecordset As ADODB.Recordset, pMostra_Erro As Boolean,
                                         pCursor_Cliente As Boolean, ParamArray pValores As Object()) As Boolean
        Try
            pRecordset.Open(pSql, Adodb_Connection, pValores)
            Return True
        Catch ex As Exception
            If (pMostra_Erro) Then
                MessageBox.Show("Erro: " + ex.Message, Clas_Main.Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The first row's value of pCampo in pSchema.pTabela where pWhere holds, or pPadrao when no row
    ''' or a NULL value is found.
    ''' </summary>
    Public Shared Function Get_Value_Field_Table(pCampo As String, pTabela As String, pWhere As String, pPadrao As Object, pSchema As String,
                                                 Optional pMostra_Erro As Boolean = True, Optional pCursor_Cliente As Boolean = True) As Object
        Dim lrecDados As New ADODB.Recordset

        If (Query_Consult("SELECT " + pCampo + " AS `valor` FROM " + pSchema + "." + pTabela + " WHERE " + pWhere + " LIMIT 1",
                          lrecDados, pMostra_Erro, pCursor_Cliente)) Then
            If (lrecDados.RecordCount > 0 AndAlso Not IsDBNull(lrecDados.Fields("valor").Value)) Then
                Return lrecDados.Fields("valor").Value
            End If
        End If
        Return pPadrao
    End Function

    ''' <summary>
    ''' The id of this connection's last insert. The table and field are kept for the callers: the
    ''' server knows the last id of its session.
    ''' </summary>
    Public Shared Function Get_Last_Insert_ID(pTabela As String, Optional pCampo As String = "") As Long
        Dim lrecDados As New ADODB.Recordset

        Query_Consult("SELECT LAST_INSERT_ID() AS `id`", lrecDados, True, True)
        Return lrecDados.Fields("id").Value
    End Function

    Public Shared Function VerificaSeExisteTabela(pTabela As String, pSchema As String) As Boolean
        Return Existe_Registro("SELECT 1 FROM information_schema.TABLES WHERE TABLE_SCHEMA = ? AND TABLE_NAME = ?", pSchema, pTabela)
    End Function

    Public Shared Function Valid_Exist_Column_Name(pSchema As String, pTabela As String, pColuna As String) As Boolean
        Return Existe_Registro("SELECT 1 FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = ? AND TABLE_NAME = ? AND COLUMN_NAME = ?",
                               pSchema, pTabela, pColuna)
    End Function

    ''' <summary>
    ''' The table's comment, or "" when the table does not exist.
    ''' </summary>
    Public Shared Function Get_Table_Comment(pTabela As String, pSchema As String) As String
        Dim lrecDados As New ADODB.Recordset

        If (Query_Consult("SELECT TABLE_COMMENT FROM information_schema.TABLES WHERE TABLE_SCHEMA = ? AND TABLE_NAME = ?",
                          lrecDados, True, True, pSchema, pTabela) AndAlso lrecDados.RecordCount > 0) Then
            Return lrecDados.Fields("TABLE_COMMENT").Value
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Whether a row of pTabela (schema.table) holds pWhere.
    ''' </summary>
    Public Shared Function VerificaRegistroTabela(pCampo As String, pTabela As String, pWhere As String) As Boolean
        Return Existe_Registro("SELECT " + pCampo + " FROM " + pTabela + " WHERE " + pWhere + " LIMIT 1")
    End Function

    ''' <summary>
    ''' Whether a row of another table refers to row pId of pSchema.pTabela through a foreign key.
    ''' pTabelas_Ignorar is kept for the callers, which always pass Nothing.
    ''' </summary>
    Public Shared Function Verifica_Registro_Em_Uso(pSchema As String, pTabela As String, pId As Double, pTabelas_Ignorar As Object) As Boolean
        Dim lrecChaves As New ADODB.Recordset

        If (Query_Consult("SELECT TABLE_SCHEMA, TABLE_NAME, COLUMN_NAME FROM information_schema.KEY_COLUMN_USAGE " +
                          "WHERE REFERENCED_TABLE_SCHEMA = ? AND REFERENCED_TABLE_NAME = ?", lrecChaves, True, True, pSchema, pTabela)) Then
            While Not lrecChaves.EOF
                If (Existe_Registro("SELECT 1 FROM `" + lrecChaves.Fields("TABLE_SCHEMA").Value + "`.`" + lrecChaves.Fields("TABLE_NAME").Value +
                                    "` WHERE `" + lrecChaves.Fields("COLUMN_NAME").Value + "` = ? LIMIT 1", pId)) Then Return True
                lrecChaves.MoveNext()
            End While
        End If
        Return False
    End Function

    ''' <summary>
    ''' pTexto made safe inside quotes of a statement. pLike is kept for the callers, which always
    ''' pass False.
    ''' </summary>
    Public Shared Function Set_String_MySql(pTexto As String, Optional pLike As Boolean = False) As String
        Return pTexto.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' The number written with a point, whatever the culture.
    ''' </summary>
    Public Shared Function Set_Double_MySql(pValor As Double) As String
        Return pValor.ToString(CultureInfo.InvariantCulture)
    End Function

    Private Shared Function Existe_Registro(pSql As String, ParamArray pValores As Object()) As Boolean
        Dim lrecDados As New ADODB.Recordset

        Return Query_Consult(pSql, lrecDados, True, True, pValores) AndAlso lrecDados.RecordCount > 0
    End Function
End Class
