Partial Class NTSXXCMAI
    Inherits SytaVan.NTSUserControl

    Private Sub InitializeComponentPannelli()
        '
        'xxi_all
        '
        Me.xxi_all.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xxi_all.Caption = "Allegati"
        Me.xxi_all.Enabled = False
        Me.xxi_all.FieldName = "xxi_all"
        Me.xxi_all.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xxi_all.Name = "xxi_all"
        Me.xxi_all.NTSRepositoryComboBox = Nothing
        Me.xxi_all.NTSRepositoryItemCheck = Nothing
        Me.xxi_all.NTSRepositoryItemMemo = Nothing
        Me.xxi_all.NTSRepositoryItemText = Nothing
        Me.xxi_all.OptionsColumn.AllowEdit = False
        Me.xxi_all.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xxi_all.OptionsColumn.ReadOnly = True
        Me.xxi_all.OptionsFilter.AllowFilter = False
        Me.xxi_all.Visible = True
        Me.xxi_all.VisibleIndex = 10
        Me.xxi_all.Width = 70
        '
        'pnRicerca
        '
        Me.pnRicerca.AllowDrop = True
        Me.pnRicerca.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnRicerca.Appearance.Options.UseBackColor = True
        Me.pnRicerca.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.pnRicerca.Controls.Add(Me.ckNomeAllegato)
        Me.pnRicerca.Controls.Add(Me.cmdAnnulla)
        Me.pnRicerca.Controls.Add(Me.cmdCerca)
        Me.pnRicerca.Controls.Add(Me.ckMessaggio)
        Me.pnRicerca.Controls.Add(Me.ckOggetto)
        Me.pnRicerca.Controls.Add(Me.edRicerca)
        Me.pnRicerca.Controls.Add(Me.lbRicerca)
        Me.pnRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnRicerca.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnRicerca.Location = New System.Drawing.Point(0, 0)
        Me.pnRicerca.Name = "pnRicerca"
        Me.pnRicerca.NTSActiveTrasparency = True
        Me.pnRicerca.Size = New System.Drawing.Size(680, 26)
        Me.pnRicerca.TabIndex = 3
        Me.pnRicerca.Text = "NtsPanel1"
        '
        'ckNomeAllegato
        '
        Me.ckNomeAllegato.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckNomeAllegato.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNomeAllegato.Location = New System.Drawing.Point(458, 5)
        Me.ckNomeAllegato.Name = "ckNomeAllegato"
        Me.ckNomeAllegato.NTSCheckValue = "S"
        Me.ckNomeAllegato.NTSUnCheckValue = "N"
        Me.ckNomeAllegato.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNomeAllegato.Properties.Appearance.Options.UseBackColor = True
        Me.ckNomeAllegato.Properties.AutoHeight = False
        Me.ckNomeAllegato.Properties.Caption = "Nome allegato"
        Me.ckNomeAllegato.Size = New System.Drawing.Size(105, 19)
        Me.ckNomeAllegato.TabIndex = 6
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.ImagePath = ""
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(627, 2)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.NTSContextMenu = Nothing
        Me.cmdAnnulla.Size = New System.Drawing.Size(50, 22)
        Me.cmdAnnulla.TabIndex = 5
        Me.cmdAnnulla.Text = "Annulla"
        '
        'cmdCerca
        '
        Me.cmdCerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerca.ImagePath = ""
        Me.cmdCerca.ImageText = ""
        Me.cmdCerca.Location = New System.Drawing.Point(573, 2)
        Me.cmdCerca.Name = "cmdCerca"
        Me.cmdCerca.NTSContextMenu = Nothing
        Me.cmdCerca.Size = New System.Drawing.Size(50, 22)
        Me.cmdCerca.TabIndex = 4
        Me.cmdCerca.Text = "Cerca"
        '
        'ckMessaggio
        '
        Me.ckMessaggio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckMessaggio.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckMessaggio.EditValue = True
        Me.ckMessaggio.Location = New System.Drawing.Point(376, 5)
        Me.ckMessaggio.Name = "ckMessaggio"
        Me.ckMessaggio.NTSCheckValue = "S"
        Me.ckMessaggio.NTSUnCheckValue = "N"
        Me.ckMessaggio.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckMessaggio.Properties.Appearance.Options.UseBackColor = True
        Me.ckMessaggio.Properties.AutoHeight = False
        Me.ckMessaggio.Properties.Caption = "Messaggio"
        Me.ckMessaggio.Size = New System.Drawing.Size(75, 19)
        Me.ckMessaggio.TabIndex = 3
        '
        'ckOggetto
        '
        Me.ckOggetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckOggetto.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckOggetto.EditValue = True
        Me.ckOggetto.Location = New System.Drawing.Point(309, 5)
        Me.ckOggetto.Name = "ckOggetto"
        Me.ckOggetto.NTSCheckValue = "S"
        Me.ckOggetto.NTSUnCheckValue = "N"
        Me.ckOggetto.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckOggetto.Properties.Appearance.Options.UseBackColor = True
        Me.ckOggetto.Properties.AutoHeight = False
        Me.ckOggetto.Properties.Caption = "Oggetto"
        Me.ckOggetto.Size = New System.Drawing.Size(64, 19)
        Me.ckOggetto.TabIndex = 2
        '
        'edRicerca
        '
        Me.edRicerca.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.edRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.edRicerca.Location = New System.Drawing.Point(75, 3)
        Me.edRicerca.Name = "edRicerca"
        Me.edRicerca.NTSDbField = ""
        Me.edRicerca.NTSForzaVisZoom = False
        Me.edRicerca.NTSOldValue = ""
        Me.edRicerca.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edRicerca.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edRicerca.Properties.AutoHeight = False
        Me.edRicerca.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edRicerca.Properties.MaxLength = 65536
        Me.edRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edRicerca.Size = New System.Drawing.Size(226, 20)
        Me.edRicerca.TabIndex = 1
        '
        'lbRicerca
        '
        Me.lbRicerca.AutoSize = True
        Me.lbRicerca.BackColor = System.Drawing.Color.Transparent
        Me.lbRicerca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbRicerca.Location = New System.Drawing.Point(1, 6)
        Me.lbRicerca.Name = "lbRicerca"
        Me.lbRicerca.NTSDbField = ""
        Me.lbRicerca.Size = New System.Drawing.Size(76, 13)
        Me.lbRicerca.TabIndex = 0
        Me.lbRicerca.Text = "Cerca in griglia"
        Me.lbRicerca.Tooltip = ""
        Me.lbRicerca.UseMnemonic = False
        '
        'slMiddle
        '
        Me.slMiddle.BackColor = System.Drawing.Color.White
        Me.slMiddle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.slMiddle.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.slMiddle.Location = New System.Drawing.Point(0, 31)
        Me.slMiddle.Name = "slMiddle"
        Me.slMiddle.Size = New System.Drawing.Size(680, 3)
        Me.slMiddle.TabIndex = 3
        Me.slMiddle.TabStop = False
        '
        'pnEmail
        '
        Me.pnEmail.AllowDrop = True
        Me.pnEmail.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnEmail.Appearance.Options.UseBackColor = True
        Me.pnEmail.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnEmail.Controls.Add(Me.ceXxvmai)
        Me.pnEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnEmail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnEmail.Location = New System.Drawing.Point(0, 34)
        Me.pnEmail.Name = "pnEmail"
        Me.pnEmail.NTSActiveTrasparency = True
        Me.pnEmail.Size = New System.Drawing.Size(680, 319)
        Me.pnEmail.TabIndex = 5
        Me.pnEmail.Text = "NtsPanel1"
        Me.pnEmail.Visible = False
        '
        'ceXxvmai
        '
        Me.ceXxvmai.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ceXxvmai.Location = New System.Drawing.Point(3, 0)
        Me.ceXxvmai.MinimumSize = New System.Drawing.Size(675, 319)
        Me.ceXxvmai.Name = "ceXxvmai"
        Me.ceXxvmai.NTSMenuContextContatti = Nothing
        Me.ceXxvmai.NTSMenuContextFile = Nothing
        Me.ceXxvmai.NTSMenuContextRiferimenti = Nothing
        Dim SaveFileDialog1 As New SytaVan.NTSSaveFileDialog
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.CheckPathExists = True
        SaveFileDialog1.DefaultExt = ""
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Filter = ""
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.InitialDirectory = ""
        SaveFileDialog1.OverwritePrompt = True
        SaveFileDialog1.ShowHelp = False
        SaveFileDialog1.Tag = Nothing
        SaveFileDialog1.Title = ""
        SaveFileDialog1.ValidateNames = True
        Me.ceXxvmai.sfdAllegato = SaveFileDialog1
        Me.ceXxvmai.Size = New System.Drawing.Size(675, 319)
        Me.ceXxvmai.strNomeCampo = ""
        Me.ceXxvmai.TabIndex = 0
        Me.ceXxvmai.Visible = False
        '
        'pnTreeview
        '
        Me.pnTreeview.AllowDrop = True
        Me.pnTreeview.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTreeview.Appearance.Options.UseBackColor = True
        Me.pnTreeview.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTreeview.Controls.Add(Me.tvCartelle)
        Me.pnTreeview.Controls.Add(Me.grAttivit)
        Me.pnTreeview.Controls.Add(Me.pnMenu)
        Me.pnTreeview.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTreeview.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnTreeview.Location = New System.Drawing.Point(0, 104)
        Me.pnTreeview.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnTreeview.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnTreeview.Name = "pnTreeview"
        Me.pnTreeview.NTSActiveTrasparency = True
        Me.pnTreeview.Size = New System.Drawing.Size(90, 353)
        Me.pnTreeview.TabIndex = 3
        Me.pnTreeview.Text = "NtsPanel1"
        '
        'tvCartelle
        '
        Me.tvCartelle.AllowDrop = True
        Me.tvCartelle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvCartelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvCartelle.ItemHeight = 18
        Me.tvCartelle.Location = New System.Drawing.Point(0, 0)
        Me.tvCartelle.Name = "tvCartelle"
        Me.tvCartelle.Size = New System.Drawing.Size(90, 178)
        Me.tvCartelle.TabIndex = 0
        '
        'grAttivit
        '
        Me.grAttivit.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grAttivit.EmbeddedNavigator.Name = ""
        Me.grAttivit.Location = New System.Drawing.Point(0, 178)
        Me.grAttivit.MainView = Me.grvAttivit
        Me.grAttivit.Name = "grAttivit"
        Me.grAttivit.Size = New System.Drawing.Size(90, 142)
        Me.grAttivit.TabIndex = 2
        Me.grAttivit.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAttivit})
        '
        'grvAttivit
        '
        Me.grvAttivit.ActiveFilterEnabled = False
        Me.grvAttivit.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.attivit, Me.colore})
        Me.grvAttivit.Enabled = False
        Me.grvAttivit.GridControl = Me.grAttivit
        Me.grvAttivit.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvAttivit.MinRowHeight = 14
        Me.grvAttivit.Name = "grvAttivit"
        Me.grvAttivit.NTSAllowDelete = True
        Me.grvAttivit.NTSAllowInsert = True
        Me.grvAttivit.NTSAllowUpdate = True
        Me.grvAttivit.NTSMenuContext = Nothing
        Me.grvAttivit.OptionsBehavior.Editable = False
        Me.grvAttivit.OptionsCustomization.AllowRowSizing = True
        Me.grvAttivit.OptionsFilter.AllowFilterEditor = False
        Me.grvAttivit.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvAttivit.OptionsNavigation.UseTabKey = False
        Me.grvAttivit.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvAttivit.OptionsView.ColumnAutoWidth = False
        Me.grvAttivit.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvAttivit.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvAttivit.OptionsView.ShowGroupPanel = False
        Me.grvAttivit.RowHeight = 14
        '
        'attivit
        '
        Me.attivit.AppearanceCell.Options.UseBackColor = True
        Me.attivit.AppearanceCell.Options.UseTextOptions = True
        Me.attivit.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.attivit.Caption = "Prossime attività"
        Me.attivit.Enabled = False
        Me.attivit.FieldName = "attivit"
        Me.attivit.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.attivit.Name = "attivit"
        Me.attivit.NTSRepositoryComboBox = Nothing
        Me.attivit.NTSRepositoryItemCheck = Nothing
        Me.attivit.NTSRepositoryItemMemo = Nothing
        Me.attivit.NTSRepositoryItemText = Nothing
        Me.attivit.OptionsColumn.AllowEdit = False
        Me.attivit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.attivit.OptionsColumn.ReadOnly = True
        Me.attivit.OptionsFilter.AllowFilter = False
        Me.attivit.Visible = True
        Me.attivit.VisibleIndex = 0
        Me.attivit.Width = 200
        '
        'colore
        '
        Me.colore.AppearanceCell.Options.UseBackColor = True
        Me.colore.AppearanceCell.Options.UseTextOptions = True
        Me.colore.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.colore.Caption = "Colore"
        Me.colore.Enabled = False
        Me.colore.FieldName = "colore"
        Me.colore.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colore.Name = "colore"
        Me.colore.NTSRepositoryComboBox = Nothing
        Me.colore.NTSRepositoryItemCheck = Nothing
        Me.colore.NTSRepositoryItemMemo = Nothing
        Me.colore.NTSRepositoryItemText = Nothing
        Me.colore.OptionsColumn.AllowEdit = False
        Me.colore.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colore.OptionsColumn.ReadOnly = True
        Me.colore.OptionsFilter.AllowFilter = False
        Me.colore.Width = 0
        '
        'pnMenu
        '
        Me.pnMenu.AllowDrop = True
        Me.pnMenu.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnMenu.Appearance.Options.UseBackColor = True
        Me.pnMenu.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.pnMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnMenu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnMenu.Location = New System.Drawing.Point(0, 320)
        Me.pnMenu.Name = "pnMenu"
        Me.pnMenu.NTSActiveTrasparency = True
        Me.pnMenu.Size = New System.Drawing.Size(90, 33)
        Me.pnMenu.TabIndex = 1
        Me.pnMenu.Text = "NtsPanel1"
        '
        'pnFiltroDoc
        '
        Me.pnFiltroDoc.AllowDrop = True
        Me.pnFiltroDoc.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnFiltroDoc.Appearance.Options.UseBackColor = True
        Me.pnFiltroDoc.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnFiltroDoc.Controls.Add(Me.pnCampagna)
        Me.pnFiltroDoc.Controls.Add(Me.pnOpportun)
        Me.pnFiltroDoc.Controls.Add(Me.pnAttivit)
        Me.pnFiltroDoc.Controls.Add(Me.pnChiam)
        Me.pnFiltroDoc.Controls.Add(Me.pnContr)
        Me.pnFiltroDoc.Controls.Add(Me.pnDoc)
        Me.pnFiltroDoc.Controls.Add(Me.cmdApplicaDoc)
        Me.pnFiltroDoc.Controls.Add(Me.cmdRimuoviDoc)
        Me.pnFiltroDoc.Controls.Add(Me.ckNoCartDoc)
        Me.pnFiltroDoc.Controls.Add(Me.lbVisSolo)
        Me.pnFiltroDoc.Controls.Add(Me.cbTipork)
        Me.pnFiltroDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnFiltroDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnFiltroDoc.Location = New System.Drawing.Point(0, 44)
        Me.pnFiltroDoc.Name = "pnFiltroDoc"
        Me.pnFiltroDoc.NTSActiveTrasparency = True
        Me.pnFiltroDoc.Size = New System.Drawing.Size(770, 60)
        Me.pnFiltroDoc.TabIndex = 7
        Me.pnFiltroDoc.Text = "NtsPanel1"
        Me.pnFiltroDoc.Visible = False
        '
        'pnCampagna
        '
        Me.pnCampagna.AllowDrop = True
        Me.pnCampagna.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCampagna.Appearance.Options.UseBackColor = True
        Me.pnCampagna.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCampagna.Controls.Add(Me.lbCampagna)
        Me.pnCampagna.Controls.Add(Me.edCampagna)
        Me.pnCampagna.Controls.Add(Me.lbDesCampagna)
        Me.pnCampagna.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCampagna.Location = New System.Drawing.Point(252, 55)
        Me.pnCampagna.Name = "pnCampagna"
        Me.pnCampagna.NTSActiveTrasparency = True
        Me.pnCampagna.Size = New System.Drawing.Size(407, 24)
        Me.pnCampagna.TabIndex = 76
        '
        'lbCampagna
        '
        Me.lbCampagna.AutoSize = True
        Me.lbCampagna.BackColor = System.Drawing.Color.Transparent
        Me.lbCampagna.Location = New System.Drawing.Point(1, 5)
        Me.lbCampagna.Name = "lbCampagna"
        Me.lbCampagna.NTSDbField = ""
        Me.lbCampagna.Size = New System.Drawing.Size(58, 13)
        Me.lbCampagna.TabIndex = 70
        Me.lbCampagna.Text = "Campagna"
        Me.lbCampagna.Tooltip = ""
        Me.lbCampagna.UseMnemonic = False
        '
        'edCampagna
        '
        Me.edCampagna.Cursor = System.Windows.Forms.Cursors.Default
        Me.edCampagna.EditValue = "0"
        Me.edCampagna.Location = New System.Drawing.Point(61, 2)
        Me.edCampagna.Name = "edCampagna"
        Me.edCampagna.NTSDbField = ""
        Me.edCampagna.NTSFormat = "0"
        Me.edCampagna.NTSForzaVisZoom = False
        Me.edCampagna.NTSOldValue = ""
        Me.edCampagna.Properties.Appearance.Options.UseTextOptions = True
        Me.edCampagna.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edCampagna.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edCampagna.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edCampagna.Properties.AutoHeight = False
        Me.edCampagna.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edCampagna.Properties.MaxLength = 65536
        Me.edCampagna.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edCampagna.Size = New System.Drawing.Size(70, 20)
        Me.edCampagna.TabIndex = 60
        '
        'lbDesCampagna
        '
        Me.lbDesCampagna.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDesCampagna.BackColor = System.Drawing.Color.Transparent
        Me.lbDesCampagna.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbDesCampagna.Location = New System.Drawing.Point(136, 2)
        Me.lbDesCampagna.Name = "lbDesCampagna"
        Me.lbDesCampagna.NTSDbField = ""
        Me.lbDesCampagna.Size = New System.Drawing.Size(268, 20)
        Me.lbDesCampagna.TabIndex = 61
        Me.lbDesCampagna.Tooltip = ""
        Me.lbDesCampagna.UseMnemonic = False
        '
        'pnOpportun
        '
        Me.pnOpportun.AllowDrop = True
        Me.pnOpportun.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnOpportun.Appearance.Options.UseBackColor = True
        Me.pnOpportun.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnOpportun.Controls.Add(Me.lbOppo)
        Me.pnOpportun.Controls.Add(Me.edEm_codoppo)
        Me.pnOpportun.Controls.Add(Me.lbXx_codoppo)
        Me.pnOpportun.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnOpportun.Location = New System.Drawing.Point(252, 48)
        Me.pnOpportun.Name = "pnOpportun"
        Me.pnOpportun.NTSActiveTrasparency = True
        Me.pnOpportun.Size = New System.Drawing.Size(407, 24)
        Me.pnOpportun.TabIndex = 75
        '
        'lbOppo
        '
        Me.lbOppo.AutoSize = True
        Me.lbOppo.BackColor = System.Drawing.Color.Transparent
        Me.lbOppo.Location = New System.Drawing.Point(1, 5)
        Me.lbOppo.Name = "lbOppo"
        Me.lbOppo.NTSDbField = ""
        Me.lbOppo.Size = New System.Drawing.Size(54, 13)
        Me.lbOppo.TabIndex = 70
        Me.lbOppo.Text = "Opportun."
        Me.lbOppo.Tooltip = ""
        Me.lbOppo.UseMnemonic = False
        '
        'edEm_codoppo
        '
        Me.edEm_codoppo.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_codoppo.EditValue = "0"
        Me.edEm_codoppo.Location = New System.Drawing.Point(61, 2)
        Me.edEm_codoppo.Name = "edEm_codoppo"
        Me.edEm_codoppo.NTSDbField = ""
        Me.edEm_codoppo.NTSFormat = "0"
        Me.edEm_codoppo.NTSForzaVisZoom = False
        Me.edEm_codoppo.NTSOldValue = ""
        Me.edEm_codoppo.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_codoppo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_codoppo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_codoppo.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_codoppo.Properties.AutoHeight = False
        Me.edEm_codoppo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edEm_codoppo.Properties.MaxLength = 65536
        Me.edEm_codoppo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_codoppo.Size = New System.Drawing.Size(70, 20)
        Me.edEm_codoppo.TabIndex = 60
        '
        'lbXx_codoppo
        '
        Me.lbXx_codoppo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbXx_codoppo.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codoppo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_codoppo.Location = New System.Drawing.Point(136, 2)
        Me.lbXx_codoppo.Name = "lbXx_codoppo"
        Me.lbXx_codoppo.NTSDbField = ""
        Me.lbXx_codoppo.Size = New System.Drawing.Size(268, 20)
        Me.lbXx_codoppo.TabIndex = 61
        Me.lbXx_codoppo.Tooltip = ""
        Me.lbXx_codoppo.UseMnemonic = False
        '
        'pnAttivit
        '
        Me.pnAttivit.AllowDrop = True
        Me.pnAttivit.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnAttivit.Appearance.Options.UseBackColor = True
        Me.pnAttivit.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnAttivit.Controls.Add(Me.edEm_codcrac)
        Me.pnAttivit.Controls.Add(Me.lbXx_attivita)
        Me.pnAttivit.Controls.Add(Me.lbAttivita)
        Me.pnAttivit.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnAttivit.Location = New System.Drawing.Point(252, 36)
        Me.pnAttivit.Name = "pnAttivit"
        Me.pnAttivit.NTSActiveTrasparency = True
        Me.pnAttivit.Size = New System.Drawing.Size(407, 24)
        Me.pnAttivit.TabIndex = 75
        '
        'edEm_codcrac
        '
        Me.edEm_codcrac.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_codcrac.EditValue = "0"
        Me.edEm_codcrac.Location = New System.Drawing.Point(61, 2)
        Me.edEm_codcrac.Name = "edEm_codcrac"
        Me.edEm_codcrac.NTSDbField = ""
        Me.edEm_codcrac.NTSFormat = "0"
        Me.edEm_codcrac.NTSForzaVisZoom = False
        Me.edEm_codcrac.NTSOldValue = ""
        Me.edEm_codcrac.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_codcrac.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_codcrac.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_codcrac.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_codcrac.Properties.AutoHeight = False
        Me.edEm_codcrac.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edEm_codcrac.Properties.MaxLength = 65536
        Me.edEm_codcrac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_codcrac.Size = New System.Drawing.Size(70, 20)
        Me.edEm_codcrac.TabIndex = 58
        '
        'lbXx_attivita
        '
        Me.lbXx_attivita.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbXx_attivita.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_attivita.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_attivita.Location = New System.Drawing.Point(136, 2)
        Me.lbXx_attivita.Name = "lbXx_attivita"
        Me.lbXx_attivita.NTSDbField = ""
        Me.lbXx_attivita.Size = New System.Drawing.Size(268, 20)
        Me.lbXx_attivita.TabIndex = 59
        Me.lbXx_attivita.Tooltip = ""
        Me.lbXx_attivita.UseMnemonic = False
        '
        'lbAttivita
        '
        Me.lbAttivita.AutoSize = True
        Me.lbAttivita.BackColor = System.Drawing.Color.Transparent
        Me.lbAttivita.Location = New System.Drawing.Point(3, 5)
        Me.lbAttivita.Name = "lbAttivita"
        Me.lbAttivita.NTSDbField = ""
        Me.lbAttivita.Size = New System.Drawing.Size(39, 13)
        Me.lbAttivita.TabIndex = 69
        Me.lbAttivita.Text = "Attività"
        Me.lbAttivita.Tooltip = ""
        Me.lbAttivita.UseMnemonic = False
        '
        'pnChiam
        '
        Me.pnChiam.AllowDrop = True
        Me.pnChiam.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnChiam.Appearance.Options.UseBackColor = True
        Me.pnChiam.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnChiam.Controls.Add(Me.lbXx_deschia)
        Me.pnChiam.Controls.Add(Me.edEm_codchia)
        Me.pnChiam.Controls.Add(Me.lbXx_codchia)
        Me.pnChiam.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnChiam.Location = New System.Drawing.Point(252, 23)
        Me.pnChiam.Name = "pnChiam"
        Me.pnChiam.NTSActiveTrasparency = True
        Me.pnChiam.Size = New System.Drawing.Size(407, 24)
        Me.pnChiam.TabIndex = 74
        '
        'lbXx_deschia
        '
        Me.lbXx_deschia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbXx_deschia.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_deschia.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_deschia.Location = New System.Drawing.Point(136, 2)
        Me.lbXx_deschia.Name = "lbXx_deschia"
        Me.lbXx_deschia.NTSDbField = ""
        Me.lbXx_deschia.Size = New System.Drawing.Size(268, 20)
        Me.lbXx_deschia.TabIndex = 71
        Me.lbXx_deschia.Tooltip = ""
        Me.lbXx_deschia.UseMnemonic = False
        '
        'edEm_codchia
        '
        Me.edEm_codchia.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_codchia.EditValue = "0"
        Me.edEm_codchia.Location = New System.Drawing.Point(61, 2)
        Me.edEm_codchia.Name = "edEm_codchia"
        Me.edEm_codchia.NTSDbField = ""
        Me.edEm_codchia.NTSFormat = "0"
        Me.edEm_codchia.NTSForzaVisZoom = False
        Me.edEm_codchia.NTSOldValue = ""
        Me.edEm_codchia.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_codchia.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_codchia.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_codchia.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_codchia.Properties.AutoHeight = False
        Me.edEm_codchia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edEm_codchia.Properties.MaxLength = 65536
        Me.edEm_codchia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_codchia.Size = New System.Drawing.Size(70, 20)
        Me.edEm_codchia.TabIndex = 64
        '
        'lbXx_codchia
        '
        Me.lbXx_codchia.AutoSize = True
        Me.lbXx_codchia.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codchia.Location = New System.Drawing.Point(3, 5)
        Me.lbXx_codchia.Name = "lbXx_codchia"
        Me.lbXx_codchia.NTSDbField = ""
        Me.lbXx_codchia.Size = New System.Drawing.Size(51, 13)
        Me.lbXx_codchia.TabIndex = 65
        Me.lbXx_codchia.Text = "Chiamata"
        Me.lbXx_codchia.Tooltip = ""
        Me.lbXx_codchia.UseMnemonic = False
        '
        'pnContr
        '
        Me.pnContr.AllowDrop = True
        Me.pnContr.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnContr.Appearance.Options.UseBackColor = True
        Me.pnContr.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnContr.Controls.Add(Me.edEm_numcontr)
        Me.pnContr.Controls.Add(Me.lbXx_numcontr)
        Me.pnContr.Controls.Add(Me.lbXx_descont)
        Me.pnContr.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnContr.Location = New System.Drawing.Point(252, 11)
        Me.pnContr.Name = "pnContr"
        Me.pnContr.NTSActiveTrasparency = True
        Me.pnContr.Size = New System.Drawing.Size(407, 24)
        Me.pnContr.TabIndex = 73
        Me.pnContr.Text = "NtsPanel1"
        '
        'edEm_numcontr
        '
        Me.edEm_numcontr.Cursor = System.Windows.Forms.Cursors.Default
        Me.edEm_numcontr.EditValue = "0"
        Me.edEm_numcontr.Location = New System.Drawing.Point(61, 2)
        Me.edEm_numcontr.Name = "edEm_numcontr"
        Me.edEm_numcontr.NTSDbField = ""
        Me.edEm_numcontr.NTSFormat = "0"
        Me.edEm_numcontr.NTSForzaVisZoom = False
        Me.edEm_numcontr.NTSOldValue = ""
        Me.edEm_numcontr.Properties.Appearance.Options.UseTextOptions = True
        Me.edEm_numcontr.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edEm_numcontr.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edEm_numcontr.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edEm_numcontr.Properties.AutoHeight = False
        Me.edEm_numcontr.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edEm_numcontr.Properties.MaxLength = 65536
        Me.edEm_numcontr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edEm_numcontr.Size = New System.Drawing.Size(70, 20)
        Me.edEm_numcontr.TabIndex = 66
        '
        'lbXx_numcontr
        '
        Me.lbXx_numcontr.AutoSize = True
        Me.lbXx_numcontr.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_numcontr.Location = New System.Drawing.Point(3, 5)
        Me.lbXx_numcontr.Name = "lbXx_numcontr"
        Me.lbXx_numcontr.NTSDbField = ""
        Me.lbXx_numcontr.Size = New System.Drawing.Size(50, 13)
        Me.lbXx_numcontr.TabIndex = 67
        Me.lbXx_numcontr.Text = "Contratto"
        Me.lbXx_numcontr.Tooltip = ""
        Me.lbXx_numcontr.UseMnemonic = False
        '
        'lbXx_descont
        '
        Me.lbXx_descont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbXx_descont.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_descont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_descont.Location = New System.Drawing.Point(136, 2)
        Me.lbXx_descont.Name = "lbXx_descont"
        Me.lbXx_descont.NTSDbField = ""
        Me.lbXx_descont.Size = New System.Drawing.Size(268, 20)
        Me.lbXx_descont.TabIndex = 68
        Me.lbXx_descont.Tooltip = ""
        Me.lbXx_descont.UseMnemonic = False
        '
        'pnDoc
        '
        Me.pnDoc.AllowDrop = True
        Me.pnDoc.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDoc.Appearance.Options.UseBackColor = True
        Me.pnDoc.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDoc.Controls.Add(Me.edConto)
        Me.pnDoc.Controls.Add(Me.edEm_numrata)
        Me.pnDoc.Controls.Add(Me.lbConto)
        Me.pnDoc.Controls.Add(Me.lbXx_anno)
        Me.pnDoc.Controls.Add(Me.lbXx_serie)
        Me.pnDoc.Controls.Add(Me.edEm_serie)
        Me.pnDoc.Controls.Add(Me.edEm_numord)
        Me.pnDoc.Controls.Add(Me.lbXx_numord)
        Me.pnDoc.Controls.Add(Me.edEm_anno)
        Me.pnDoc.Controls.Add(Me.lbXx_numrata)
        Me.pnDoc.Controls.Add(Me.edEm_vers)
        Me.pnDoc.Controls.Add(Me.lbXx_vers)
        Me.pnDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDoc.Location = New System.Drawing.Point(252, 0)
        Me.pnDoc.Name = "pnDoc"
        Me.pnDoc.NTSActiveTrasparency = True
        Me.pnDoc.Size = New System.Drawing.Size(407, 24)
        Me.pnDoc.TabIndex = 72
        Me.pnDoc.Text = "NtsPanel1"
        '
        'edConto
        '
        Me.edConto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edConto.EditValue = "0"
    End Sub

End Class
