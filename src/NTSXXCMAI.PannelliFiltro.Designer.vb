Partial Class NTSXXCMAI
    Inherits NTSUserControl

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione maschere.
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponentPannelliFiltro()
        '
        'edConto
        '
        Me.edConto.Location = New System.Drawing.Point(341, 2)
        Me.edConto.Name = "edConto"
        Me.edConto.NTSDbField = ""
        Me.edConto.NTSFormat = "0"
        Me.edConto.NTSForzaVisZoom = False
        Me.edConto.NTSOldValue = ""
        Me.edConto.Properties.Appearance.Options.UseTextOptions = True
        Me.edConto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edConto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edConto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edConto.Properties.AutoHeight = False
        Me.edConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edConto.Properties.MaxLength = 65536
        Me.edConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edConto.Size = New System.Drawing.Size(62, 20)
        Me.edConto.TabIndex = 64
        '
        'edEm_numrata
        '
        Me.edEm_numrata.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edEm_numrata.EditValue = "0"
        Me.edEm_numrata.Location = New System.Drawing.Point(269, 2)
        Me.edEm_numrata.Name = "edEm_numrata"
        Me.edEm_numrata.NTSDbField = ""
        Me.edEm_numrata.NTSFormat = "0"
        Me.edEm_numrata.NTSForzaVisZoom = False
        Me.edEm_numrata.NTSOldValue = ""
        Me.edEm_numrata.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_numrata.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_numrata.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_numrata.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_numrata.Properties.AutoHeight = False
        Me.edEm_numrata.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edEm_numrata.Properties.MaxLength = 65536
        Me.edEm_numrata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_numrata.Size = New System.Drawing.Size(35, 20)
        Me.edEm_numrata.TabIndex = 62
        '
        'lbConto
        '
        Me.lbConto.AutoSize = True
        Me.lbConto.BackColor = System.Drawing.Color.Transparent
        Me.lbConto.Location = New System.Drawing.Point(305, 5)
        Me.lbConto.Name = "lbConto"
        Me.lbConto.NTSDbField = ""
        Me.lbConto.Size = New System.Drawing.Size(35, 13)
        Me.lbConto.TabIndex = 65
        Me.lbConto.Text = "Conto"
        Me.lbConto.Tooltip = ""
        Me.lbConto.UseMnemonic = False
        '
        'lbXx_anno
        '
        Me.lbXx_anno.AutoSize = True
        Me.lbXx_anno.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_anno.Location = New System.Drawing.Point(4, 5)
        Me.lbXx_anno.Name = "lbXx_anno"
        Me.lbXx_anno.NTSDbField = ""
        Me.lbXx_anno.Size = New System.Drawing.Size(32, 13)
        Me.lbXx_anno.TabIndex = 53
        Me.lbXx_anno.Text = "Anno"
        Me.lbXx_anno.Tooltip = ""
        Me.lbXx_anno.UseMnemonic = False
        '
        'lbXx_serie
        '
        Me.lbXx_serie.AutoSize = True
        Me.lbXx_serie.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_serie.Location = New System.Drawing.Point(88, 5)
        Me.lbXx_serie.Name = "lbXx_serie"
        Me.lbXx_serie.NTSDbField = ""
        Me.lbXx_serie.Size = New System.Drawing.Size(31, 13)
        Me.lbXx_serie.TabIndex = 55
        Me.lbXx_serie.Text = "Serie"
        Me.lbXx_serie.Tooltip = ""
        Me.lbXx_serie.UseMnemonic = False
        '
        'edEm_serie
        '
        Me.edEm_serie.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_serie.Location = New System.Drawing.Point(122, 2)
        Me.edEm_serie.Name = "edEm_serie"
        Me.edEm_serie.NTSDbField = ""
        Me.edEm_serie.NTSForzaVisZoom = False
        Me.edEm_serie.NTSOldValue = ""
        Me.edEm_serie.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_serie.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_serie.Properties.AutoHeight = False
        Me.edEm_serie.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edEm_serie.Properties.MaxLength = 65536
        Me.edEm_serie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_serie.Size = New System.Drawing.Size(26, 20)
        Me.edEm_serie.TabIndex = 50
        '
        'edEm_numord
        '
        Me.edEm_numord.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_numord.EditValue = "0"
        Me.edEm_numord.Location = New System.Drawing.Point(182, 2)
        Me.edEm_numord.Name = "edEm_numord"
        Me.edEm_numord.NTSDbField = ""
        Me.edEm_numord.NTSFormat = "0"
        Me.edEm_numord.NTSForzaVisZoom = False
        Me.edEm_numord.NTSOldValue = ""
        Me.edEm_numord.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_numord.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_numord.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_numord.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_numord.Properties.AutoHeight = False
        Me.edEm_numord.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edEm_numord.Properties.MaxLength = 65536
        Me.edEm_numord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_numord.Size = New System.Drawing.Size(50, 20)
        Me.edEm_numord.TabIndex = 51
        '
        'lbXx_numord
        '
        Me.lbXx_numord.AutoSize = True
        Me.lbXx_numord.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_numord.Location = New System.Drawing.Point(148, 5)
        Me.lbXx_numord.Name = "lbXx_numord"
        Me.lbXx_numord.NTSDbField = ""
        Me.lbXx_numord.Size = New System.Drawing.Size(32, 13)
        Me.lbXx_numord.TabIndex = 54
        Me.lbXx_numord.Text = "Num."
        Me.lbXx_numord.Tooltip = ""
        Me.lbXx_numord.UseMnemonic = False
        '
        'edEm_anno
        '
        Me.edEm_anno.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_anno.EditValue = "0"
        Me.edEm_anno.Location = New System.Drawing.Point(38, 2)
        Me.edEm_anno.Name = "edEm_anno"
        Me.edEm_anno.NTSDbField = ""
        Me.edEm_anno.NTSFormat = "0"
        Me.edEm_anno.NTSForzaVisZoom = False
        Me.edEm_anno.NTSOldValue = ""
        Me.edEm_anno.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_anno.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_anno.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_anno.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_anno.Properties.AutoHeight = False
        Me.edEm_anno.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edEm_anno.Properties.MaxLength = 65536
        Me.edEm_anno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_anno.Size = New System.Drawing.Size(49, 20)
        Me.edEm_anno.TabIndex = 49
        '
        'lbXx_numrata
        '
        Me.lbXx_numrata.AutoSize = True
        Me.lbXx_numrata.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_numrata.Location = New System.Drawing.Point(236, 5)
        Me.lbXx_numrata.Name = "lbXx_numrata"
        Me.lbXx_numrata.NTSDbField = ""
        Me.lbXx_numrata.Size = New System.Drawing.Size(30, 13)
        Me.lbXx_numrata.TabIndex = 63
        Me.lbXx_numrata.Text = "Rata"
        Me.lbXx_numrata.Tooltip = ""
        Me.lbXx_numrata.UseMnemonic = False
        '
        'edEm_vers
        '
        Me.edEm_vers.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edEm_vers.EditValue = "0"
        Me.edEm_vers.Location = New System.Drawing.Point(269, 2)
        Me.edEm_vers.Name = "edEm_vers"
        Me.edEm_vers.NTSDbField = ""
        Me.edEm_vers.NTSFormat = "0"
        Me.edEm_vers.NTSForzaVisZoom = False
        Me.edEm_vers.NTSOldValue = ""
        Me.edEm_vers.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_vers.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_vers.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_vers.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_vers.Properties.AutoHeight = False
        Me.edEm_vers.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edEm_vers.Properties.MaxLength = 65536
        Me.edEm_vers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_vers.Size = New System.Drawing.Size(35, 20)
        Me.edEm_vers.TabIndex = 52
        '
        'lbXx_vers
        '
        Me.lbXx_vers.AutoSize = True
        Me.lbXx_vers.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_vers.Location = New System.Drawing.Point(236, 5)
        Me.lbXx_vers.Name = "lbXx_vers"
        Me.lbXx_vers.NTSDbField = ""
        Me.lbXx_vers.Size = New System.Drawing.Size(31, 13)
        Me.lbXx_vers.TabIndex = 56
        Me.lbXx_vers.Text = "Vers."
        Me.lbXx_vers.Tooltip = ""
        Me.lbXx_vers.UseMnemonic = False
        '
        'cmdApplicaDoc
        '
        Me.cmdApplicaDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApplicaDoc.ImagePath = ""
        Me.cmdApplicaDoc.ImageText = ""
        Me.cmdApplicaDoc.Location = New System.Drawing.Point(663, 1)
        Me.cmdApplicaDoc.Name = "cmdApplicaDoc"
        Me.cmdApplicaDoc.NTSContextMenu = Nothing
        Me.cmdApplicaDoc.Size = New System.Drawing.Size(50, 22)
        Me.cmdApplicaDoc.TabIndex = 16
        Me.cmdApplicaDoc.Text = "Applica"
        '
        'cmdRimuoviDoc
        '
        Me.cmdRimuoviDoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRimuoviDoc.ImagePath = ""
        Me.cmdRimuoviDoc.ImageText = ""
        Me.cmdRimuoviDoc.Location = New System.Drawing.Point(717, 1)
        Me.cmdRimuoviDoc.Name = "cmdRimuoviDoc"
        Me.cmdRimuoviDoc.NTSContextMenu = Nothing
        Me.cmdRimuoviDoc.Size = New System.Drawing.Size(50, 22)
        Me.cmdRimuoviDoc.TabIndex = 15
        Me.cmdRimuoviDoc.Text = "Rimuovi"
        '
        'ckNoCartDoc
        '
        Me.ckNoCartDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNoCartDoc.Location = New System.Drawing.Point(3, 2)
        Me.ckNoCartDoc.Name = "ckNoCartDoc"
        Me.ckNoCartDoc.NTSCheckValue = "S"
        Me.ckNoCartDoc.NTSUnCheckValue = "N"
        Me.ckNoCartDoc.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNoCartDoc.Properties.Appearance.Options.UseBackColor = True
        Me.ckNoCartDoc.Properties.AutoHeight = False
        Me.ckNoCartDoc.Properties.Caption = "Ricerca ovunque"
        Me.ckNoCartDoc.Size = New System.Drawing.Size(107, 19)
        Me.ckNoCartDoc.TabIndex = 15
        '
        'lbVisSolo
        '
        Me.lbVisSolo.AutoSize = True
        Me.lbVisSolo.BackColor = System.Drawing.Color.Transparent
        Me.lbVisSolo.Location = New System.Drawing.Point(112, 6)
        Me.lbVisSolo.Name = "lbVisSolo"
        Me.lbVisSolo.NTSDbField = ""
        Me.lbVisSolo.Size = New System.Drawing.Size(32, 13)
        Me.lbVisSolo.TabIndex = 2
        Me.lbVisSolo.Text = "Filtra:"
        Me.lbVisSolo.Tooltip = ""
        Me.lbVisSolo.UseMnemonic = False
        '
        'cbTipork
        '
        Me.cbTipork.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipork.DataSource = Nothing
        Me.cbTipork.DisplayMember = ""
        Me.cbTipork.Location = New System.Drawing.Point(147, 2)
        Me.cbTipork.Name = "cbTipork"
        Me.cbTipork.NTSDbField = ""
        Me.cbTipork.Properties.AutoHeight = False
        Me.cbTipork.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipork.Properties.DropDownRows = 30
        Me.cbTipork.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipork.SelectedValue = ""
        Me.cbTipork.Size = New System.Drawing.Size(104, 20)
        Me.cbTipork.TabIndex = 1
        Me.cbTipork.ValueMember = ""
        '
        'pnFiltro
        '
        Me.pnFiltro.AllowDrop = True
        Me.pnFiltro.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltro.Appearance.Options.UseBackColor = True
        Me.pnFiltro.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltro.Controls.Add(Me.lbNota1)
        Me.pnFiltro.Controls.Add(Me.pnFiltroOperat)
        Me.pnFiltro.Controls.Add(Me.ckNoCartelle)
        Me.pnFiltro.Controls.Add(Me.pnFiltroConto)
        Me.pnFiltro.Controls.Add(Me.cbTipoFiltro)
        Me.pnFiltro.Controls.Add(Me.lbFiltraPer)
        Me.pnFiltro.Controls.Add(Me.pnFiltroLead)
        Me.pnFiltro.Controls.Add(Me.pnFiltroEmail)
        Me.pnFiltro.Controls.Add(Me.lbEmailFiltro)
        Me.pnFiltro.Controls.Add(Me.cmdApplica)
        Me.pnFiltro.Controls.Add(Me.cmdRimuoviFiltro)
        Me.pnFiltro.Controls.Add(Me.lbFiltro)
        Me.pnFiltro.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltro.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnFiltro.Location = New System.Drawing.Point(0, 0)
        Me.pnFiltro.Name = "pnFiltro"
        Me.pnFiltro.NTSActiveTrasparency = True
        Me.pnFiltro.Size = New System.Drawing.Size(770, 44)
        Me.pnFiltro.TabIndex = 6
        Me.pnFiltro.Text = "NtsPanel1"
        Me.pnFiltro.Visible = False
        '
        'lbNota1
        '
        Me.lbNota1.AutoSize = True
        Me.lbNota1.BackColor = System.Drawing.Color.Transparent
        Me.lbNota1.Location = New System.Drawing.Point(1, 0)
        Me.lbNota1.Name = "lbNota1"
        Me.lbNota1.NTSDbField = ""
        Me.lbNota1.Size = New System.Drawing.Size(95, 26)
        Me.lbNota1.TabIndex = 16
        Me.lbNota1.Text = "Cerca in cartella" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "corrente e sottost.:"
        Me.lbNota1.Tooltip = ""
        Me.lbNota1.UseMnemonic = False
        '
        'pnFiltroOperat
        '
        Me.pnFiltroOperat.AllowDrop = True
        Me.pnFiltroOperat.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltroOperat.Appearance.Options.UseBackColor = True
        Me.pnFiltroOperat.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltroOperat.Controls.Add(Me.edFiltroOperat)
        Me.pnFiltroOperat.Controls.Add(Me.lbOperatore)
        Me.pnFiltroOperat.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltroOperat.Location = New System.Drawing.Point(252, 29)
        Me.pnFiltroOperat.Name = "pnFiltroOperat"
        Me.pnFiltroOperat.NTSActiveTrasparency = True
        Me.pnFiltroOperat.Size = New System.Drawing.Size(262, 24)
        Me.pnFiltroOperat.TabIndex = 15
        Me.pnFiltroOperat.Text = "NtsPanel1"
        '
        'edFiltroOperat
        '
        Me.edFiltroOperat.Cursor = System.Windows.Forms.Cursors.Default
        Me.edFiltroOperat.Location = New System.Drawing.Point(40, 3)
        Me.edFiltroOperat.Name = "edFiltroOperat"
        Me.edFiltroOperat.NTSDbField = ""
        Me.edFiltroOperat.NTSForzaVisZoom = False
        Me.edFiltroOperat.NTSOldValue = ""
        Me.edFiltroOperat.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edFiltroOperat.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edFiltroOperat.Properties.AutoHeight = False
        Me.edFiltroOperat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edFiltroOperat.Properties.MaxLength = 65536
        Me.edFiltroOperat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edFiltroOperat.Size = New System.Drawing.Size(100, 20)
        Me.edFiltroOperat.TabIndex = 7
        '
        'lbOperatore
        '
        Me.lbOperatore.AutoSize = True
        Me.lbOperatore.BackColor = System.Drawing.Color.Transparent
        Me.lbOperatore.Location = New System.Drawing.Point(3, 5)
        Me.lbOperatore.Name = "lbOperatore"
        Me.lbOperatore.NTSDbField = ""
        Me.lbOperatore.Size = New System.Drawing.Size(36, 13)
        Me.lbOperatore.TabIndex = 6
        Me.lbOperatore.Text = "Oper.:"
        Me.lbOperatore.Tooltip = ""
        Me.lbOperatore.UseMnemonic = False
        '
        'ckNoCartelle
        '
        Me.ckNoCartelle.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNoCartelle.Location = New System.Drawing.Point(139, 22)
        Me.ckNoCartelle.Name = "ckNoCartelle"
        Me.ckNoCartelle.NTSCheckValue = "S"
        Me.ckNoCartelle.NTSUnCheckValue = "N"
        Me.ckNoCartelle.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNoCartelle.Properties.Appearance.Options.UseBackColor = True
        Me.ckNoCartelle.Properties.AutoHeight = False
        Me.ckNoCartelle.Properties.Caption = "Ricerca ovunque"
        Me.ckNoCartelle.Size = New System.Drawing.Size(107, 19)
        Me.ckNoCartelle.TabIndex = 14
        '
        'pnFiltroConto
        '
        Me.pnFiltroConto.AllowDrop = True
        Me.pnFiltroConto.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltroConto.Appearance.Options.UseBackColor = True
        Me.pnFiltroConto.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltroConto.Controls.Add(Me.edFiltroConto)
        Me.pnFiltroConto.Controls.Add(Me.lbFiltroConto)
        Me.pnFiltroConto.Controls.Add(Me.cbFiltroConto)
        Me.pnFiltroConto.Controls.Add(Me.lbDittaConto)
        Me.pnFiltroConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltroConto.Location = New System.Drawing.Point(252, 18)
        Me.pnFiltroConto.Name = "pnFiltroConto"
        Me.pnFiltroConto.NTSActiveTrasparency = True
        Me.pnFiltroConto.Size = New System.Drawing.Size(262, 24)
        Me.pnFiltroConto.TabIndex = 12
        Me.pnFiltroConto.Text = "NtsPanel1"
        '
        'edFiltroConto
        '
        Me.edFiltroConto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.edFiltroConto.EditValue = "0"
        Me.edFiltroConto.Location = New System.Drawing.Point(40, 2)
        Me.edFiltroConto.Name = "edFiltroConto"
        Me.edFiltroConto.NTSDbField = ""
        Me.edFiltroConto.NTSFormat = "0"
        Me.edFiltroConto.NTSForzaVisZoom = False
        Me.edFiltroConto.NTSOldValue = ""
        Me.edFiltroConto.Properties.Appearance.Options.UseTextOptions = True
        Me.edFiltroConto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edFiltroConto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edFiltroConto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edFiltroConto.Properties.AutoHeight = False
        Me.edFiltroConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edFiltroConto.Properties.MaxLength = 65536
        Me.edFiltroConto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edFiltroConto.Size = New System.Drawing.Size(73, 20)
        Me.edFiltroConto.TabIndex = 7
        '
        'lbFiltroConto
        '
        Me.lbFiltroConto.AutoSize = True
        Me.lbFiltroConto.BackColor = System.Drawing.Color.Transparent
        Me.lbFiltroConto.Location = New System.Drawing.Point(3, 5)
        Me.lbFiltroConto.Name = "lbFiltroConto"
        Me.lbFiltroConto.NTSDbField = ""
        Me.lbFiltroConto.Size = New System.Drawing.Size(38, 13)
        Me.lbFiltroConto.TabIndex = 6
        Me.lbFiltroConto.Text = "Conto:"
        Me.lbFiltroConto.Tooltip = ""
        Me.lbFiltroConto.UseMnemonic = False
        '
        'cbFiltroConto
        '
        Me.cbFiltroConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFiltroConto.DataSource = Nothing
        Me.cbFiltroConto.DisplayMember = ""
        Me.cbFiltroConto.Location = New System.Drawing.Point(144, 2)
        Me.cbFiltroConto.Name = "cbFiltroConto"
        Me.cbFiltroConto.NTSDbField = ""
        Me.cbFiltroConto.Properties.AutoHeight = False
        Me.cbFiltroConto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFiltroConto.Properties.DropDownRows = 30
        Me.cbFiltroConto.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbFiltroConto.SelectedValue = ""
        Me.cbFiltroConto.Size = New System.Drawing.Size(115, 20)
        Me.cbFiltroConto.TabIndex = 9
        Me.cbFiltroConto.ValueMember = ""
        '
        'lbDittaConto
        '
        Me.lbDittaConto.AutoSize = True
        Me.lbDittaConto.BackColor = System.Drawing.Color.Transparent
        Me.lbDittaConto.Location = New System.Drawing.Point(113, 5)
        Me.lbDittaConto.Name = "lbDittaConto"
        Me.lbDittaConto.NTSDbField = ""
        Me.lbDittaConto.Size = New System.Drawing.Size(32, 13)
        Me.lbDittaConto.TabIndex = 8
        Me.lbDittaConto.Text = "Ditta:"
        Me.lbDittaConto.Tooltip = ""
        Me.lbDittaConto.UseMnemonic = False
        '
        'cbTipoFiltro
        '
        Me.cbTipoFiltro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTipoFiltro.DataSource = Nothing
        Me.cbTipoFiltro.DisplayMember = ""
        Me.cbTipoFiltro.Location = New System.Drawing.Point(147, 2)
        Me.cbTipoFiltro.Name = "cbTipoFiltro"
        Me.cbTipoFiltro.NTSDbField = ""
        Me.cbTipoFiltro.Properties.AutoHeight = False
        Me.cbTipoFiltro.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbTipoFiltro.Properties.DropDownRows = 30
        Me.cbTipoFiltro.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbTipoFiltro.SelectedValue = ""
        Me.cbTipoFiltro.Size = New System.Drawing.Size(104, 20)
        Me.cbTipoFiltro.TabIndex = 13
        Me.cbTipoFiltro.ValueMember = ""
        '
        'lbFiltraPer
        '
        Me.lbFiltraPer.AutoSize = True
        Me.lbFiltraPer.BackColor = System.Drawing.Color.Transparent
        Me.lbFiltraPer.Location = New System.Drawing.Point(112, 5)
        Me.lbFiltraPer.Name = "lbFiltraPer"
        Me.lbFiltraPer.NTSDbField = ""
        Me.lbFiltraPer.Size = New System.Drawing.Size(31, 13)
        Me.lbFiltraPer.TabIndex = 12
        Me.lbFiltraPer.Text = "Tipo:"
        Me.lbFiltraPer.Tooltip = ""
        Me.lbFiltraPer.UseMnemonic = False
        '
        'pnFiltroLead
        '
        Me.pnFiltroLead.AllowDrop = True
        Me.pnFiltroLead.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltroLead.Appearance.Options.UseBackColor = True
        Me.pnFiltroLead.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltroLead.Controls.Add(Me.lbFiltroLead)
        Me.pnFiltroLead.Controls.Add(Me.edFiltroLead)
        Me.pnFiltroLead.Controls.Add(Me.cbFiltroLead)
        Me.pnFiltroLead.Controls.Add(Me.lbDittaLead)
        Me.pnFiltroLead.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltroLead.Location = New System.Drawing.Point(252, 8)
        Me.pnFiltroLead.Name = "pnFiltroLead"
        Me.pnFiltroLead.NTSActiveTrasparency = True
        Me.pnFiltroLead.Size = New System.Drawing.Size(262, 24)
        Me.pnFiltroLead.TabIndex = 11
        Me.pnFiltroLead.Text = "NtsPanel1"
        '
        'lbFiltroLead
        '
        Me.lbFiltroLead.AutoSize = True
        Me.lbFiltroLead.BackColor = System.Drawing.Color.Transparent
        Me.lbFiltroLead.Location = New System.Drawing.Point(3, 5)
        Me.lbFiltroLead.Name = "lbFiltroLead"
        Me.lbFiltroLead.NTSDbField = ""
        Me.lbFiltroLead.Size = New System.Drawing.Size(34, 13)
        Me.lbFiltroLead.TabIndex = 6
        Me.lbFiltroLead.Text = "Lead:"
        Me.lbFiltroLead.Tooltip = ""
        Me.lbFiltroLead.UseMnemonic = False
        '
        'edFiltroLead
        '
        Me.edFiltroLead.Cursor = System.Windows.Forms.Cursors.Default
        Me.edFiltroLead.EditValue = "0"
        Me.edFiltroLead.Location = New System.Drawing.Point(40, 2)
        Me.edFiltroLead.Name = "edFiltroLead"
        Me.edFiltroLead.NTSDbField = ""
        Me.edFiltroLead.NTSFormat = "0"
        Me.edFiltroLead.NTSForzaVisZoom = False
        Me.edFiltroLead.NTSOldValue = ""
        Me.edFiltroLead.Properties.Appearance.Options.UseTextOptions = True
        Me.edFiltroLead.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edFiltroLead.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edFiltroLead.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edFiltroLead.Properties.AutoHeight = False
        Me.edFiltroLead.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edFiltroLead.Properties.MaxLength = 65536
        Me.edFiltroLead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edFiltroLead.Size = New System.Drawing.Size(73, 20)
        Me.edFiltroLead.TabIndex = 7
        '
        'cbFiltroLead
        '
        Me.cbFiltroLead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFiltroLead.DataSource = Nothing
        Me.cbFiltroLead.DisplayMember = ""
        Me.cbFiltroLead.Location = New System.Drawing.Point(144, 2)
        Me.cbFiltroLead.Name = "cbFiltroLead"
        Me.cbFiltroLead.NTSDbField = ""
        Me.cbFiltroLead.Properties.AutoHeight = False
        Me.cbFiltroLead.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFiltroLead.Properties.DropDownRows = 30
        Me.cbFiltroLead.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbFiltroLead.SelectedValue = ""
        Me.cbFiltroLead.Size = New System.Drawing.Size(115, 20)
        Me.cbFiltroLead.TabIndex = 9
        Me.cbFiltroLead.ValueMember = ""
        '
        'lbDittaLead
        '
        Me.lbDittaLead.AutoSize = True
        Me.lbDittaLead.BackColor = System.Drawing.Color.Transparent
        Me.lbDittaLead.Location = New System.Drawing.Point(113, 5)
        Me.lbDittaLead.Name = "lbDittaLead"
        Me.lbDittaLead.NTSDbField = ""
        Me.lbDittaLead.Size = New System.Drawing.Size(32, 13)
        Me.lbDittaLead.TabIndex = 8
        Me.lbDittaLead.Text = "Ditta:"
        Me.lbDittaLead.Tooltip = ""
        Me.lbDittaLead.UseMnemonic = False
        '
        'pnFiltroEmail
        '
        Me.pnFiltroEmail.AllowDrop = True
        Me.pnFiltroEmail.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltroEmail.Appearance.Options.UseBackColor = True
        Me.pnFiltroEmail.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltroEmail.Controls.Add(Me.lbFiltroEmail)
        Me.pnFiltroEmail.Controls.Add(Me.edFiltroEmail)
        Me.pnFiltroEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltroEmail.Location = New System.Drawing.Point(252, 0)
        Me.pnFiltroEmail.Name = "pnFiltroEmail"
        Me.pnFiltroEmail.NTSActiveTrasparency = True
        Me.pnFiltroEmail.Size = New System.Drawing.Size(262, 24)
        Me.pnFiltroEmail.TabIndex = 10
        Me.pnFiltroEmail.Text = "NtsPanel1"
        '
        'lbFiltroEmail
        '
        Me.lbFiltroEmail.AutoSize = True
        Me.lbFiltroEmail.BackColor = System.Drawing.Color.Transparent
        Me.lbFiltroEmail.Location = New System.Drawing.Point(3, 5)
        Me.lbFiltroEmail.Name = "lbFiltroEmail"
        Me.lbFiltroEmail.NTSDbField = ""
        Me.lbFiltroEmail.Size = New System.Drawing.Size(38, 13)
        Me.lbFiltroEmail.TabIndex = 2
        Me.lbFiltroEmail.Text = "E-mail:"
        Me.lbFiltroEmail.Tooltip = ""
        Me.lbFiltroEmail.UseMnemonic = False
        '
        'edFiltroEmail
        '
        Me.edFiltroEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edFiltroEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.edFiltroEmail.Location = New System.Drawing.Point(47, 2)
        Me.edFiltroEmail.Name = "edFiltroEmail"
        Me.edFiltroEmail.NTSDbField = ""
        Me.edFiltroEmail.NTSForzaVisZoom = False
        Me.edFiltroEmail.NTSOldValue = ""
        Me.edFiltroEmail.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edFiltroEmail.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edFiltroEmail.Properties.AutoHeight = False
        Me.edFiltroEmail.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edFiltroEmail.Properties.MaxLength = 65536
        Me.edFiltroEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edFiltroEmail.Size = New System.Drawing.Size(212, 20)
        Me.edFiltroEmail.TabIndex = 3
        '
        'lbEmailFiltro
        '
        Me.lbEmailFiltro.AutoSize = True
        Me.lbEmailFiltro.BackColor = System.Drawing.Color.Transparent
        Me.lbEmailFiltro.Location = New System.Drawing.Point(617, 4)
        Me.lbEmailFiltro.Name = "lbEmailFiltro"
        Me.lbEmailFiltro.NTSDbField = ""
        Me.lbEmailFiltro.Size = New System.Drawing.Size(24, 13)
        Me.lbEmailFiltro.TabIndex = 5
        Me.lbEmailFiltro.Text = "tutti"
        Me.lbEmailFiltro.Tooltip = ""
        Me.lbEmailFiltro.UseMnemonic = False
        '
        'cmdApplica
        '
        Me.cmdApplica.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdApplica.ImagePath = ""
        Me.cmdApplica.ImageText = ""
        Me.cmdApplica.Location = New System.Drawing.Point(663, 1)
        Me.cmdApplica.Name = "cmdApplica"
        Me.cmdApplica.NTSContextMenu = Nothing
        Me.cmdApplica.Size = New System.Drawing.Size(50, 22)
        Me.cmdApplica.TabIndex = 4
        Me.cmdApplica.Text = "Applica"
        '
        'cmdRimuoviFiltro
        '
        Me.cmdRimuoviFiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRimuoviFiltro.ImagePath = ""
        Me.cmdRimuoviFiltro.ImageText = ""
        Me.cmdRimuoviFiltro.Location = New System.Drawing.Point(717, 1)
        Me.cmdRimuoviFiltro.Name = "cmdRimuoviFiltro"
        Me.cmdRimuoviFiltro.NTSContextMenu = Nothing
        Me.cmdRimuoviFiltro.Size = New System.Drawing.Size(50, 22)
        Me.cmdRimuoviFiltro.TabIndex = 1
        Me.cmdRimuoviFiltro.Text = "Rimuovi"
        '
        'lbFiltro
        '
        Me.lbFiltro.AutoSize = True
        Me.lbFiltro.BackColor = System.Drawing.Color.Transparent
        Me.lbFiltro.Location = New System.Drawing.Point(515, 4)
        Me.lbFiltro.Name = "lbFiltro"
        Me.lbFiltro.NTSDbField = ""
        Me.lbFiltro.Size = New System.Drawing.Size(105, 13)
        Me.lbFiltro.TabIndex = 0
        Me.lbFiltro.Text = "Visualizza le e-mail di"
        Me.lbFiltro.Tooltip = ""
        Me.lbFiltro.UseMnemonic = False
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me.pnTutto
    End Sub

End Class
