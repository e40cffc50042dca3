''' <summary>
''' Drives the edit form through real keys, clicks and focus changes. It checks which keys each
''' numeric field lets through and how a field is formatted when focus leaves and shown plain when
''' it returns. It also covers the keyboard shortcuts and Fechar handing the form to its owner's
''' method, named in the constructor. The culture is pt-BR, so the comma is the decimal separator in
''' the expected texts.
''' </summary>
Public Class Entrada
    Inherits Base

    ''' <summary>
    ''' Example: tarifa's txt_Valor takes "1234567890123456,789,1" as "123456789012345,78". The
    ''' sixteenth integer digit, the third decimal and the second comma are refused.
    ''' unidade_medida's field takes every key.
    ''' </summary>
    <Theory>
    <InlineData("tensao", "txt_Id", "a1b2", "12")>
    <InlineData("tensao", "txt_Valor", "3x4", "34")>
    <InlineData("tarifa", "txt_Valor", "1234567890123456,789,1", "123456789012345,78")>
    <InlineData("unidade_medida", "txt_Valor", "a,b", "a,b")>
    <InlineData("tipo_ligacao", "txt_Quant_Fios", "x2", "2")>
    <InlineData("tipo_ligacao", "txt_Fases", "y3", "3")>
    Public Sub Campo_So_Recebe_As_Teclas_Que_Aceita(pTabela As String, pCampo As String, pTeclas As String, pTexto As String)
        Dim f = Abrir(pTabela)

        Focar(f.gbx_Dados.Controls(pCampo))
        Xdotool(f, "type --delay 30 " + pTeclas)

        Assert.Equal(pTexto, f.gbx_Dados.Controls(pCampo).Text)
    End Sub

    ''' <summary>
    ''' Leaving the field formats it: tarifa's with grouping and two decimals, text that is no
    ''' number as zero, "007" as 7. Entering again shows the plain number.
    ''' </summary>
    <Theory>
    <InlineData("tarifa", "txt_Valor", "1234,5", "1.234,50", "1234,5")>
    <InlineData("tarifa", "txt_Valor", "abc", "0,00", "0")>
    <InlineData("tensao", "txt_Valor", "", "0", "0")>
    <InlineData("tipo_ligacao", "txt_Quant_Fios", "x", "0", "0")>
    <InlineData("tipo_ligacao", "txt_Fases", "007", "7", "7")>
    Public Sub Sair_Formata_E_Entrar_Mostra_O_Numero(pTabela As String, pCampo As String, pTexto As String, pSaida As String, pEntrada As String)
        Dim f = Abrir(pTabela)
        Dim ltxtCampo = f.gbx_Dados.Controls(pCampo)

        Focar(ltxtCampo)
        ltxtCampo.Text = pTexto
        Focar(f.txt_Descricao)
        Assert.Equal(pSaida, ltxtCampo.Text)
        Focar(ltxtCampo)
        Assert.Equal(pEntrada, ltxtCampo.Text)
    End Sub

    <Fact>
    Public Sub Atalhos_Do_Teclado()
        Dim f = Abrir("tensao")
        Dim lintPesquisas As Integer

        ' One callback for each search dialog that Ctrl+L and F3 open. Each closes it without a
        ' pick.
        Responder(Sub(d As Form)
                      lintPesquisas += 1
                      d.Close()
                  End Sub, Sub(d As Form)
                               lintPesquisas += 1
                               d.Close()
                           End Sub)
        Xdotool(f, "key ctrl+l")
        Xdotool(f, "key F3")
        Assert.Equal(2, lintPesquisas)

        Xdotool(f, "key ctrl+n")
        ' Ctrl+N starts a new record and puts the focus on the code.
        Assert.Equal({"&Cancelar", "txt_Id_Aneel"}, {f.tsb_Novo.Text, f.ActiveControl.Name})
        Xdotool(f, "type k")
        ' Enter moves the focus to the next field.
        Xdotool(f, "key Return")
        Assert.Equal("txt_Valor", f.ActiveControl.Name)
        Xdotool(f, "type 5")
        Xdotool(f, "key Return")
        Xdotool(f, "type Atalho")
        ' OK answers the saved message. No refuses the deletion, so the row stays for the check
        ' below.
        Responder(DialogResult.OK, DialogResult.No)
        Xdotool(f, "key ctrl+s")
        Xdotool(f, "key ctrl+e")
        Assert.Equal({"Registro salvo com sucesso.", "Deseja excluir o registro selecionado?"}, Mensagens)
        ' The code typed as k is expected stored as K.
        Assert.Equal("K|5|Atalho", Sql("SELECT CONCAT_WS('|', id_aneel, valor, descricao) AS v FROM dda_nss.tensao WHERE id = ?", f.txt_Id.Text))

        Xdotool(f, "key Escape")
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>
    ''' An owner form with a public method of the name given to the edit form.
    ''' </summary>
    Public Class Dono
        Inherits Form
        Public Recebido As Form

        Public Sub Elimina_Form_Lista(pForm As Form)
            Recebido = pForm
        End Sub
    End Class

    <Fact>
    Public Sub Fechar_Entrega_O_Form_Ao_Metodo_Do_Dono()
        Dim lfrmDono As New Dono
        lfrmDono.Show()
        ' The first argument names the owner's method that Fechar calls with the form.
        Dim f As New frm_Cadastro_Dinamico("Elimina_Form_Lista", "tensao")
        f.Show(lfrmDono)

        f.tsb_Fechar.PerformClick()

        Assert.Same(f, lfrmDono.Recebido)
    End Sub
End Class
