''' <summary>
''' Exercises saving through the register form against the database. Each test opens a form for one
''' table with Abrir, clicks its toolbar buttons and fills its text boxes as a user would, then
''' checks the texts in Mensagens and the rows read back with Sql. The theory covers an insert
''' followed by an update for six tables. The facts cover required-field validation, deactivating,
''' reactivating and deleting a row referenced elsewhere, rollback after a server error, and
''' cancelling a new record. Row counts are compared before and after rather than against fixed
''' totals.
''' </summary>
Public Class Gravacao
    Inherits Base

    <Theory>
    <InlineData("tensao", "txt_Valor=220", "valor=220")>
    <InlineData("tarifa", "txt_Valor=1234,5", "valor=1234.50")>
    <InlineData("unidade_medida", "txt_Valor=m³ 'x'", "valor=m³ 'x'")>
    <InlineData("subgrupo_tarifario", "txt_Descricao_Grupo=Grupo B", "descricao_grupo=Grupo B")>
    <InlineData("tipo_ligacao", "txt_Quant_Fios=4;txt_Fases=3", "quant_fios=4;fases=3")>
    <InlineData("distribuidora", "txt_Sig_r=7;txt_Sari=8", "sig_r=7;sari=8")>
    Public Sub Novo_E_Salvar_Incluem_E_Salvar_De_Novo_Altera(pTabela As String, pCampos As String, pColunas As String)
        Dim f = Abrir(pTabela)
        ' The row count is taken before the insert, so the final count check can prove the second
        ' save updated the row instead of adding another.
        Dim llngLinhas = Sql("SELECT COUNT(*) AS v FROM dda_nss." + pTabela)

        f.tsb_Novo.PerformClick()
        ' Lower-case "b" is typed on purpose: the stored check below expects "B", so the save must
        ' upper-case this field.
        f.txt_Id_Aneel.Text = "b"
        ' Accents, an apostrophe and a backslash check that text reaches the database unchanged.
        f.txt_Descricao.Text = "Açaí d'água \ 1"
        ' Each "name=value" pair names a control inside gbx_Dados, so values must not contain ';'
        ' or '='. For example, "txt_Quant_Fios=4;txt_Fases=3" fills two boxes.
        For Each lstrCampo In pCampos.Split(";"c)
            f.gbx_Dados.Controls(lstrCampo.Split("="c)(0)).Text = lstrCampo.Split("="c)(1)
        Next
        f.tsb_Salvar.PerformClick()
        ' The new key appears in txt_Id after the save, and the assignment relies on implicit
        ' string-to-Integer conversion.
        Dim lintId As Integer = f.txt_Id.Text

        Assert.Equal({"Registro salvo com sucesso."}, Mensagens)
        ' The last CONCAT_WS argument gives 1 only when both audit dates were set on insert.
        ' Together with ativo = 1 and usuario_alteracao = falcon, this gives "B|…|1|falcon|1".
        Assert.Equal("B|Açaí d'água \ 1|1|falcon|1", Sql("SELECT CONCAT_WS('|', id_aneel, descricao, ativo, usuario_alteracao, " +
                                                     "dt_cadastro IS NOT NULL AND dt_alteracao IS NOT NULL) AS v FROM dda_nss." + pTabela + " WHERE id = ?", lintId))
        For Each lstrColuna In pColunas.Split(";"c)
            ' Columns are cast to CHAR so they compare as text. For example, "1234,5" typed with a
            ' decimal comma must come back as "1234.50".
            Assert.Equal(lstrColuna.Split("="c)(1), Sql("SELECT CAST(" + lstrColuna.Split("="c)(0) + " AS CHAR) AS v FROM dda_nss." + pTabela + " WHERE id = ?", lintId))
        Next

        f.txt_Descricao.Text = "Outra"
        ' The second save on the same record must update it, not insert.
        f.tsb_Salvar.PerformClick()

        ' The second save adds exactly one message, making two in total.
        Assert.Equal(2, Mensagens.Count)
        Assert.Equal(lintId.ToString(), f.txt_Id.Text)
        ' Only one row was added overall, so the second save was an update.
        Assert.Equal(llngLinhas + 1, Sql("SELECT COUNT(*) AS v FROM dda_nss." + pTabela))
        Assert.Equal("Outra", Sql("SELECT descricao AS v FROM dda_nss." + pTabela + " WHERE id = ?", lintId))
    End Sub

    <Fact>
    Public Sub Salvar_Sem_Campo_Obrigatorio_Avisa_E_Nao_Grava()
        Dim f = Abrir("tipo_ligacao")
        Dim llngLinhas = Sql("SELECT COUNT(*) AS v FROM dda_nss.tipo_ligacao")

        f.tsb_Novo.PerformClick()
        f.txt_Id_Aneel.Text = "X"
        ' Quant_Fios is filled, so only Descrição and Fases are expected in the missing-field
        ' list.
        f.txt_Quant_Fios.Text = "2"
        f.tsb_Salvar.PerformClick()

        Assert.Equal({"Preencha o(s) campo(s):" + vbNewLine + "- Descrição" + vbNewLine + "- Quantidade de Fases"}, Mensagens)
        Assert.Equal(llngLinhas, Sql("SELECT COUNT(*) AS v FROM dda_nss.tipo_ligacao"))
        ' txt_Id stays "0", the value shown for an unsaved record.
        Assert.Equal("0", f.txt_Id.Text)
    End Sub

    <Fact>
    Public Sub Registro_Em_Uso_So_Se_Desativa_E_Sem_Uso_Se_Exclui()
        Dim f = Abrir("tensao")
        Dim lintId = Incluir(f, "U", "Em uso")
        ' A consumer unit referencing the new tensao row puts that row in use, which blocks both
        ' editing and deleting.
        Sql("INSERT INTO dda_nss.unidade_consumidora (nome, id_tensao) VALUES ('Teste', ?)", lintId)
        ' This drops the messages produced by Incluir, so the final list covers only this
        ' scenario.
        Mensagens.Clear()

        ' Answers are given in dialog order: OK to the cannot-change notice, Yes to deactivate, OK
        ' to its confirmation, Yes to reactivate. The seven expected messages at the end show the
        ' full sequence.
        Responder(DialogResult.OK, DialogResult.Yes, DialogResult.OK, DialogResult.Yes)
        f.tsb_Salvar.PerformClick()
        f.tsb_Excluir.PerformClick()
        ' Deleting a row that is in use only sets ativo to false.
        Assert.Equal(False, Sql("SELECT ativo AS v FROM dda_nss.tensao WHERE id = ?", lintId))

        ' Reloading and saving a deactivated record offers reactivation instead of an update.
        f.Localizar(lintId)
        f.tsb_Salvar.PerformClick()
        Assert.Equal(True, Sql("SELECT ativo AS v FROM dda_nss.tensao WHERE id = ?", lintId))

        ' Removing the reference lets the next delete really remove the row.
        Sql("DELETE FROM dda_nss.unidade_consumidora WHERE id_tensao = ?", lintId)
        Responder(DialogResult.Yes)
        f.tsb_Excluir.PerformClick()

        Assert.Null(Sql("SELECT id AS v FROM dda_nss.tensao WHERE id = ?", lintId))
        Assert.Equal({"Não será possível alterar este registro, pois existe movimentação!",
                      "Não será possível excluir este registro, pois existe movimentação." + vbNewLine + "Deseja desativar este registro?",
                      "Registro desativado com sucesso!",
                      "Este registro está desativado." + vbNewLine + "Deseja reativar este registro?",
                      "Registro reativado com sucesso!",
                      "Deseja excluir o registro selecionado?",
                      "Registro excluído com sucesso!"}, Mensagens)
    End Sub

    <Fact>
    Public Sub Comando_Recusado_Mostra_O_Erro_Do_Servidor_E_Desfaz()
        Dim f = Abrir("tarifa")
        Dim llngLinhas = Sql("SELECT COUNT(*) AS v FROM dda_nss.tarifa")

        f.tsb_Novo.PerformClick()
        f.txt_Id_Aneel.Text = "E"
        f.txt_Descricao.Text = "Fora da faixa"
        ' Twenty digits exceed the valor column's range, so the server rejects the insert.
        f.txt_Valor.Text = "99999999999999999999"
        f.tsb_Salvar.PerformClick()

        ' The server's own error text is shown after "Erro: ".
        Assert.Equal({"Erro: Out of range value for column 'valor' at row 1"}, Mensagens)
        ' An @@in_transaction of 0 shows that no transaction was left open after the failure.
        Assert.Equal(0, Sql("SELECT @@in_transaction AS v"))
        Assert.Equal(llngLinhas, Sql("SELECT COUNT(*) AS v FROM dda_nss.tarifa"))
    End Sub

    <Fact>
    Public Sub Novo_Duas_Vezes_Cancela()
        Dim f = Abrir("tensao")

        f.tsb_Novo.PerformClick()
        ' While a new record is pending, Novo becomes Cancelar, Salvar is enabled and txt_Id is
        ' locked.
        Assert.Equal(New Object() {"&Cancelar", True, False}, {f.tsb_Novo.Text, f.tsb_Salvar.Enabled, f.txt_Id.Enabled})
        f.txt_Descricao.Text = "Desistência"
        ' The second click cancels: the typed description is dropped and the form returns to its
        ' idle state with Id "0".
        f.tsb_Novo.PerformClick()

        Assert.Equal(New Object() {"&Novo", False, False, True, True, "0", ""},
                     {f.tsb_Novo.Text, f.tsb_Salvar.Enabled, f.tsb_Excluir.Enabled, f.tsb_Pesquisar.Enabled, f.txt_Id.Enabled, f.txt_Id.Text, f.txt_Descricao.Text})
    End Sub
End Class
