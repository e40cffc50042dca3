''' <summary>
''' Opens the dynamic edit form for each table as the start does and checks what the table's name
''' decides: the caption, which optional fields of gbx_Dados show, the code box's MaxLength and
''' width, and the toolbar on opening. Each row of data gives the space-separated names of the
''' optional fields that must be visible. An unknown table gets an empty caption, every optional
''' field and the designer's width.
''' </summary>
Public Class Abertura
    Inherits Base

    Shared ReadOnly Opcionais As String() = {"txt_Valor", "txt_Descricao_Grupo", "txt_Quant_Fios", "txt_Fases", "txt_Sig_r", "txt_Sari"}

    <Theory>
    <InlineData("tensao", "Cadastro de Tensões", 2, 43, "txt_Valor")>
    <InlineData("tarifa", "Cadastro de Tarifas", 4, 53, "txt_Valor")>
    <InlineData("unidade_medida", "Cadastro de Unidades de Medida", 3, 43, "txt_Valor")>
    <InlineData("subgrupo_tarifario", "Cadastro de Subgrupos Tarifários", 5, 63, "txt_Descricao_Grupo")>
    <InlineData("tipo_ligacao", "Cadastro de Tipos de Ligação", 6, 73, "txt_Quant_Fios txt_Fases")>
    <InlineData("distribuidora", "Cadastro de Distribuidoras", 7, 83, "txt_Sig_r txt_Sari")>
    <InlineData("nao_existe", "", 2, 0, "txt_Valor txt_Descricao_Grupo txt_Quant_Fios txt_Fases txt_Sig_r txt_Sari")>
    Public Sub Abre_Com_Os_Campos_Da_Tabela(pTabela As String, pTitulo As String, pTamanho As Integer, pLargura As Integer, pVisiveis As String)
        Dim f = Abrir(pTabela)

        Assert.Equal(pTitulo, f.Text)
        ' Each optional field's visibility is compared in the order of Opcionais.
        Assert.Equal(Opcionais.Select(Function(c) pVisiveis.Split(" "c).Contains(c)), Opcionais.Select(Function(c) f.gbx_Dados.Controls(c).Visible))
        ' A width of 0 stands for the designer's, which the form scales to its font.
        Assert.Equal({pTamanho, If(pLargura = 0, f.txt_Id_Aneel.Width, pLargura)}, {f.txt_Id_Aneel.MaxLength, f.txt_Id_Aneel.Width})
        ' On opening only Novo, Pesquisar and Fechar are on.
        Assert.Equal({True, False, False, True, True}, {f.tsb_Novo.Enabled, f.tsb_Salvar.Enabled, f.tsb_Excluir.Enabled, f.tsb_Pesquisar.Enabled, f.tsb_Fechar.Enabled})
    End Sub
End Class
