Imports System.Globalization
Imports System.Reflection

''' <summary>
''' What the tests share: the program's connection, its form opened as the start opens it, keys
''' and clicks sent to the real window (xdotool) and the answers to the modal windows that open
''' meanwhile. The decimal separator is the comma (pt-BR), so a point in the SQL shows that it does
''' not come from the culture.
''' </summary>
Public MustInherit Class Base
    Implements IDisposable

    Shared Sub New()
        Clas_MySQL.Adodb_Connection.Open(Integracao.String_Conexao)
    End Sub

    ''' <summary>
    ''' The text of each message box answered, in order.
    ''' </summary>
    Protected ReadOnly Mensagens As New List(Of String)
    ReadOnly iqueRespostas As New Queue(Of Object)
    ReadOnly iculOriginal As CultureInfo = CultureInfo.CurrentCulture
    WithEvents itmrRespostas As New Timer With {.Interval = 50, .Enabled = True}

    Protected Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
    End Sub

    ''' <summary>
    ''' Answers for the next modal windows, in order: a DialogResult for a message box, an
    ''' Sub(pDialogo As Form) for a dialog. Once they run out, a message box gets OK.
    ''' </summary>
    Protected Sub Responder(ParamArray pRespostas As Object())
        For Each loResposta In pRespostas
            iqueRespostas.Enqueue(loResposta)
        Next
    End Sub

    Private Sub itmrRespostas_Tick(sender As Object, e As EventArgs) Handles itmrRespostas.Tick
        For Each lfrmModal In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToArray()
            Dim loResposta As Object = If(iqueRespostas.Count > 0, iqueRespostas.Dequeue(), DialogResult.OK)
            If (TypeOf loResposta Is DialogResult) Then
                Mensagens.Add(lfrmModal.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lfrmModal))
                lfrmModal.DialogResult = loResposta
            Else
                CType(loResposta, [Delegate]).DynamicInvoke(lfrmModal)
            End If
        Next
    End Sub

    Protected Shared Function Abrir(pTabela As String) As frm_Cadastro_Dinamico
        Dim lfrmCadastro As New frm_Cadastro_Dinamico("", pTabela)
        lfrmCadastro.Show()
        Esperar()
        Return lfrmCadastro
    End Function

    ''' <summary>
    ''' Novo, Cód. DDA and Descrição filled (the table's other fields with 1), then Salvar: the new
    ''' record's id.
    ''' </summary>
    Protected Shared Function Incluir(f As frm_Cadastro_Dinamico, pCodigo As String, pDescricao As String) As Integer
        f.tsb_Novo.PerformClick()
        f.txt_Id_Aneel.Text = pCodigo
        f.txt_Descricao.Text = pDescricao
        For Each ltxtCampo In f.gbx_Dados.Controls.OfType(Of TextBox)().Where(Function(t) t.Visible AndAlso t.Text = "")
            ltxtCampo.Text = "1"
        Next
        f.tsb_Salvar.PerformClick()
        Return f.txt_Id.Text
    End Function

    ''' <summary>
    ''' Gives pJanela's active control the keyboard focus back, as a window manager does when a
    ''' dialog closes, then runs xdotool with pComandos (keys, text or clicks) and lets the program
    ''' handle them.
    ''' </summary>
    Protected Shared Sub Xdotool(pJanela As Form, pComandos As String)
        pJanela.ActiveControl?.Focus()
        Process.Start("xdotool", pComandos).WaitForExit()
        Esperar()
    End Sub

    Protected Shared Sub Esperar()
        For lintVez = 1 To 15
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ''' <summary>
    ''' Moves the focus to pCampo, as a click or Tab would, so the last field gets its LostFocus.
    ''' </summary>
    Protected Shared Sub Focar(pCampo As Control)
        pCampo.Focus()
        Esperar()
    End Sub

    ''' <summary>
    ''' Runs the statement on the program's connection; returns the column `v` of its first row, or
    ''' Nothing when no row.
    ''' </summary>
    Protected Shared Function Sql(pSql As String, ParamArray pValores As Object()) As Object
        Dim lrecDados As New ADODB.Recordset
        Assert.True(Clas_MySQL.Query_Consult(pSql, lrecDados, False, True, pValores), pSql)
        Return If(lrecDados.RecordCount > 0, lrecDados.Fields("v").Value, Nothing)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lfrmAberto In Application.OpenForms.Cast(Of Form).ToArray()
            lfrmAberto.Close()
        Next
        Esperar()
        itmrRespostas.Dispose()
        Threading.Thread.CurrentThread.CurrentCulture = iculOriginal
    End Sub
End Class
