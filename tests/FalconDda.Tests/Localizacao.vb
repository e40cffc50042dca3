''' <summary>
''' Checks how the register form finds records. Typing an id and leaving the field loads or rejects
''' it, and the four navigation buttons step to neighbouring ids and stop at the ends. The wait
''' window closes even when the read fails, and the search dialog lists, filters and returns the
''' chosen row. Expected ids and dates are computed with Sql where possible, and only a few fixed
''' ids are assumed to hold known data.
''' </summary>
Public Class Localizacao
    Inherits Base

    <Fact>
    Public Sub Codigo_Digitado_Carrega_O_Registro_Ou_Avisa()
        Dim f = Abrir("tarifa")

        ' Focus enters and then leaves txt_Id, because the lookup runs when the field is left, not
        ' while typing.
        Focar(f.txt_Id)
        f.txt_Id.Text = "8"
        Focar(f.txt_Descricao)

        ' The value is shown in Brazilian format, "1.234,56", and the status bar dates are
        ' formatted from the row's own timestamps.
        Assert.Equal({"8", "A4", "1.234,56", "Industrial", "Cadastrado em: " + Format(Sql("SELECT dt_cadastro AS v FROM dda_nss.tarifa WHERE id = 8"), "dd/MM/yyyy"),
                      "falcon " + Format(Sql("SELECT dt_alteracao AS v FROM dda_nss.tarifa WHERE id = 8"), "dd/MM/yyyy HH:mm:ss")},
                     {f.txt_Id.Text, f.txt_Id_Aneel.Text, f.txt_Valor.Text, f.txt_Descricao.Text, f.tssl_Data_Cadastro.Text, f.tssl_Usuario_Data.Text})
        Assert.True(f.chk_Ativo.Checked)

        Focar(f.txt_Id)
        ' Id 7 is expected to have no tarifa row, so the form warns and resets to a blank record.
        f.txt_Id.Text = "7"
        Focar(f.txt_Descricao)

        Assert.Equal({"Registro inválido, tente outro!"}, Mensagens)
        Assert.Equal({"0", ""}, {f.txt_Id.Text, f.txt_Descricao.Text})
    End Sub

    <Fact>
    Public Sub Navegacao_Vai_Ao_Id_Vizinho_E_Para_Nas_Pontas()
        Dim f = Abrir("tensao")
        Dim lobjPrimeiro = Sql("SELECT MIN(id) AS v FROM dda_nss.tensao")
        Dim lobjUltimo = Sql("SELECT MAX(id) AS v FROM dda_nss.tensao")
        Dim lstrIds As New List(Of String)
        ' Each click must finish with the wait window closed before the loaded id is recorded.
        Dim Navegar = Sub(pBotao As ToolStripButton)
                          pBotao.PerformClick()
                          Assert.Empty(Application.OpenForms.OfType(Of Frm_Aguarde))
                          lstrIds.Add(f.txt_Id.Text)
                      End Sub

        Navegar(f.tsb_Pesquisar_Primeiro)
        Navegar(f.tsb_Pesquisar_Anterior)
        Navegar(f.tsb_Pesquisar_Proximo)
        Navegar(f.tsb_Pesquisar_Ultimo)
        Navegar(f.tsb_Pesquisar_Proximo)
        Navegar(f.tsb_Pesquisar_Anterior)

        ' The expected sequence is first, first again, next above first, last, last again, next
        ' below last. ToString makes these match the text box values.
        Assert.Equal({lobjPrimeiro, lobjPrimeiro, Sql("SELECT MIN(id) AS v FROM dda_nss.tensao WHERE id > ?", lobjPrimeiro), lobjUltimo, lobjUltimo,
                      Sql("SELECT MAX(id) AS v FROM dda_nss.tensao WHERE id < ?", lobjUltimo)}.Select(Function(i) i.ToString()), lstrIds)
        Assert.Empty(Mensagens)
    End Sub

    <Fact>
    Public Sub Janela_De_Espera_Fecha_Quando_A_Leitura_Falha()
        ' A table that does not exist forces the read to fail.
        Dim f = Abrir("nao_existe")

        f.tsb_Pesquisar_Primeiro.PerformClick()

        Assert.Equal({"Erro: Table 'dda_nss.nao_existe' doesn't exist"}, Mensagens)
        ' The wait window must be closed despite the error.
        Assert.Empty(Application.OpenForms.OfType(Of Frm_Aguarde))
    End Sub

    <Fact>
    Public Sub Localizar_Lista_Filtra_E_Carrega_O_Escolhido()
        Dim f = Abrir("tipo_ligacao")
        Dim lintListados, lintFiltrados As Integer

        ' The handler acts on the search dialog when it opens: it counts the full list, filters by
        ' "trif" and picks the first remaining item.
        Responder(Sub(pDialogo As Form)
                      Dim d As Falcon_Dic.Frm_Pesquisa = pDialogo
                      lintListados = d.lvw_Registros.Items.Count
                      d.txt_Filtro.Text = "trif"
                      lintFiltrados = d.lvw_Registros.Items.Count
                      d.lvw_Registros.Items(0).Selected = True
                      d.btn_Selecionar.PerformClick()
                  End Sub)
        f.tsb_Pesquisar.PerformClick()

        ' CLng puts the listed count in the same Long type as the count query result.
        Assert.Equal(Sql("SELECT COUNT(*) AS v FROM dda_nss.tipo_ligacao"), CLng(lintListados))
        Assert.Equal(1, lintFiltrados)
        Assert.Equal({"7", "TRI", "Trifásica", "4", "3"}, {f.txt_Id.Text, f.txt_Id_Aneel.Text, f.txt_Descricao.Text, f.txt_Quant_Fios.Text, f.txt_Fases.Text})

        ' Closing the dialog without choosing must keep the record already loaded.
        Responder(Sub(d As Form) d.Close())
        f.tsb_Pesquisar.PerformClick()

        Assert.Equal({"7", "TRI"}, {f.txt_Id.Text, f.txt_Id_Aneel.Text})
    End Sub
End Class
