<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Cadastro_Dinamico
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ss_Barra_Situacao = New System.Windows.Forms.StatusStrip()
        Me.tssl_Data_Cadastro = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssl_Ultima_Movimentacao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssl_Usuario_Data = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ts_Barra_Opcoes = New System.Windows.Forms.ToolStrip()
        Me.tsb_Novo = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Salvar = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Excluir = New System.Windows.Forms.ToolStripButton()
        Me.tss_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Pesquisar = New System.Windows.Forms.ToolStripButton()
        Me.tss_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Pesquisar_Primeiro = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Pesquisar_Anterior = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Pesquisar_Proximo = New System.Windows.Forms.ToolStripButton()
        Me.tsb_Pesquisar_Ultimo = New System.Windows.Forms.ToolStripButton()
        Me.tss_Separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsb_Fechar = New System.Windows.Forms.ToolStripButton()
        Me.gbx_Dados = New System.Windows.Forms.GroupBox()
        Me.lbl_Quant_Fios = New System.Windows.Forms.Label()
        Me.chk_Ativo = New System.Windows.Forms.CheckBox()
        Me.txt_Quant_Fios = New System.Windows.Forms.TextBox()
        Me.txt_Fases = New System.Windows.Forms.TextBox()
        Me.txt_Descricao = New System.Windows.Forms.TextBox()
        Me.lbl_Fases = New System.Windows.Forms.Label()
        Me.lbl_Descricao = New System.Windows.Forms.Label()
        Me.txt_Id_Aneel = New System.Windows.Forms.TextBox()
        Me.lbl_Cod_Id = New System.Windows.Forms.Label()
        Me.txt_Id = New System.Windows.Forms.TextBox()
        Me.lbl_Id = New System.Windows.Forms.Label()
        Me.txt_Valor = New System.Windows.Forms.TextBox()
        Me.lbl_Valor = New System.Windows.Forms.Label()
        Me.txt_Descricao_Grupo = New System.Windows.Forms.TextBox()
        Me.lbl_Descricao_Grupo = New System.Windows.Forms.Label()
        Me.txt_Sari = New System.Windows.Forms.TextBox()
        Me.txt_Sig_r = New System.Windows.Forms.TextBox()
        Me.lbl_Sari = New System.Windows.Forms.Label()
        Me.lbl_Sig_r = New System.Windows.Forms.Label()
        Me.ss_Barra_Situacao.SuspendLayout()
        Me.ts_Barra_Opcoes.SuspendLayout()
        Me.gbx_Dados.SuspendLayout()
        Me.SuspendLayout()
        '
        'ss_Barra_Situacao
        '
        Me.ss_Barra_Situacao.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssl_Data_Cadastro, Me.tssl_Ultima_Movimentacao, Me.tssl_Usuario_Data})
        Me.ss_Barra_Situacao.Location = New System.Drawing.Point(0, 141)
        Me.ss_Barra_Situacao.Name = "ss_Barra_Situacao"
        Me.ss_Barra_Situacao.Size = New System.Drawing.Size(844, 22)
        Me.ss_Barra_Situacao.TabIndex = 2
        Me.ss_Barra_Situacao.Text = "StatusStrip1"
        '
        'tssl_Data_Cadastro
        '
        Me.tssl_Data_Cadastro.Name = "tssl_Data_Cadastro"
        Me.tssl_Data_Cadastro.Size = New System.Drawing.Size(140, 17)
        Me.tssl_Data_Cadastro.Text = "Cadastrado em:__/__/____"
        '
        'tssl_Ultima_Movimentacao
        '
        Me.tssl_Ultima_Movimentacao.Name = "tssl_Ultima_Movimentacao"
        Me.tssl_Ultima_Movimentacao.Size = New System.Drawing.Size(128, 17)
        Me.tssl_Ultima_Movimentacao.Text = "Última Movimentação:"
        '
        'tssl_Usuario_Data
        '
        Me.tssl_Usuario_Data.Name = "tssl_Usuario_Data"
        Me.tssl_Usuario_Data.Size = New System.Drawing.Size(0, 17)
        '
        'ts_Barra_Opcoes
        '
        Me.ts_Barra_Opcoes.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ts_Barra_Opcoes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsb_Novo, Me.tsb_Salvar, Me.tsb_Excluir, Me.tss_Separator1, Me.tsb_Pesquisar, Me.tss_Separator2, Me.tsb_Pesquisar_Primeiro, Me.tsb_Pesquisar_Anterior, Me.tsb_Pesquisar_Proximo, Me.tsb_Pesquisar_Ultimo, Me.tss_Separator3, Me.tsb_Fechar})
        Me.ts_Barra_Opcoes.Location = New System.Drawing.Point(0, 0)
        Me.ts_Barra_Opcoes.Name = "ts_Barra_Opcoes"
        Me.ts_Barra_Opcoes.Size = New System.Drawing.Size(844, 54)
        Me.ts_Barra_Opcoes.TabIndex = 0
        Me.ts_Barra_Opcoes.Text = "ToolStrip1"
        '
        'tsb_Novo
        '
        Me.tsb_Novo.Image = My.Resources.Resources.add
        Me.tsb_Novo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Novo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Novo.Name = "tsb_Novo"
        Me.tsb_Novo.Size = New System.Drawing.Size(40, 51)
        Me.tsb_Novo.Text = "&Novo"
        Me.tsb_Novo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsb_Salvar
        '
        Me.tsb_Salvar.Enabled = False
        Me.tsb_Salvar.Image = My.Resources.Resources.accept
        Me.tsb_Salvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Salvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Salvar.Name = "tsb_Salvar"
        Me.tsb_Salvar.Size = New System.Drawing.Size(42, 51)
        Me.tsb_Salvar.Text = "&Salvar"
        Me.tsb_Salvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsb_Excluir
        '
        Me.tsb_Excluir.Enabled = False
        Me.tsb_Excluir.Image = My.Resources.Resources.remove
        Me.tsb_Excluir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Excluir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Excluir.Name = "tsb_Excluir"
        Me.tsb_Excluir.Size = New System.Drawing.Size(46, 51)
        Me.tsb_Excluir.Text = "&Excluir"
        Me.tsb_Excluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tss_Separator1
        '
        Me.tss_Separator1.Name = "tss_Separator1"
        Me.tss_Separator1.Size = New System.Drawing.Size(6, 54)
        '
        'tsb_Pesquisar
        '
        Me.tsb_Pesquisar.Image = My.Resources.Resources.search
        Me.tsb_Pesquisar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Pesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Pesquisar.Name = "tsb_Pesquisar"
        Me.tsb_Pesquisar.Size = New System.Drawing.Size(61, 51)
        Me.tsb_Pesquisar.Text = "&Localizar"
        Me.tsb_Pesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tss_Separator2
        '
        Me.tss_Separator2.Name = "tss_Separator2"
        Me.tss_Separator2.Size = New System.Drawing.Size(6, 54)
        '
        'tsb_Pesquisar_Primeiro
        '
        Me.tsb_Pesquisar_Primeiro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Pesquisar_Primeiro.Image = My.Resources.Resources.seta_primeiro32x32
        Me.tsb_Pesquisar_Primeiro.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Pesquisar_Primeiro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Pesquisar_Primeiro.Name = "tsb_Pesquisar_Primeiro"
        Me.tsb_Pesquisar_Primeiro.Size = New System.Drawing.Size(36, 51)
        Me.tsb_Pesquisar_Primeiro.Text = "P&rimeiro"
        Me.tsb_Pesquisar_Primeiro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsb_Pesquisar_Anterior
        '
        Me.tsb_Pesquisar_Anterior.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Pesquisar_Anterior.Image = My.Resources.Resources.seta_anterior32x32
        Me.tsb_Pesquisar_Anterior.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Pesquisar_Anterior.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Pesquisar_Anterior.Name = "tsb_Pesquisar_Anterior"
        Me.tsb_Pesquisar_Anterior.Size = New System.Drawing.Size(36, 51)
        Me.tsb_Pesquisar_Anterior.Text = "&Anterior"
        Me.tsb_Pesquisar_Anterior.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsb_Pesquisar_Proximo
        '
        Me.tsb_Pesquisar_Proximo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Pesquisar_Proximo.Image = My.Resources.Resources.seta_proximo32x32
        Me.tsb_Pesquisar_Proximo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Pesquisar_Proximo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Pesquisar_Proximo.Name = "tsb_Pesquisar_Proximo"
        Me.tsb_Pesquisar_Proximo.Size = New System.Drawing.Size(36, 51)
        Me.tsb_Pesquisar_Proximo.Text = "Pró&ximo"
        Me.tsb_Pesquisar_Proximo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsb_Pesquisar_Ultimo
        '
        Me.tsb_Pesquisar_Ultimo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsb_Pesquisar_Ultimo.Image = My.Resources.Resources.seta_ultimo32x32
        Me.tsb_Pesquisar_Ultimo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Pesquisar_Ultimo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Pesquisar_Ultimo.Name = "tsb_Pesquisar_Ultimo"
        Me.tsb_Pesquisar_Ultimo.Size = New System.Drawing.Size(36, 51)
        Me.tsb_Pesquisar_Ultimo.Text = "Úl&timo"
        Me.tsb_Pesquisar_Ultimo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tss_Separator3
        '
        Me.tss_Separator3.Name = "tss_Separator3"
        Me.tss_Separator3.Size = New System.Drawing.Size(6, 54)
        '
        'tsb_Fechar
        '
        Me.tsb_Fechar.Image = My.Resources.Resources.home
        Me.tsb_Fechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsb_Fechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsb_Fechar.Name = "tsb_Fechar"
        Me.tsb_Fechar.Size = New System.Drawing.Size(46, 51)
        Me.tsb_Fechar.Text = "&Fechar"
        Me.tsb_Fechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'gbx_Dados
        '
        Me.gbx_Dados.Controls.Add(Me.txt_Sari)
        Me.gbx_Dados.Controls.Add(Me.txt_Sig_r)
        Me.gbx_Dados.Controls.Add(Me.lbl_Quant_Fios)
        Me.gbx_Dados.Controls.Add(Me.lbl_Sari)
        Me.gbx_Dados.Controls.Add(Me.chk_Ativo)
        Me.gbx_Dados.Controls.Add(Me.lbl_Sig_r)
        Me.gbx_Dados.Controls.Add(Me.txt_Quant_Fios)
        Me.gbx_Dados.Controls.Add(Me.txt_Fases)
        Me.gbx_Dados.Controls.Add(Me.txt_Descricao)
        Me.gbx_Dados.Controls.Add(Me.lbl_Fases)
        Me.gbx_Dados.Controls.Add(Me.lbl_Descricao)
        Me.gbx_Dados.Controls.Add(Me.txt_Id_Aneel)
        Me.gbx_Dados.Controls.Add(Me.lbl_Cod_Id)
        Me.gbx_Dados.Controls.Add(Me.txt_Id)
        Me.gbx_Dados.Controls.Add(Me.lbl_Id)
        Me.gbx_Dados.Controls.Add(Me.txt_Valor)
        Me.gbx_Dados.Controls.Add(Me.lbl_Valor)
        Me.gbx_Dados.Controls.Add(Me.txt_Descricao_Grupo)
        Me.gbx_Dados.Controls.Add(Me.lbl_Descricao_Grupo)
        Me.gbx_Dados.Location = New System.Drawing.Point(7, 57)
        Me.gbx_Dados.Name = "gbx_Dados"
        Me.gbx_Dados.Size = New System.Drawing.Size(830, 83)
        Me.gbx_Dados.TabIndex = 1
        Me.gbx_Dados.TabStop = False
        Me.gbx_Dados.Text = "Dados"
        '
        'lbl_Quant_Fios
        '
        Me.lbl_Quant_Fios.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Quant_Fios.AutoSize = True
        Me.lbl_Quant_Fios.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Quant_Fios.Location = New System.Drawing.Point(491, 24)
        Me.lbl_Quant_Fios.Name = "lbl_Quant_Fios"
        Me.lbl_Quant_Fios.Size = New System.Drawing.Size(57, 15)
        Me.lbl_Quant_Fios.TabIndex = 4
        Me.lbl_Quant_Fios.Text = "Qtd. Fios:"
        Me.lbl_Quant_Fios.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_Ativo
        '
        Me.chk_Ativo.AutoSize = True
        Me.chk_Ativo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_Ativo.Checked = True
        Me.chk_Ativo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Ativo.Enabled = False
        Me.chk_Ativo.Location = New System.Drawing.Point(767, 22)
        Me.chk_Ativo.Name = "chk_Ativo"
        Me.chk_Ativo.Size = New System.Drawing.Size(57, 19)
        Me.chk_Ativo.TabIndex = 8
        Me.chk_Ativo.TabStop = False
        Me.chk_Ativo.Text = "Ativo:"
        Me.chk_Ativo.UseVisualStyleBackColor = True
        '
        'txt_Quant_Fios
        '
        Me.txt_Quant_Fios.AccessibleDescription = "Quantidade de Fios"
        Me.txt_Quant_Fios.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Quant_Fios.Location = New System.Drawing.Point(548, 20)
        Me.txt_Quant_Fios.MaxLength = 11
        Me.txt_Quant_Fios.Name = "txt_Quant_Fios"
        Me.txt_Quant_Fios.Size = New System.Drawing.Size(76, 23)
        Me.txt_Quant_Fios.TabIndex = 5
        Me.txt_Quant_Fios.Text = "0"
        Me.txt_Quant_Fios.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Fases
        '
        Me.txt_Fases.AccessibleDescription = "Quantidade de Fases"
        Me.txt_Fases.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Fases.Location = New System.Drawing.Point(688, 20)
        Me.txt_Fases.MaxLength = 11
        Me.txt_Fases.Name = "txt_Fases"
        Me.txt_Fases.Size = New System.Drawing.Size(76, 23)
        Me.txt_Fases.TabIndex = 7
        Me.txt_Fases.Text = "0"
        Me.txt_Fases.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Descricao
        '
        Me.txt_Descricao.AccessibleDescription = "Descrição"
        Me.txt_Descricao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Descricao.Location = New System.Drawing.Point(73, 49)
        Me.txt_Descricao.MaxLength = 255
        Me.txt_Descricao.Name = "txt_Descricao"
        Me.txt_Descricao.Size = New System.Drawing.Size(751, 23)
        Me.txt_Descricao.TabIndex = 10
        '
        'lbl_Fases
        '
        Me.lbl_Fases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Fases.AutoSize = True
        Me.lbl_Fases.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Fases.Location = New System.Drawing.Point(627, 24)
        Me.lbl_Fases.Name = "lbl_Fases"
        Me.lbl_Fases.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Fases.TabIndex = 6
        Me.lbl_Fases.Text = "Qtd.Fases:"
        Me.lbl_Fases.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Descricao
        '
        Me.lbl_Descricao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Descricao.AutoSize = True
        Me.lbl_Descricao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Descricao.Location = New System.Drawing.Point(6, 52)
        Me.lbl_Descricao.Name = "lbl_Descricao"
        Me.lbl_Descricao.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Descricao.TabIndex = 9
        Me.lbl_Descricao.Text = "Descrição:"
        Me.lbl_Descricao.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Id_Aneel
        '
        Me.txt_Id_Aneel.AccessibleDescription = "Código DDA"
        Me.txt_Id_Aneel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Id_Aneel.Location = New System.Drawing.Point(277, 20)
        Me.txt_Id_Aneel.MaxLength = 2
        Me.txt_Id_Aneel.Name = "txt_Id_Aneel"
        Me.txt_Id_Aneel.Size = New System.Drawing.Size(43, 23)
        Me.txt_Id_Aneel.TabIndex = 3
        Me.txt_Id_Aneel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Cod_Id
        '
        Me.lbl_Cod_Id.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Cod_Id.AutoSize = True
        Me.lbl_Cod_Id.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Cod_Id.Location = New System.Drawing.Point(209, 24)
        Me.lbl_Cod_Id.Name = "lbl_Cod_Id"
        Me.lbl_Cod_Id.Size = New System.Drawing.Size(62, 15)
        Me.lbl_Cod_Id.TabIndex = 2
        Me.lbl_Cod_Id.Text = "Cód. DDA:"
        Me.lbl_Cod_Id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Id
        '
        Me.txt_Id.AccessibleDescription = "Código"
        Me.txt_Id.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Id.Location = New System.Drawing.Point(73, 20)
        Me.txt_Id.MaxLength = 20
        Me.txt_Id.Name = "txt_Id"
        Me.txt_Id.Size = New System.Drawing.Size(130, 23)
        Me.txt_Id.TabIndex = 1
        Me.txt_Id.Text = "0"
        Me.txt_Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Id
        '
        Me.lbl_Id.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Id.AutoSize = True
        Me.lbl_Id.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Id.Location = New System.Drawing.Point(6, 24)
        Me.lbl_Id.Name = "lbl_Id"
        Me.lbl_Id.Size = New System.Drawing.Size(49, 15)
        Me.lbl_Id.TabIndex = 0
        Me.lbl_Id.Text = "Código:"
        Me.lbl_Id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Valor
        '
        Me.txt_Valor.AccessibleDescription = "Valor"
        Me.txt_Valor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Valor.Location = New System.Drawing.Point(630, 20)
        Me.txt_Valor.MaxLength = 18
        Me.txt_Valor.Name = "txt_Valor"
        Me.txt_Valor.Size = New System.Drawing.Size(134, 23)
        Me.txt_Valor.TabIndex = 5
        Me.txt_Valor.Tag = "15;2"
        Me.txt_Valor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Valor
        '
        Me.lbl_Valor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Valor.AutoSize = True
        Me.lbl_Valor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Valor.Location = New System.Drawing.Point(594, 24)
        Me.lbl_Valor.Name = "lbl_Valor"
        Me.lbl_Valor.Size = New System.Drawing.Size(36, 15)
        Me.lbl_Valor.TabIndex = 4
        Me.lbl_Valor.Text = "Valor:"
        Me.lbl_Valor.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Descricao_Grupo
        '
        Me.txt_Descricao_Grupo.AccessibleDescription = "Descrição do grupo"
        Me.txt_Descricao_Grupo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Descricao_Grupo.Location = New System.Drawing.Point(374, 20)
        Me.txt_Descricao_Grupo.MaxLength = 255
        Me.txt_Descricao_Grupo.Name = "txt_Descricao_Grupo"
        Me.txt_Descricao_Grupo.Size = New System.Drawing.Size(390, 23)
        Me.txt_Descricao_Grupo.TabIndex = 5
        '
        'lbl_Descricao_Grupo
        '
        Me.lbl_Descricao_Grupo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Descricao_Grupo.AutoSize = True
        Me.lbl_Descricao_Grupo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Descricao_Grupo.Location = New System.Drawing.Point(331, 24)
        Me.lbl_Descricao_Grupo.Name = "lbl_Descricao_Grupo"
        Me.lbl_Descricao_Grupo.Size = New System.Drawing.Size(43, 15)
        Me.lbl_Descricao_Grupo.TabIndex = 4
        Me.lbl_Descricao_Grupo.Text = "Grupo:"
        Me.lbl_Descricao_Grupo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt_Sari
        '
        Me.txt_Sari.AccessibleDescription = "Código do SARI da distribuidora"
        Me.txt_Sari.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Sari.Location = New System.Drawing.Point(682, 20)
        Me.txt_Sari.MaxLength = 11
        Me.txt_Sari.Name = "txt_Sari"
        Me.txt_Sari.Size = New System.Drawing.Size(82, 23)
        Me.txt_Sari.TabIndex = 7
        Me.txt_Sari.Text = "0"
        Me.txt_Sari.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_Sig_r
        '
        Me.txt_Sig_r.AccessibleDescription = "Código SIG-R da distribuidora"
        Me.txt_Sig_r.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Sig_r.Location = New System.Drawing.Point(554, 20)
        Me.txt_Sig_r.MaxLength = 11
        Me.txt_Sig_r.Name = "txt_Sig_r"
        Me.txt_Sig_r.Size = New System.Drawing.Size(82, 23)
        Me.txt_Sig_r.TabIndex = 5
        Me.txt_Sig_r.Text = "0"
        Me.txt_Sig_r.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_Sari
        '
        Me.lbl_Sari.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Sari.AutoSize = True
        Me.lbl_Sari.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Sari.Location = New System.Drawing.Point(642, 24)
        Me.lbl_Sari.Name = "lbl_Sari"
        Me.lbl_Sari.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Sari.TabIndex = 6
        Me.lbl_Sari.Text = "SARI:"
        Me.lbl_Sari.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Sig_r
        '
        Me.lbl_Sig_r.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Sig_r.AutoSize = True
        Me.lbl_Sig_r.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Sig_r.Location = New System.Drawing.Point(509, 24)
        Me.lbl_Sig_r.Name = "lbl_Sig_r"
        Me.lbl_Sig_r.Size = New System.Drawing.Size(39, 15)
        Me.lbl_Sig_r.TabIndex = 4
        Me.lbl_Sig_r.Text = "SIG-R:"
        Me.lbl_Sig_r.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frm_Cadastro_Dinamico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(844, 163)
        Me.Controls.Add(Me.gbx_Dados)
        Me.Controls.Add(Me.ss_Barra_Situacao)
        Me.Controls.Add(Me.ts_Barra_Opcoes)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Cadastro_Dinamico"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro"
        Me.ss_Barra_Situacao.ResumeLayout(False)
        Me.ss_Barra_Situacao.PerformLayout()
        Me.ts_Barra_Opcoes.ResumeLayout(False)
        Me.ts_Barra_Opcoes.PerformLayout()
        Me.gbx_Dados.ResumeLayout(False)
        Me.gbx_Dados.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ss_Barra_Situacao As System.Windows.Forms.StatusStrip
    Friend WithEvents tssl_Data_Cadastro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssl_Ultima_Movimentacao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tssl_Usuario_Data As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ts_Barra_Opcoes As System.Windows.Forms.ToolStrip
    Friend WithEvents tsb_Novo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Salvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Excluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents tss_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsb_Pesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents tss_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsb_Pesquisar_Primeiro As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Pesquisar_Anterior As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Pesquisar_Proximo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsb_Pesquisar_Ultimo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tss_Separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsb_Fechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents gbx_Dados As System.Windows.Forms.GroupBox
    Friend WithEvents chk_Ativo As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Descricao As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Descricao As System.Windows.Forms.Label
    Friend WithEvents txt_Id_Aneel As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cod_Id As System.Windows.Forms.Label
    Friend WithEvents txt_Id As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Id As System.Windows.Forms.Label
    Friend WithEvents txt_Valor As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Valor As System.Windows.Forms.Label
    Friend WithEvents txt_Descricao_Grupo As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Descricao_Grupo As System.Windows.Forms.Label
    Friend WithEvents lbl_Quant_Fios As System.Windows.Forms.Label
    Friend WithEvents txt_Quant_Fios As System.Windows.Forms.TextBox
    Friend WithEvents txt_Fases As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Fases As System.Windows.Forms.Label
    Friend WithEvents txt_Sari As System.Windows.Forms.TextBox
    Friend WithEvents txt_Sig_r As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Sari As System.Windows.Forms.Label
    Friend WithEvents lbl_Sig_r As System.Windows.Forms.Label
End Class
