Partial Class FRMXXREGO
    Inherits FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMXXREGO))
        Me.grRegole = New SytaVan.NTSGrid()
        Me.grvRegole = New SytaVan.NTSGridView()
        Me.re_email = New SytaVan.NTSGridColumn()
        Me.re_cond = New SytaVan.NTSGridColumn()
        Me.re_valcond = New SytaVan.NTSGridColumn()
        Me.re_azione = New SytaVan.NTSGridColumn()
        Me.re_valazione = New SytaVan.NTSGridColumn()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbZoom = New SytaVan.NTSBarButtonItem()
        Me.tlbApplica = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.lbRegole = New SytaVan.NTSLabel()
        Me.lbDesc = New SytaVan.NTSLabel()
        Me.pnAll = New SytaVan.NTSPanel()
        CType(Me.grRegole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvRegole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnAll.SuspendLayout()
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
        'grRegole
        '
        Me.grRegole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.grRegole.EmbeddedNavigator.Name = ""
        Me.grRegole.Location = New System.Drawing.Point(0, 23)
        Me.grRegole.MainView = Me.grvRegole
        Me.grRegole.Name = "grRegole"
        Me.grRegole.Size = New System.Drawing.Size(615, 356)
        Me.grRegole.TabIndex = 0
        Me.grRegole.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvRegole})
        '
        'grvRegole
        '
        Me.grvRegole.ActiveFilterEnabled = False
        Me.grvRegole.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.re_email, Me.re_cond, Me.re_valcond, Me.re_azione, Me.re_valazione})
        Me.grvRegole.Enabled = True
        Me.grvRegole.GridControl = Me.grRegole
        Me.grvRegole.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvRegole.Name = "grvRegole"
        Me.grvRegole.NTSAllowDelete = True
        Me.grvRegole.NTSAllowInsert = True
        Me.grvRegole.NTSAllowUpdate = True
        Me.grvRegole.NTSMenuContext = Nothing
        Me.grvRegole.OptionsCustomization.AllowRowSizing = True
        Me.grvRegole.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvRegole.OptionsNavigation.UseTabKey = False
        Me.grvRegole.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvRegole.OptionsView.ColumnAutoWidth = False
        Me.grvRegole.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvRegole.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvRegole.OptionsView.ShowGroupPanel = False
        Me.grvRegole.RowHeight = 14
        '
        're_email
        '
        Me.re_email.AppearanceCell.Options.UseBackColor = True
        Me.re_email.AppearanceCell.Options.UseTextOptions = True
        Me.re_email.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.re_email.Caption = "E-mail"
        Me.re_email.Enabled = True
        Me.re_email.FieldName = "re_email"
        Me.re_email.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.re_email.Name = "re_email"
        Me.re_email.NTSRepositoryComboBox = Nothing
        Me.re_email.NTSRepositoryItemCheck = Nothing
        Me.re_email.NTSRepositoryItemMemo = Nothing
        Me.re_email.NTSRepositoryItemText = Nothing
        Me.re_email.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.re_email.OptionsFilter.AllowFilter = False
        Me.re_email.Visible = True
        Me.re_email.VisibleIndex = 0
        Me.re_email.Width = 100
        '
        're_cond
        '
        Me.re_cond.AppearanceCell.Options.UseBackColor = True
        Me.re_cond.AppearanceCell.Options.UseTextOptions = True
        Me.re_cond.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.re_cond.Caption = "Condizione"
        Me.re_cond.Enabled = True
        Me.re_cond.FieldName = "re_cond"
        Me.re_cond.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.re_cond.Name = "re_cond"
        Me.re_cond.NTSRepositoryComboBox = Nothing
        Me.re_cond.NTSRepositoryItemCheck = Nothing
        Me.re_cond.NTSRepositoryItemMemo = Nothing
        Me.re_cond.NTSRepositoryItemText = Nothing
        Me.re_cond.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.re_cond.OptionsFilter.AllowFilter = False
        Me.re_cond.Visible = True
        Me.re_cond.VisibleIndex = 1
        Me.re_cond.Width = 100
        '
        're_valcond
        '
        Me.re_valcond.AppearanceCell.Options.UseBackColor = True
        Me.re_valcond.AppearanceCell.Options.UseTextOptions = True
        Me.re_valcond.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.re_valcond.Caption = "Valore Condizione"
        Me.re_valcond.Enabled = True
        Me.re_valcond.FieldName = "re_valcond"
        Me.re_valcond.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.re_valcond.Name = "re_valcond"
        Me.re_valcond.NTSRepositoryComboBox = Nothing
        Me.re_valcond.NTSRepositoryItemCheck = Nothing
        Me.re_valcond.NTSRepositoryItemMemo = Nothing
        Me.re_valcond.NTSRepositoryItemText = Nothing
        Me.re_valcond.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.re_valcond.OptionsFilter.AllowFilter = False
        Me.re_valcond.Visible = True
        Me.re_valcond.VisibleIndex = 2
        Me.re_valcond.Width = 195
        '
        're_azione
        '
        Me.re_azione.AppearanceCell.Options.UseBackColor = True
        Me.re_azione.AppearanceCell.Options.UseTextOptions = True
        Me.re_azione.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.re_azione.Caption = "Azione"
        Me.re_azione.Enabled = True
        Me.re_azione.FieldName = "re_azione"
        Me.re_azione.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.re_azione.Name = "re_azione"
        Me.re_azione.NTSRepositoryComboBox = Nothing
        Me.re_azione.NTSRepositoryItemCheck = Nothing
        Me.re_azione.NTSRepositoryItemMemo = Nothing
        Me.re_azione.NTSRepositoryItemText = Nothing
        Me.re_azione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.re_azione.OptionsFilter.AllowFilter = False
        Me.re_azione.Visible = True
        Me.re_azione.VisibleIndex = 3
        Me.re_azione.Width = 100
        '
        're_valazione
        '
        Me.re_valazione.AppearanceCell.Options.UseBackColor = True
        Me.re_valazione.AppearanceCell.Options.UseTextOptions = True
        Me.re_valazione.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.re_valazione.Caption = "Valore Azione"
        Me.re_valazione.Enabled = True
        Me.re_valazione.FieldName = "re_valazione"
        Me.re_valazione.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.re_valazione.Name = "re_valazione"
        Me.re_valazione.NTSRepositoryComboBox = Nothing
        Me.re_valazione.NTSRepositoryItemCheck = Nothing
        Me.re_valazione.NTSRepositoryItemMemo = Nothing
        Me.re_valazione.NTSRepositoryItemText = Nothing
        Me.re_valazione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.re_valazione.OptionsFilter.AllowFilter = False
        Me.re_valazione.Visible = True
        Me.re_valazione.VisibleIndex = 4
        Me.re_valazione.Width = 195
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbRipristina, Me.tlbCancella, Me.tlbGuida, Me.tlbEsci, Me.tlbZoom, Me.tlbApplica})
        Me.NtsBarManager1.MaxItemId = 8
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApplica, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Glyph = CType(resources.GetObject("tlbNuovo.Glyph"), System.Drawing.Image)
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.Id = 2
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.Id = 3
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
        Me.tlbZoom.Id = 6
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbApplica
        '
        Me.tlbApplica.Caption = "Applica ora"
        Me.tlbApplica.Glyph = CType(resources.GetObject("tlbApplica.Glyph"), System.Drawing.Image)
        Me.tlbApplica.Id = 7
        Me.tlbApplica.Name = "tlbApplica"
        Me.tlbApplica.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 4
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.Id = 5
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'lbRegole
        '
        Me.lbRegole.AutoSize = True
        Me.lbRegole.BackColor = System.Drawing.Color.Transparent
        Me.lbRegole.Location = New System.Drawing.Point(3, 6)
        Me.lbRegole.Name = "lbRegole"
        Me.lbRegole.NTSDbField = ""
        Me.lbRegole.Size = New System.Drawing.Size(225, 13)
        Me.lbRegole.TabIndex = 4
        Me.lbRegole.Text = "Applica le seguenti regole alle e-mail ricevute:"
        Me.lbRegole.Tooltip = ""
        Me.lbRegole.UseMnemonic = False
        '
        'lbDesc
        '
        Me.lbDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDesc.AutoSize = True
        Me.lbDesc.BackColor = System.Drawing.Color.Transparent
        Me.lbDesc.Location = New System.Drawing.Point(425, 6)
        Me.lbDesc.Name = "lbDesc"
        Me.lbDesc.NTSDbField = ""
        Me.lbDesc.Size = New System.Drawing.Size(187, 13)
        Me.lbDesc.TabIndex = 5
        Me.lbDesc.Text = "Le condizioni con (*) sono ottimistiche"
        Me.lbDesc.Tooltip = ""
        Me.lbDesc.UseMnemonic = False
        '
        'pnAll
        '
        Me.pnAll.AllowDrop = True
        Me.pnAll.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnAll.Appearance.Options.UseBackColor = True
        Me.pnAll.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnAll.Controls.Add(Me.lbRegole)
        Me.pnAll.Controls.Add(Me.grRegole)
        Me.pnAll.Controls.Add(Me.lbDesc)
        Me.pnAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnAll.Location = New System.Drawing.Point(0, 30)
        Me.pnAll.Name = "pnAll"
        Me.pnAll.Size = New System.Drawing.Size(615, 379)
        Me.pnAll.TabIndex = 6
        Me.pnAll.Text = "NtsPanel1"
        '
        'FRMXXREGO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(615, 409)
        Me.Controls.Add(Me.pnAll)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRMXXREGO"
        Me.Text = "REGOLE"
        CType(Me.grRegole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvRegole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAll.ResumeLayout(False)
        Me.pnAll.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents grRegole As SytaVan.NTSGrid
    Public WithEvents grvRegole As SytaVan.NTSGridView
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents re_email As SytaVan.NTSGridColumn
    Public WithEvents re_cond As SytaVan.NTSGridColumn
    Public WithEvents re_valcond As SytaVan.NTSGridColumn
    Public WithEvents re_azione As SytaVan.NTSGridColumn
    Public WithEvents re_valazione As SytaVan.NTSGridColumn
    Public WithEvents lbRegole As SytaVan.NTSLabel
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents lbDesc As SytaVan.NTSLabel
    Public WithEvents tlbApplica As SytaVan.NTSBarButtonItem
    Public WithEvents pnAll As SytaVan.NTSPanel

End Class
