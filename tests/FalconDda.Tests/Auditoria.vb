''' <summary>
''' Checks the history dialog that a double-click on the edit form's status bar opens. A
''' distribuidora row is added, saved twice, then deleted after a unidade_consumidora row is made to
''' refer to it. Its history lists one Inclusão and three Alteração, each by the login "falcon" and
''' stamped within a minute of the start. Id 3 and a new record's 0 list nothing.
''' </summary>
Public Class Auditoria
    Inherits Base

    ''' <summary>
    ''' Double-clicks the form's status bar and reads the rows of the history dialog it opens.
    ''' </summary>
    Private Function Historico(f As frm_Cadastro_Dinamico) As List(Of String())
        Dim llstLinhas As New List(Of String())
        ' A point inside the status bar, in screen coordinates, for the click.
        Dim lptoBarra = f.ss_Barra_Situacao.PointToScreen(New Point(400, 10))

        ' The answer is queued before the click because the dialog is modal. Base's timer runs
        ' this callback inside the dialog's loop, and the click returns only once it closes.
        Responder(Sub(pDialogo As Form)
                      Dim d As Frm_Visualiza_Auditoria = pDialogo
                      llstLinhas.AddRange(d.lvw_Historico.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()))
                      d.Close()
                  End Sub)
        Xdotool(f, $"mousemove {lptoBarra.X} {lptoBarra.Y} click --repeat 2 --delay 80 1")
        ' The callback's Close ran, so no history dialog is left for the next call.
        Assert.Empty(Application.OpenForms.OfType(Of Frm_Visualiza_Auditoria))
        Return llstLinhas
    End Function

    <Fact>
    Public Sub Historico_Lista_As_Mudancas_Do_Registro_Na_Ordem()
        Dim f = Abrir("distribuidora")
        Dim ldatInicio As Date = Sql("SELECT NOW() AS v")
        Dim lintId = Incluir(f, "AUD", "Auditada")
        f.txt_Descricao.Text = "Auditada 2"
        f.tsb_Salvar.PerformClick()
        f.txt_Sig_r.Text = "9"
        f.tsb_Salvar.PerformClick()
        Sql("INSERT INTO dda_nss.unidade_consumidora (nome, id_distribuidora) VALUES ('Auditoria', ?)", lintId)
        ' Yes answers the deletion's confirmation.
        Responder(DialogResult.Yes)
        f.tsb_Excluir.PerformClick()

        Dim llstLinhas = Historico(f)

        Assert.Equal({"Inclusão", "Alteração", "Alteração", "Alteração"}, llstLinhas.Select(Function(l) l(0)))
        Assert.All(llstLinhas, Sub(l)
                                   Assert.Equal("falcon", l(1))
                                   Assert.InRange(Date.ParseExact(l(2), "dd/MM/yyyy HH:mm:ss", Nothing), ldatInicio, ldatInicio.AddMinutes(1))
                               End Sub)

        f.txt_Id.Text = "3"
        ' The id typed in txt_Id picks whose history is shown.
        Assert.Empty(Historico(f))
        f.txt_Id.Text = "0"
        Assert.Empty(Historico(f))
    End Sub
End Class
