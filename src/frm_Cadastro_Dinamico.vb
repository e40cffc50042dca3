' A data-entry form for one MySQL table whose name is passed to the constructor; its visible
' fields follow that table's columns. AjustaCampos reads the table's schema and shows or hides the
' optional field groups. Salvar, Localizar and the focus and key handlers then check each
' control's Visible flag to decide which columns to write, read or format. istr_Type_Valor, taken
' from the schema, decides whether valor is handled as an integer, a decimal or text. Saves,
' deletions and deactivations each run inside START TRANSACTION/COMMIT on the shared ADODB
' connection, while Localizar loads a single row by id or by navigating from the current id.
Imports Falcon_Dic.Clas_Pesquisa
Imports Falcon_Sup
Imports Falcon_Sup.Clas_Main
Imports Falcon_Sup.Clas_MySQL
Imports Falcon_Sup.Mod_Hand
Imports Falcon_Sup.Mod_Head

Public Class frm_Cadastro_Dinamico
    ''' <summary>
    ''' Id held in txt_Id when it gained focus; txt_Id_LostFocus compares against it, so leaving the
    ''' box with the same id does not reload the record.
    ''' </summary>
    Dim idbl_Ctrl_Ids As Double = 0
    ''' <summary>
    ''' Name of a method on the owner form that is called by late binding while this form closes,
    ''' with this form as its only argument; an empty or blank value skips the call.
    ''' </summary>
    Dim istrMetodo_Elimina_Form_Lista As String = ""
    ''' <summary>
    ''' Table, inside the Integracao.BD_Dda_Nss schema, that every query of the form is built
    ''' against; when it is blank the constructor leaves the title and field layout as designed.
    ''' </summary>
    Dim istrTabela As String = ""
    ''' <summary>
    ''' MySQL DATA_TYPE of the valor column as read by AjustaCampos; "int" and "decimal" select
    ''' numeric parsing and formatting, and any other type treats valor as text. It keeps "int" when
    ''' the table has no valor column.
    ''' </summary>
    Dim istr_Type_Valor As String = "int"

    ''' <summary>
    ''' InitializeComponent must run before AjustaCampos, because AjustaCampos changes the
    ''' designer's controls.
    ''' </summary>
    Public Sub New(Optional pMetodo_Elimina_Form_Lista As String = "",
                   Optional pTabela As String = "")
        InitializeComponent()

        istrMetodo_Elimina_Form_Lista = pMetodo_Elimina_Form_Lista
        istrTabela = pTabela
        If (istrTabela.Trim <> "") Then
            ' The window title is the table's comment as returned by Get_Table_Comment for this
            ' schema.
            Me.Text = Get_Table_Comment(istrTabela, Integracao.BD_Dda_Nss)

            AjustaCampos()
        End If
    End Sub

    Private Sub frm_Cadastro_Dinamico_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Takes the owner's icon, so the form can be opened without an owner.
        If (Me.Owner IsNot Nothing) Then Me.Icon = Me.Owner.Icon

        ' Passes the same "Excluir" mode string that is used after a record is deleted, so a
        ' freshly opened form and a just-cleared form start from the same button rules.
        Regras_Botoes_Cadastro_Padrao(Me, "Excluir", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
    End Sub

    Private Sub frm_Cadastro_Dinamico_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Brings the owner back into view, and then disposes this form explicitly once it has
        ' closed.
        If (Me.Owner IsNot Nothing) Then Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    Private Sub frm_Cadastro_Dinamico_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (Me.Owner IsNot Nothing) Then
            If (istrMetodo_Elimina_Form_Lista.Trim <> "") Then
                ' CallByName binds at run time: the owner must have a public method with this name
                ' that accepts one argument, or the call raises a MissingMemberException while the
                ' form is closing.
                CallByName(Me.Owner, istrMetodo_Elimina_Form_Lista, vbMethod, Me)
            End If
        End If
    End Sub

    Private Sub tsb_Fechar_Click(sender As Object, e As EventArgs) Handles tsb_Fechar.Click
        Me.Close()
    End Sub

    Private Sub tsb_Novo_Click(sender As Object, e As EventArgs) Handles tsb_Novo.Click
        Regras_Botoes_Cadastro_Padrao(Me, "Novo", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)

        ' Strips the "&" mnemonic marker before comparing the sender's caption. When the caption
        ' is anything other than "Novo", focus goes to txt_Id_Aneel; otherwise it goes to txt_Id,
        ' in each case only if the control is enabled.
        If (sender.Text.replace("&", "") <> "Novo") Then
            If (txt_Id_Aneel.Enabled) Then txt_Id_Aneel.Focus()
        Else
            If (txt_Id.Enabled) Then txt_Id.Focus()
        End If
    End Sub

    Private Sub tsb_Salvar_Click(sender As Object, e As EventArgs) Handles tsb_Salvar.Click
        Salvar()
    End Sub

    Private Sub tsb_Excluir_Click(sender As Object, e As EventArgs) Handles tsb_Excluir.Click
        Excluir()
    End Sub

    Private Sub tsb_Pesquisar_Click(sender As Object, e As EventArgs) Handles _
        tsb_Pesquisar.Click,
        tsb_Pesquisar_Primeiro.Click,
        tsb_Pesquisar_Ultimo.Click,
        tsb_Pesquisar_Proximo.Click,
        tsb_Pesquisar_Anterior.Click

        ' Routing is by each button's Name string, so renaming a button in the designer silently
        ' disconnects it here.
        Select Case sender.Name
            Case "tsb_Pesquisar"
                ' Opens the shared lookup for istrTabela in "Localizar" mode, passing this form
                ' along with both database names.
                Pesquisar_Tabela_Dinamico(Me, "Localizar", Integracao.BD_Falcon, Integracao.BD_Dda_Nss, istrTabela, "", "", Nothing)
            Case "tsb_Pesquisar_Proximo"
                ' A non-numeric id starts Next from 0, so the query returns the smallest id
                ' greater than 0, which is the first record.
                Localizar(Convert.ToDouble(IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0)), "Next")
            Case "tsb_Pesquisar_Anterior"
                ' A non-numeric id falls back to 1, so Previous asks for an id below 1; with
                ' positive ids no row comes back and the form stays as it is.
                Localizar(Convert.ToDouble(IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 1)), "Previous")
            Case "tsb_Pesquisar_Primeiro"
                ' The id argument does not matter for First and Last, because Localizar adds no
                ' WHERE clause for them and only orders and limits the rows.
                Localizar(0, "First")
            Case "tsb_Pesquisar_Ultimo"
                Localizar(0, "Last")
        End Select
    End Sub

    Private Sub ss_Barra_Situacao_DoubleClick(sender As Object, e As EventArgs) Handles ss_Barra_Situacao.DoubleClick
        ' Opens the audit viewer modally for the current table and id; a non-numeric id is passed
        ' as 0.
        Dim _Form_Visualiza_Auditoria As New Falcon_Sup.Frm_Visualiza_Auditoria(Integracao.BD_Dda_Nss, istrTabela, Convert.ToDouble(IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0)))
        _Form_Visualiza_Auditoria.ShowDialog(Me)
    End Sub

    Private Sub frm_Cadastro_Dinamico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Ctrl shortcuts go through PerformClick, so they run exactly the same handlers as the
        ' toolbar buttons.
        If (e.Control) Then
            Select Case e.KeyCode
                Case Keys.N '<-- NOVO REGISTRO
                    e.SuppressKeyPress = True
                    tsb_Novo.PerformClick()
                Case Keys.S '<-- SALVAR REGISTRO
                    e.SuppressKeyPress = True
                    tsb_Salvar.PerformClick()
                Case Keys.E '<-- EXCLUIR REGISTRO
                    e.SuppressKeyPress = True
                    tsb_Excluir.PerformClick()
                Case Keys.L '<-- LOCALIZAR REGISTRO
                    e.SuppressKeyPress = True
                    tsb_Pesquisar.PerformClick()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    tsb_Fechar.PerformClick()
                Case Keys.Enter
                    ' Enter moves forward through tab stops, including nested controls, and does
                    ' not wrap, so on the last control focus stays where it is. The Enter key
                    ' press itself is not suppressed.
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Validates the visible fields and then either inserts or updates the row with one SET-style
    ''' statement, or offers to reactivate an inactive row. Every database step is inside a
    ''' transaction, and the Catch rolls it back.
    ''' </summary>
    Private Sub Salvar()
        Dim lstrSql As String
        Dim loControl As Control() = Nothing

        lstrSql = ""

        ' The branches are exclusive, so only the first matching group is validated. For example,
        ' when valor is visible, descricao_grupo and quant_fios are not passed to TestarCampos
        ' even if they are shown, and sig_r and sari are never validated here.
        If (txt_Valor.Visible) Then
            loControl = {txt_Id, txt_Id_Aneel, txt_Valor, txt_Descricao}
        ElseIf (txt_Descricao_Grupo.Visible) Then
            loControl = {txt_Id, txt_Id_Aneel, txt_Descricao, txt_Descricao_Grupo}
        ElseIf (txt_Quant_Fios.Visible) Then
            loControl = {txt_Id, txt_Id_Aneel, txt_Descricao, txt_Quant_Fios, txt_Fases}
        Else
            loControl = {txt_Id, txt_Id_Aneel, txt_Descricao}
        End If

        Dim lstrMensagem As String = TestarCampos(loControl)

        ' Any message from TestarCampos ends the save before the database is touched.
        If lstrMensagem.Length > 0 Then
            MessageBox.Show(lstrMensagem, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            If (VerificaRegistroTabela("`id`", Integracao.BD_Dda_Nss + "." + istrTabela, "`id` = " & Convert.ToDouble(txt_Id.Text) & " AND `ativo` = 1") Or
                IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0) = 0) Then 'VERIFICA SE É ALTERAÇÃO, SE FOR VERIFICA SE ALGUM OUTRO REGISTRO DEPENDE DESTE
                ' When Verifica_Registro_Em_Uso reports that the id is in use, nothing is written
                ' and only the warning is shown; for a new record it is asked about id 0.
                If (Not Verifica_Registro_Em_Uso(Integracao.BD_Dda_Nss, istrTabela, Convert.ToDouble(txt_Id.Text), Nothing)) Then
                    Clas_MySQL.Adodb_Connection.Execute("START TRANSACTION")

                    ' IIf returns the id text itself when it is numeric, so "12" leads to UPDATE
                    ' and "0" leads to INSERT.
                    If (IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0) > 0) Then
                        lstrSql = "UPDATE " + Integracao.BD_Dda_Nss + "." + istrTabela + " SET "
                    Else
                        lstrSql = "INSERT INTO " + Integracao.BD_Dda_Nss + "." + istrTabela + " SET "
                        ' dt_cadastro is set only on insert, so an update keeps the original
                        ' registration time that Localizar shows in the status bar.
                        lstrSql += "  `dt_cadastro` = CURRENT_TIMESTAMP()," 'CAMPO SEM CONTROLE DE PREENCHIMENTO DO USUÁRIO, GERENCIADO PELO SISTEMA
                    End If

                    ' id_aneel is always the first SET item and has no leading comma; every
                    ' optional column after it starts with ", ", so the list stays valid whichever
                    ' groups are visible.
                    lstrSql += "  `id_aneel` = '" + Set_String_MySql(txt_Id_Aneel.Text.ToUpper, False) + "'"

                    If (txt_Valor.Visible) Then
                        ' Non-numeric text becomes 0 in both numeric branches, so "abc" is stored
                        ' as valor = 0. With a text type, the value is quoted through
                        ' Set_String_MySql.
                        If (istr_Type_Valor = "int") Then
                            lstrSql += ", `valor` = " & Convert.ToInt64(IIf(IsNumeric(txt_Valor.Text), txt_Valor.Text, 0))
                        ElseIf (istr_Type_Valor = "decimal") Then
                            lstrSql += ", `valor` = " + Set_Double_MySql(Convert.ToDouble(IIf(IsNumeric(txt_Valor.Text), txt_Valor.Text, 0)))
                        Else
                            lstrSql += ", `valor` = '" + Set_String_MySql(txt_Valor.Text, False) + "'"
                        End If
                    End If

                    If (txt_Descricao_Grupo.Visible) Then
                        lstrSql += ", `descricao_grupo` = '" + Set_String_MySql(txt_Descricao_Grupo.Text, False) + "'"
                    End If

                    If (txt_Quant_Fios.Visible) Then
                        lstrSql += ", `quant_fios` = " & Convert.ToInt64(IIf(IsNumeric(txt_Quant_Fios.Text), txt_Quant_Fios.Text, 0))
                    End If

                    If (txt_Fases.Visible) Then
                        lstrSql += ", `fases` = " & Convert.ToInt64(IIf(IsNumeric(txt_Fases.Text), txt_Fases.Text, 0))
                    End If

                    If (txt_Sig_r.Visible) Then
                        ' sari is written together with sig_r, because both depend on the sig_r
                        ' column, matching AjustaCampos, which shows and hides them as a pair.
                        lstrSql += ", `sig_r` = " & Convert.ToInt64(IIf(IsNumeric(txt_Sig_r.Text), txt_Sig_r.Text, 0))
                        lstrSql += ", `sari` = " & Convert.ToInt64(IIf(IsNumeric(txt_Sari.Text), txt_Sari.Text, 0))
                    End If

                    lstrSql += ", `descricao` = '" + Set_String_MySql(txt_Descricao.Text, False) + "'"
                    ' The trailing space separates the ativo item from the text that
                    ' Usuario_Seta_Tabela appends.
                    lstrSql &= ", `ativo` = " & IIf(chk_Ativo.Checked, 1, 0) & " "
                    lstrSql += Usuario_Seta_Tabela()

                    ' Only an UPDATE gets a WHERE clause; an INSERT ... SET has none.
                    If (IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0) > 0) Then
                        lstrSql += "WHERE `id` = " & Convert.ToDouble(txt_Id.Text)
                    End If

                    Clas_MySQL.Adodb_Connection.Execute(lstrSql)

                    If (IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0) = 0) Then
                        ' For a new record, the generated id is read back into txt_Id before
                        ' COMMIT, so a following save of the same screen becomes an UPDATE.
                        txt_Id.Text = Get_Last_Insert_ID(istrTabela, "")
                    End If
                    Clas_MySQL.Adodb_Connection.Execute("COMMIT")

                    MessageBox.Show("Registro salvo com sucesso.", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Regras_Botoes_Cadastro_Padrao(Me, "Salvar", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
                Else
                    MessageBox.Show("Não será possível alterar este registro, pois existe movimentação!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                ' Reached when the id is non-zero but has no active row. The default button is No,
                ' and a Yes changes only ativo; the other values on screen are not written.
                If (MessageBox.Show("Este registro está desativado." + vbNewLine +
                                    "Deseja reativar este registro?", Default_MessageBox_System, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                    Clas_MySQL.Adodb_Connection.Execute("START TRANSACTION")

                    lstrSql = "UPDATE " + Integracao.BD_Dda_Nss + "." + istrTabela + " SET `ativo` = 1 WHERE `id` = " & Convert.ToDouble(txt_Id.Text)
                    Clas_MySQL.Adodb_Connection.Execute(lstrSql)

                    Clas_MySQL.Adodb_Connection.Execute("COMMIT")

                    MessageBox.Show("Registro reativado com sucesso!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Regras_Botoes_Cadastro_Padrao(Me, "Salvar", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
                End If
            End If
        Catch ex As Exception
            ' When the ADODB connection holds errors, the message shows the last of them. Any other
            ' exception shows its own message. ROLLBACK runs in both cases, so a transaction started
            ' above never stays open.
            If (Clas_MySQL.Adodb_Connection.Errors.Count > 0) Then
                MessageBox.Show("Erro: " + Clas_MySQL.Adodb_Connection.Errors.Item(Clas_MySQL.Adodb_Connection.Errors.Count - 1).Description, Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Erro: " + ex.Message, Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Clas_MySQL.Adodb_Connection.Execute("ROLLBACK")
        End Try
    End Sub

    ''' <summary>
    ''' Id 0 or a non-numeric id does nothing. An unused record is deleted for good after
    ''' confirmation. A record in use can only be deactivated by setting ativo = 0, and only while
    ''' it is still active.
    ''' </summary>
    Private Sub Excluir()
        Dim lstrSql As String = ""

        Try
            If (IIf(IsNumeric(txt_Id.Text), txt_Id.Text, 0) > 0) Then
                If (Not Verifica_Registro_Em_Uso(Integracao.BD_Dda_Nss, istrTabela, Convert.ToDouble(txt_Id.Text), Nothing)) Then
                    If (MessageBox.Show("Deseja excluir o registro selecionado?", Default_MessageBox_System, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                        Clas_MySQL.Adodb_Connection.Execute("START TRANSACTION")

                        lstrSql = "DELETE FROM " + Integracao.BD_Dda_Nss + "." + istrTabela + " WHERE `id` = " & Convert.ToDouble(txt_Id.Text)
                        Clas_MySQL.Adodb_Connection.Execute(lstrSql)

                        Clas_MySQL.Adodb_Connection.Execute("COMMIT")

                        MessageBox.Show("Registro excluído com sucesso!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' The row no longer exists, so the fields are cleared before the buttons
                        ' are reset in the "Excluir" mode.
                        Form_Clear(Me)
                        Regras_Botoes_Cadastro_Padrao(Me, "Excluir", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
                    End If
                Else
                    ' The record is in use, so deletion is refused; deactivation is offered only
                    ' if the row is still active, and otherwise the user is told it is already
                    ' inactive.
                    If (VerificaRegistroTabela("`id`", Integracao.BD_Dda_Nss + "." + istrTabela, "`id` = " & Convert.ToDouble(txt_Id.Text) & " AND `ativo` = 1")) Then
                        If (MessageBox.Show("Não será possível excluir este registro, pois existe movimentação." + vbNewLine +
                                            "Deseja desativar este registro?", Default_MessageBox_System, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                            Clas_MySQL.Adodb_Connection.Execute("START TRANSACTION")

                            lstrSql = "UPDATE " + Integracao.BD_Dda_Nss + "." + istrTabela + " SET `ativo` = 0 WHERE `id` = " & Convert.ToDouble(txt_Id.Text)
                            Clas_MySQL.Adodb_Connection.Execute(lstrSql)

                            Clas_MySQL.Adodb_Connection.Execute("COMMIT")

                            MessageBox.Show("Registro desativado com sucesso!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Regras_Botoes_Cadastro_Padrao(Me, "Excluir", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
                        End If
                    Else
                        MessageBox.Show("Este Registro já está desativado!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Here ROLLBACK runs only when the connection holds errors; any other exception is
            ' reported without sending ROLLBACK.
            If (Clas_MySQL.Adodb_Connection.Errors.Count > 0) Then
                MessageBox.Show("Erro: " + Clas_MySQL.Adodb_Connection.Errors.Item(Clas_MySQL.Adodb_Connection.Errors.Count - 1).Description, Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Clas_MySQL.Adodb_Connection.Execute("ROLLBACK")
            Else
                MessageBox.Show("Erro: " + ex.Message, Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds a single SELECT from pstr_Navega. "Geral" loads the exact id, "Next" and "Previous"
    ''' take the nearest id after or before pId, and "First" and "Last" take the lowest or highest
    ''' id. For example, Next with pId 7 builds "... WHERE `id`  &gt;  7 ORDER BY `id` ASC LIMIT 0,
    ''' 1". Any other mode string produces an unfiltered SELECT.
    ''' </summary>
    Public Sub Localizar(pId As Double, Optional pstr_Navega As String = "Geral")
        Dim lstrSql As String = ""
        Dim lrecTrata_Dados As New ADODB.Recordset
        ' The wait form is shown modeless over this form and is closed in Finally, so it goes away
        ' even when the query fails.
        Dim _Form_Splash As New Frm_Aguarde("Aguarde! Carregando: " + Me.Text)
        _Form_Splash.Show(Me)

        Try
            lstrSql = "SELECT * FROM " + Integracao.BD_Dda_Nss + "." + istrTabela

            If (pstr_Navega = "Previous" Or pstr_Navega = "Geral" Or pstr_Navega = "Next") Then
                lstrSql &= " WHERE `id` " & IIf(pstr_Navega = "Previous", " < ", IIf(pstr_Navega = "Next", " > ", " = ")) & pId
            End If

            ' DESC ordering with LIMIT 0, 1 gives the closest lower id for Previous and the
            ' highest id for Last; the ASC block does the mirror image for Next and First.
            If (pstr_Navega = "Previous" Or pstr_Navega = "Last") Then
                lstrSql += " ORDER BY `id` DESC LIMIT 0, 1"
            End If
            If (pstr_Navega = "Next" Or pstr_Navega = "First") Then
                lstrSql += " ORDER BY `id` ASC LIMIT 0, 1"
            End If

            ' Only a direct lookup clears the form first, so a failed navigation step leaves the
            ' current record on screen, while a missing exact id leaves the form blank.
            If (pstr_Navega = "Geral") Then
                Form_Clear(Me)
            End If

            If Query_Consult(lstrSql, lrecTrata_Dados, True, True) Then
                With lrecTrata_Dados
                    If .State <> ADODB.ObjectStateEnum.adStateClosed Then
                        If .RecordCount > 0 Then
                            ' Each optional column is read only when its control is visible, so
                            ' fields match the columns that AjustaCampos found in this table.
                            txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), "0", .Fields("id").Value)
                            txt_Id_Aneel.Text = IIf(IsDBNull(.Fields("id_aneel").Value), "", .Fields("id_aneel").Value)

                            If (txt_Valor.Visible) Then
                                If (istr_Type_Valor = "int") Then
                                    txt_Valor.Text = Format(IIf(IsDBNull(.Fields("valor").Value), "0", .Fields("valor").Value), "#0")
                                ElseIf (istr_Type_Valor = "decimal") Then
                                    ' Decimal values are shown with thousands separators and two
                                    ' decimals in the current culture, matching what
                                    ' txt_Valor_LostFocus produces after editing.
                                    txt_Valor.Text = Format(IIf(IsDBNull(.Fields("valor").Value), "0.00", .Fields("valor").Value), "#,##0.00")
                                Else
                                    ' Text-typed valor is copied as it is; a NULL shows as "0.00".
                                    txt_Valor.Text = IIf(IsDBNull(.Fields("valor").Value), "0.00", .Fields("valor").Value)
                                End If
                            End If

                            If (txt_Descricao_Grupo.Visible) Then
                                txt_Descricao_Grupo.Text = IIf(IsDBNull(.Fields("descricao_grupo").Value), "", .Fields("descricao_grupo").Value)
                            End If

                            If (txt_Quant_Fios.Visible) Then
                                txt_Quant_Fios.Text = Format(IIf(IsDBNull(.Fields("quant_fios").Value), "0", .Fields("quant_fios").Value), "#0")
                            End If

                            If (txt_Fases.Visible) Then
                                txt_Fases.Text = Format(IIf(IsDBNull(.Fields("fases").Value), "0", .Fields("fases").Value), "#0")
                            End If

                            If (txt_Sig_r.Visible) Then
                                txt_Sig_r.Text = Format(IIf(IsDBNull(.Fields("sig_r").Value), "0", .Fields("sig_r").Value), "#0")
                                txt_Sari.Text = Format(IIf(IsDBNull(.Fields("sari").Value), "0", .Fields("sari").Value), "#0")
                            End If

                            txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            ' A NULL ativo counts as 0; any non-zero value checks the box.
                            chk_Ativo.Checked = IIf(IIf(IsDBNull(.Fields("ativo").Value), 0, .Fields("ativo").Value) = 0, False, True)

                            ' A NULL dt_cadastro is shown as 01/01/1900.
                            tssl_Data_Cadastro.Text = "Cadastrado em: " + Format(IIf(IsDBNull(.Fields("dt_cadastro").Value), CDate("1900-01-01"), .Fields("dt_cadastro").Value), "dd/MM/yyyy")
                            Usuario_Ultima_Movimentacao_Status_Label(tssl_Usuario_Data, lrecTrata_Dados)
                        Else
                            ' No row found: only a direct lookup warns. Navigating past the first
                            ' or last id silently keeps the current record.
                            If (pstr_Navega = "Geral") Then
                                MessageBox.Show("Registro inválido, tente outro!", Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                If (txt_Id.Enabled) Then
                                    ' The id is reset to 0 and focused only while txt_Id is
                                    ' enabled, so the user can type another id.
                                    txt_Id.Text = 0
                                    txt_Id.Focus()
                                End If
                            End If
                        End If

                        .Close()
                    End If
                End With
            End If

            ' The buttons are reset in the "Pesquisar" mode whether or not a row was found.
            Regras_Botoes_Cadastro_Padrao(Me, "Pesquisar", tsb_Novo, tsb_Salvar, tsb_Excluir, tsb_Pesquisar, tsb_Fechar, txt_Id, chk_Ativo)
        Catch ex As Exception
            MessageBox.Show("Erro: " + ex.Message, Default_MessageBox_System, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            lrecTrata_Dados = Nothing

            _Form_Splash.Close()
            _Form_Splash = Nothing
        End Try
    End Sub 'Localizar

#Region "Eventos e Máscaras"

    ''' <summary>
    ''' Reloads only when the id is positive and differs from the value held at GotFocus. A blank id
    ''' becomes "0", and other non-positive or non-numeric text is left as typed.
    ''' </summary>
    Private Sub txt_Id_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Id.LostFocus
        If (IIf(IsNumeric(sender.Text), sender.Text, 0) > 0) Then
            If (idbl_Ctrl_Ids <> Convert.ToDouble(sender.text)) Then
                Localizar(Convert.ToDouble(sender.Text), "Geral")
            End If
        Else
            If (sender.Text.Trim.Length = 0) Then
                sender.Text = "0"
            End If
        End If
    End Sub

    Private Sub txt_Id_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Id.GotFocus
        sender.SelectAll()
        ' Stored for comparison in txt_Id_LostFocus; non-numeric text is stored as 0.
        idbl_Ctrl_Ids = IIf(IsNumeric(sender.Text), sender.Text, 0)
    End Sub

    Private Sub txt_Id_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Id.KeyPress
        Integer_Only(e.KeyChar, Chr(0))
    End Sub

    Private Sub txt_Id_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Id.KeyDown
        ' F3 opens the same search as the toolbar button and Ctrl+L.
        If (e.KeyCode = Keys.F3) Then
            e.SuppressKeyPress = True
            tsb_Pesquisar.PerformClick()
        End If
    End Sub

    Private Sub Outros_Campos_GotFocus(sender As Object, e As EventArgs) _
        Handles txt_Descricao_Grupo.GotFocus,
        txt_Descricao.GotFocus,
        txt_Id_Aneel.GotFocus

        sender.SelectAll()
    End Sub

    Private Sub txt_Valor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Valor.KeyPress
        If (sender.Visible) Then
            If (istr_Type_Valor = "int") Then
                Integer_Only(e.KeyChar, Chr(0))
            ElseIf (istr_Type_Valor = "decimal") Then
                ' txt_Valor.Tag must hold at least two ";"-separated parts, which are passed on to
                ' Decimal_Only; a Tag with fewer parts raises an exception on each keystroke when
                ' valor is decimal.
                Decimal_Only(sender, e, Split(sender.Tag, ";")(0), Split(sender.Tag, ";")(1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Formats on leaving the box, and GotFocus strips the formatting again for editing. For
    ''' example, a decimal 1234.5 is shown as "1,234.50" under a culture that uses a comma for
    ''' thousands.
    ''' </summary>
    Private Sub txt_Valor_LostFocus(sender As Object, e As EventArgs) Handles txt_Valor.LostFocus
        If (sender.Visible) Then
            If (istr_Type_Valor = "int") Then
                sender.text = Format(Convert.ToInt64(IIf(IsNumeric(sender.text), sender.text, 0)), "#0")
            ElseIf (istr_Type_Valor = "decimal") Then
                sender.text = Format(Convert.ToDouble(IIf(IsNumeric(sender.text), sender.text, 0)), "#,##0.00")
            End If
        End If
    End Sub

    Private Sub txt_Valor_GotFocus(sender As Object, e As EventArgs) Handles txt_Valor.GotFocus
        If (sender.Visible) Then
            If (istr_Type_Valor = "int") Then
                sender.text = Convert.ToInt64(IIf(IsNumeric(sender.text), sender.text, 0))
            ElseIf (istr_Type_Valor = "decimal") Then
                ' On entry a formatted decimal goes back to plain digits, for example "1,234.50"
                ' to 1234.5, so the user edits a number without separators.
                sender.text = Convert.ToDouble(IIf(IsNumeric(sender.text), sender.text, 0))
            End If

            sender.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' sig_r and sari share this keystroke filter but have no focus handlers, so their text is not
    ''' reformatted on entry or exit.
    ''' </summary>
    Private Sub txt_Quant_Fios_Fases_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Quant_Fios.KeyPress, txt_Fases.KeyPress, txt_Sig_r.KeyPress, txt_Sari.KeyPress
        If (sender.Visible) Then
            Integer_Only(e.KeyChar, Chr(0))
        End If
    End Sub

    Private Sub txt_Quant_Fios_Fases_LostFocus(sender As Object, e As EventArgs) Handles txt_Quant_Fios.LostFocus, txt_Fases.LostFocus
        If (sender.Visible) Then
            ' A non-numeric or empty value becomes "0" when the box is left.
            sender.text = Format(Convert.ToInt64(IIf(IsNumeric(sender.text), sender.text, 0)), "#0")
        End If
    End Sub

    Private Sub txt_Quant_Fios_Fases_GotFocus(sender As Object, e As EventArgs) Handles txt_Quant_Fios.GotFocus, txt_Fases.GotFocus
        If (sender.Visible) Then
            sender.text = Convert.ToInt64(IIf(IsNumeric(sender.text), sender.text, 0))
            sender.SelectAll()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reads information_schema for istrTabela to size txt_Id_Aneel and to show or hide each
    ''' optional field group. When the table does not exist nothing changes, and any exception is
    ''' swallowed, which leaves the designer's layout in place.
    ''' </summary>
    Private Sub AjustaCampos()
        ' Base width in pixels that is used when id_aneel allows three characters or fewer.
        Dim lint_Largura As Long = 43 'tam padrao campo id_aneel
        Dim lint_Id_Aneel As Long = 0

        Try
            If (VerificaSeExisteTabela(istrTabela, Integracao.BD_Dda_Nss)) Then
                'campo id_aneel
                If (Valid_Exist_Column_Name(Integracao.BD_Dda_Nss, istrTabela, "id_aneel")) Then
                    lint_Id_Aneel = Get_Value_Field_Table("CHARACTER_MAXIMUM_LENGTH",
                                                          Clas_MySQL.MySql_Schema_Columns,
                                                          "TABLE_SCHEMA = '" + Integracao.BD_Dda_Nss + "' AND TABLE_NAME = '" + istrTabela + "' AND COLUMN_NAME = 'id_aneel'",
                                                          0, Clas_MySQL.MySql_Information_Schema, True, False)
                    If (lint_Id_Aneel > 0) Then
                        ' Each character above three adds 10 pixels: 4 gives 53, 5 gives 63, 6
                        ' gives 73 and 7 gives 83. Above 7 no case matches, so the width stays 43
                        ' while MaxLength still takes the full length.
                        Select Case lint_Id_Aneel
                            Case Is <= 3
                                lint_Largura = 43
                            Case 4
                                lint_Largura = lint_Largura + 10
                            Case 5
                                lint_Largura = lint_Largura + 20
                            Case 6
                                lint_Largura = lint_Largura + 30
                            Case 7
                                lint_Largura = lint_Largura + 40
                        End Select
                        txt_Id_Aneel.MaxLength = lint_Id_Aneel
                        txt_Id_Aneel.Width = lint_Largura
                    End If
                End If

                'campo valor
                If (Valid_Exist_Column_Name(Integracao.BD_Dda_Nss, istrTabela, "valor")) Then
                    ' If the DATA_TYPE query returns nothing, the fallback is "int".
                    istr_Type_Valor = Get_Value_Field_Table("DATA_TYPE",
                                                            Clas_MySQL.MySql_Schema_Columns,
                                                            "TABLE_SCHEMA = '" + Integracao.BD_Dda_Nss + "' AND TABLE_NAME = '" + istrTabela + "' AND COLUMN_NAME = 'valor'",
                                                            "int", Clas_MySQL.MySql_Information_Schema, True, False)

                    ' Visible and Enabled are set together; Salvar and Localizar decide what to
                    ' write and read from Visible alone.
                    lbl_Valor.Visible = True
                    txt_Valor.Visible = True
                    lbl_Valor.Enabled = True
                    txt_Valor.Enabled = True
                Else
                    lbl_Valor.Visible = False
                    txt_Valor.Visible = False
                    lbl_Valor.Enabled = False
                    txt_Valor.Enabled = False
                End If

                'campo descricao_grupo
                If (Valid_Exist_Column_Name(Integracao.BD_Dda_Nss, istrTabela, "descricao_grupo")) Then
                    lbl_Descricao_Grupo.Visible = True
                    lbl_Descricao_Grupo.Enabled = True
                    txt_Descricao_Grupo.Visible = True
                    txt_Descricao_Grupo.Enabled = True
                Else
                    lbl_Descricao_Grupo.Visible = False
                    lbl_Descricao_Grupo.Enabled = False
                    txt_Descricao_Grupo.Visible = False
                    txt_Descricao_Grupo.Enabled = False
                End If

                'campo quant_fios
                If (Valid_Exist_Column_Name(Integracao.BD_Dda_Nss, istrTabela, "quant_fios")) Then
                    lbl_Quant_Fios.Visible = True
                    lbl_Quant_Fios.Enabled = True
                    txt_Quant_Fios.Visible = True
                    txt_Quant_Fios.Enabled = True
                    lbl_Fases.Visible = True
                    lbl_Fases.Enabled = True
                    txt_Fases.Visible = True
                    txt_Fases.Enabled = True
                Else
                    lbl_Quant_Fios.Visible = False
                    lbl_Quant_Fios.Enabled = False
                    txt_Quant_Fios.Visible = False
                    txt_Quant_Fios.Enabled = False
                    lbl_Fases.Visible = False
                    lbl_Fases.Enabled = False
                    txt_Fases.Visible = False
                    txt_Fases.Enabled = False
                End If

                'campo sig_r e sari
                If (Valid_Exist_Column_Name(Integracao.BD_Dda_Nss, istrTabela, "sig_r")) Then
                    lbl_Sig_r.Visible = True
                    lbl_Sig_r.Enabled = True
                    txt_Sig_r.Visible = True
                    txt_Sig_r.Enabled = True

                    lbl_Sari.Visible = True
                    lbl_Sari.Enabled = True
                    txt_Sari.Visible = True
                    txt_Sari.Enabled = True
                Else
                    lbl_Sig_r.Visible = False
                    lbl_Sig_r.Enabled = False
                    txt_Sig_r.Visible = False
                    txt_Sig_r.Enabled = False

                    lbl_Sari.Visible = False
                    lbl_Sari.Enabled = False
                    txt_Sari.Visible = False
                    txt_Sari.Enabled = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
