Partial Public Class FRMXXOPZI

    Private components As System.ComponentModel.IContainer

    Public WithEvents fmInvio As SytaVan.NTSGroupBox
    Public WithEvents ckInvia As SytaVan.NTSCheckBox
    Public WithEvents ckPrior As SytaVan.NTSCheckBox
    Public WithEvents lbDimensioni As NTSLabel
    Public WithEvents lbCarattere As NTSLabel
    Public WithEvents cbFont As NTSComboBox
    Public WithEvents cbFontDim As NTSComboBox
    Public WithEvents ckNotifica As SytaVan.NTSCheckBox
    Public WithEvents fmEditor As SytaVan.NTSGroupBox
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRestore As SytaVan.NTSBarButtonItem
    Public WithEvents tlbAiuto As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Public WithEvents ckAnteprimaLetta As SytaVan.NTSCheckBox
    Public WithEvents pnAll As SytaVan.NTSPanel
    Public WithEvents ckInvioAutomaticoAvvisiEventi As NTSCheckBox
    Public WithEvents ckEditorWord As NTSCheckBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMXXOPZI))
        Me.fmInvio = New SytaVan.NTSGroupBox()
        Me.ckAnteprimaLetta = New SytaVan.NTSCheckBox()
        Me.ckInvia = New SytaVan.NTSCheckBox()
        Me.ckNotifica = New SytaVan.NTSCheckBox()
        Me.ckPrior = New SytaVan.NTSCheckBox()
        Me.cbFontDim = New SytaVan.NTSComboBox()
        Me.cbFont = New SytaVan.NTSComboBox()
        Me.lbDimensioni = New SytaVan.NTSLabel()
        Me.lbCarattere = New SytaVan.NTSLabel()
        Me.fmEditor = New SytaVan.NTSGroupBox()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRestore = New SytaVan.NTSBarButtonItem()
        Me.tlbAiuto = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.pnAll = New SytaVan.NTSPanel()
        Me.ckEditorWord = New SytaVan.NTSCheckBox()
        Me.ckInvioAutomaticoAvvisiEventi = New SytaVan.NTSCheckBox()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmInvio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmInvio.SuspendLayout()
        CType(Me.ckAnteprimaLetta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckInvia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckNotifica.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPrior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFontDim.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbFont.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmEditor.SuspendLayout()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnAll.SuspendLayout()
        CType(Me.ckEditorWord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckInvioAutomaticoAvvisiEventi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frmPopup
        '
        Me.frmPopup.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmPopup.Appearance.Options.UseBackColor = True
        Me.frmPopup.Appearance.Options.UseImage = True
        '
        'frmAuto
        '
        Me.frmAuto.Appearance.BackColor = System.Drawing.Color.Black
        Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmAuto.Appearance.Options.UseBackColor = True
        Me.frmAuto.Appearance.Options.UseImage = True
        '
        'fmInvio
        '
        Me.fmInvio.AllowDrop = True
        Me.fmInvio.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmInvio.Appearance.Options.UseBackColor = True
        Me.fmInvio.Controls.Add(Me.ckInvioAutomaticoAvvisiEventi)
        Me.fmInvio.Controls.Add(Me.ckAnteprimaLetta)
        Me.fmInvio.Controls.Add(Me.ckInvia)
        Me.fmInvio.Controls.Add(Me.ckNotifica)
        Me.fmInvio.Controls.Add(Me.ckPrior)
        Me.fmInvio.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmInvio.Location = New System.Drawing.Point(12, 8)
        Me.fmInvio.Name = "fmInvio"
        Me.fmInvio.Size = New System.Drawing.Size(352, 174)
        Me.fmInvio.TabIndex = 4
        Me.fmInvio.Text = "Opzioni"
        '
        'ckAnteprimaLetta
        '
        Me.ckAnteprimaLetta.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckAnteprimaLetta.Location = New System.Drawing.Point(6, 118)
        Me.ckAnteprimaLetta.Name = "ckAnteprimaLetta"
        Me.ckAnteprimaLetta.NTSCheckValue = "S"
        Me.ckAnteprimaLetta.NTSUnCheckValue = "N"
        Me.ckAnteprimaLetta.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckAnteprimaLetta.Properties.Appearance.Options.UseBackColor = True
        Me.ckAnteprimaLetta.Properties.AutoHeight = False
        Me.ckAnteprimaLetta.Properties.Caption = "Segna come già lette le e-mail in anteprima"
        Me.ckAnteprimaLetta.Size = New System.Drawing.Size(235, 19)
        Me.ckAnteprimaLetta.TabIndex = 3
        '
        'ckInvia
        '
        Me.ckInvia.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckInvia.Location = New System.Drawing.Point(6, 85)
        Me.ckInvia.Name = "ckInvia"
        Me.ckInvia.NTSCheckValue = "S"
        Me.ckInvia.NTSUnCheckValue = "N"
        Me.ckInvia.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckInvia.Properties.Appearance.Options.UseBackColor = True
        Me.ckInvia.Properties.AutoHeight = False
        Me.ckInvia.Properties.Caption = "Non spedire le nuove e-mail. (le salva nella posta in uscita)"
        Me.ckInvia.Size = New System.Drawing.Size(339, 19)
        Me.ckInvia.TabIndex = 2
        '
        'ckNotifica
        '
        Me.ckNotifica.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckNotifica.Location = New System.Drawing.Point(6, 49)
        Me.ckNotifica.Name = "ckNotifica"
        Me.ckNotifica.NTSCheckValue = "S"
        Me.ckNotifica.NTSUnCheckValue = "N"
        Me.ckNotifica.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckNotifica.Properties.Appearance.Options.UseBackColor = True
        Me.ckNotifica.Properties.AutoHeight = False
        Me.ckNotifica.Properties.Caption = "Default invio: richiedi notifica di lettura"
        Me.ckNotifica.Size = New System.Drawing.Size(235, 19)
        Me.ckNotifica.TabIndex = 1
        '
        'ckPrior
        '
        Me.ckPrior.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckPrior.Location = New System.Drawing.Point(6, 24)
        Me.ckPrior.Name = "ckPrior"
        Me.ckPrior.NTSCheckValue = "S"
        Me.ckPrior.NTSUnCheckValue = "N"
        Me.ckPrior.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckPrior.Properties.Appearance.Options.UseBackColor = True
        Me.ckPrior.Properties.AutoHeight = False
        Me.ckPrior.Properties.Caption = "Default invio: priorità alta"
        Me.ckPrior.Size = New System.Drawing.Size(235, 19)
        Me.ckPrior.TabIndex = 0
        '
        'cbFontDim
        '
        Me.cbFontDim.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFontDim.DataSource = Nothing
        Me.cbFontDim.DisplayMember = ""
        Me.cbFontDim.Location = New System.Drawing.Point(287, 23)
        Me.cbFontDim.Name = "cbFontDim"
        Me.cbFontDim.NTSDbField = ""
        Me.cbFontDim.Properties.AutoHeight = False
        Me.cbFontDim.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFontDim.Properties.DropDownRows = 30
        Me.cbFontDim.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbFontDim.SelectedValue = ""
        Me.cbFontDim.Size = New System.Drawing.Size(57, 20)
        Me.cbFontDim.TabIndex = 6
        Me.cbFontDim.ValueMember = ""
        '
        'cbFont
        '
        Me.cbFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFont.DataSource = Nothing
        Me.cbFont.DisplayMember = ""
        Me.cbFont.Location = New System.Drawing.Point(66, 23)
        Me.cbFont.Name = "cbFont"
        Me.cbFont.NTSDbField = ""
        Me.cbFont.Properties.AutoHeight = False
        Me.cbFont.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbFont.Properties.DropDownRows = 30
        Me.cbFont.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cbFont.SelectedValue = ""
        Me.cbFont.Size = New System.Drawing.Size(152, 20)
        Me.cbFont.TabIndex = 5
        Me.cbFont.ValueMember = ""
        '
        'lbDimensioni
        '
        Me.lbDimensioni.AutoSize = True
        Me.lbDimensioni.BackColor = System.Drawing.Color.Transparent
        Me.lbDimensioni.Location = New System.Drawing.Point(224, 26)
        Me.lbDimensioni.Name = "lbDimensioni"
        Me.lbDimensioni.NTSDbField = ""
        Me.lbDimensioni.Size = New System.Drawing.Size(57, 13)
        Me.lbDimensioni.TabIndex = 4
        Me.lbDimensioni.Text = "Dimensioni"
        Me.lbDimensioni.Tooltip = ""
        Me.lbDimensioni.UseMnemonic = False
        '
        'lbCarattere
        '
        Me.lbCarattere.AutoSize = True
        Me.lbCarattere.BackColor = System.Drawing.Color.Transparent
        Me.lbCarattere.Location = New System.Drawing.Point(6, 26)
        Me.lbCarattere.Name = "lbCarattere"
        Me.lbCarattere.NTSDbField = ""
        Me.lbCarattere.Size = New System.Drawing.Size(54, 13)
        Me.lbCarattere.TabIndex = 3
        Me.lbCarattere.Text = "Carattere"
        Me.lbCarattere.Tooltip = ""
        Me.lbCarattere.UseMnemonic = False
        '
        'fmEditor
        '
        Me.fmEditor.AllowDrop = True
        Me.fmEditor.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmEditor.Appearance.Options.UseBackColor = True
        Me.fmEditor.Controls.Add(Me.ckEditorWord)
        Me.fmEditor.Controls.Add(Me.cbFontDim)
        Me.fmEditor.Controls.Add(Me.lbCarattere)
        Me.fmEditor.Controls.Add(Me.cbFont)
        Me.fmEditor.Controls.Add(Me.lbDimensioni)
        Me.fmEditor.Cursor = System.Windows.Forms.Cursors.Default
        Me.fmEditor.Location = New System.Drawing.Point(12, 188)
        Me.fmEditor.Name = "fmEditor"
        Me.fmEditor.Size = New System.Drawing.Size(352, 79)
        Me.fmEditor.TabIndex = 9
        Me.fmEditor.Text = "Composizione e-mail HTML"
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.BarDockControl1)
        Me.NtsBarManager1.DockControls.Add(Me.BarDockControl2)
        Me.NtsBarManager1.DockControls.Add(Me.BarDockControl3)
        Me.NtsBarManager1.DockControls.Add(Me.BarDockControl4)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbSalva, Me.tlbRestore, Me.tlbAiuto, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 4
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRestore), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAiuto, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 0
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRestore
        '
        Me.tlbRestore.Caption = "Ripristina"
        Me.tlbRestore.Glyph = CType(resources.GetObject("tlbRestore.Glyph"), System.Drawing.Image)
        Me.tlbRestore.GlyphPath = ""
        Me.tlbRestore.Id = 1
        Me.tlbRestore.Name = "tlbRestore"
        Me.tlbRestore.Visible = True
        '
        'tlbAiuto
        '
        Me.tlbAiuto.Caption = "Aiuto"
        Me.tlbAiuto.Glyph = CType(resources.GetObject("tlbAiuto.Glyph"), System.Drawing.Image)
        Me.tlbAiuto.GlyphPath = ""
        Me.tlbAiuto.Id = 2
        Me.tlbAiuto.Name = "tlbAiuto"
        Me.tlbAiuto.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 3
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'pnAll
        '
        Me.pnAll.AllowDrop = True
        Me.pnAll.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnAll.Appearance.Options.UseBackColor = True
        Me.pnAll.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnAll.Controls.Add(Me.fmInvio)
        Me.pnAll.Controls.Add(Me.fmEditor)
        Me.pnAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnAll.Location = New System.Drawing.Point(0, 30)
        Me.pnAll.Name = "pnAll"
        Me.pnAll.NTSActiveTrasparency = True
        Me.pnAll.Size = New System.Drawing.Size(376, 277)
        Me.pnAll.TabIndex = 10
        Me.pnAll.Text = "NtsPanel1"
        '
        'ckEditorWord
        '
        Me.ckEditorWord.Location = New System.Drawing.Point(5, 47)
        Me.ckEditorWord.Name = "ckEditorWord"
        Me.ckEditorWord.NTSCheckValue = "S"
        Me.ckEditorWord.NTSUnCheckValue = "N"
        Me.ckEditorWord.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckEditorWord.Properties.Appearance.Options.UseBackColor = True
        Me.ckEditorWord.Properties.AutoHeight = False
        Me.ckEditorWord.Properties.Caption = "Utilizza editor Word"
        Me.ckEditorWord.Size = New System.Drawing.Size(339, 25)
        Me.ckEditorWord.TabIndex = 7
        '
        'ckInvioAutomaticoAvvisiEventi
        '
        Me.ckInvioAutomaticoAvvisiEventi.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckInvioAutomaticoAvvisiEventi.Location = New System.Drawing.Point(6, 150)
        Me.ckInvioAutomaticoAvvisiEventi.Name = "ckInvioAutomaticoAvvisiEventi"
        Me.ckInvioAutomaticoAvvisiEventi.NTSCheckValue = "S"
        Me.ckInvioAutomaticoAvvisiEventi.NTSUnCheckValue = "N"
        Me.ckInvioAutomaticoAvvisiEventi.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.ckInvioAutomaticoAvvisiEventi.Properties.Appearance.Options.UseBackColor = True
        Me.ckInvioAutomaticoAvvisiEventi.Properties.AutoHeight = False
        Me.ckInvioAutomaticoAvvisiEventi.Properties.Caption = "&Invio automatico avvisi eventi (da gestione attività)"
        Me.ckInvioAutomaticoAvvisiEventi.Size = New System.Drawing.Size(269, 19)
        Me.ckInvioAutomaticoAvvisiEventi.TabIndex = 4
        '
        'FRMXXOPZI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(376, 307)
        Me.Controls.Add(Me.pnAll)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMXXOPZI"
        Me.Text = "OPZIONI"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmInvio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmInvio.ResumeLayout(False)
        Me.fmInvio.PerformLayout()
        CType(Me.ckAnteprimaLetta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckInvia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckNotifica.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckPrior.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFontDim.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFont.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fmEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmEditor.ResumeLayout(False)
        Me.fmEditor.PerformLayout()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAll.ResumeLayout(False)
        CType(Me.ckEditorWord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckInvioAutomaticoAvvisiEventi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
