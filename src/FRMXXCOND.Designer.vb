Partial Class FRMXXCOND
    Inherits FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents pnSx As SytaVan.NTSPanel
    Public WithEvents grCond As SytaVan.NTSGrid
    Public WithEvents grvCond As SytaVan.NTSGridView
    Public WithEvents pnTop As SytaVan.NTSPanel
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbSolaLettura As SytaVan.NTSBarButtonItem
    Public WithEvents tlbNoSolaLettura As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents lbCartella As SytaVan.NTSLabel
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents eda_operat As SytaVan.NTSGridColumn
    Public WithEvents eda_readonly As SytaVan.NTSGridColumn

    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMXXCOND))
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbSolaLettura = New SytaVan.NTSBarButtonItem()
        Me.tlbNoSolaLettura = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.eda_operat = New SytaVan.NTSGridColumn()
        Me.eda_readonly = New SytaVan.NTSGridColumn()
        Me.pnSx = New SytaVan.NTSPanel()
        Me.grCond = New SytaVan.NTSGrid()
        Me.grvCond = New SytaVan.NTSGridView()
        Me.pnTop = New SytaVan.NTSPanel()
        Me.lbCartella = New SytaVan.NTSLabel()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnSx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnSx.SuspendLayout()
        CType(Me.grCond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvCond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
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
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbSalva, Me.tlbGuida, Me.tlbEsci, Me.tlbStrumenti, Me.tlbSolaLettura, Me.tlbNoSolaLettura, Me.tlbRipristina, Me.tlbCancella, Me.tlbNuovo})
        Me.NtsBarManager1.MaxItemId = 22
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbNuovo, DevExpress.XtraBars.BarItem)), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbSalva, DevExpress.XtraBars.BarItem)), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbRipristina, DevExpress.XtraBars.BarItem)), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbCancella, DevExpress.XtraBars.BarItem)), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbStrumenti, DevExpress.XtraBars.BarItem), True), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbGuida, DevExpress.XtraBars.BarItem), True), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbEsci, DevExpress.XtraBars.BarItem))})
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
        Me.tlbNuovo.GlyphPath = ""
        Me.tlbNuovo.Id = 21
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 6
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 19
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.GlyphPath = ""
        Me.tlbCancella.Id = 20
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.GlyphPath = ""
        Me.tlbStrumenti.Id = 10
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbSolaLettura, DevExpress.XtraBars.BarItem)), New DevExpress.XtraBars.LinkPersistInfo(CType(Me.tlbNoSolaLettura, DevExpress.XtraBars.BarItem))})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbSolaLettura
        '
        Me.tlbSolaLettura.Caption = "Seleziona tutti in sola lettura"
        Me.tlbSolaLettura.GlyphPath = ""
        Me.tlbSolaLettura.Id = 11
        Me.tlbSolaLettura.Name = "tlbSolaLettura"
        Me.tlbSolaLettura.Visible = True
        '
        'tlbNoSolaLettura
        '
        Me.tlbNoSolaLettura.Caption = "Deseleziona tutti in sola lettura"
        Me.tlbNoSolaLettura.GlyphPath = ""
        Me.tlbNoSolaLettura.Id = 12
        Me.tlbNoSolaLettura.Name = "tlbNoSolaLettura"
        Me.tlbNoSolaLettura.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Id = 8
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 9
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'eda_operat
        '
        Me.eda_operat.AppearanceCell.Options.UseBackColor = True
        Me.eda_operat.AppearanceCell.Options.UseTextOptions = True
        Me.eda_operat.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.eda_operat.Caption = "Nome utente"
        Me.eda_operat.Enabled = True
        Me.eda_operat.FieldName = "eda_operat"
        Me.eda_operat.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.eda_operat.Name = "eda_operat"
        Me.eda_operat.NTSRepositoryComboBox = Nothing
        Me.eda_operat.NTSRepositoryItemCheck = Nothing
        Me.eda_operat.NTSRepositoryItemMemo = Nothing
        Me.eda_operat.NTSRepositoryItemText = Nothing
        Me.eda_operat.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.eda_operat.OptionsFilter.AllowFilter = False
        Me.eda_operat.Visible = True
        Me.eda_operat.VisibleIndex = 0
        Me.eda_operat.Width = 122
        '
        'eda_readonly
        '
        Me.eda_readonly.AppearanceCell.Options.UseBackColor = True
        Me.eda_readonly.AppearanceCell.Options.UseTextOptions = True
        Me.eda_readonly.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.eda_readonly.Caption = "Sola lettura"
        Me.eda_readonly.Enabled = True
        Me.eda_readonly.FieldName = "eda_readonly"
        Me.eda_readonly.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.eda_readonly.Name = "eda_readonly"
        Me.eda_readonly.NTSRepositoryComboBox = Nothing
        Me.eda_readonly.NTSRepositoryItemCheck = Nothing
        Me.eda_readonly.NTSRepositoryItemMemo = Nothing
        Me.eda_readonly.NTSRepositoryItemText = Nothing
        Me.eda_readonly.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.eda_readonly.OptionsFilter.AllowFilter = False
        Me.eda_readonly.Visible = True
        Me.eda_readonly.VisibleIndex = 1
        Me.eda_readonly.Width = 89
        '
        'pnSx
        '
        Me.pnSx.AllowDrop = True
        Me.pnSx.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnSx.Appearance.Options.UseBackColor = True
        Me.pnSx.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnSx.Controls.Add(Me.grCond)
        Me.pnSx.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnSx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSx.Location = New System.Drawing.Point(0, 52)
        Me.pnSx.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnSx.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnSx.Name = "pnSx"
        Me.pnSx.NTSActiveTrasparency = True
        Me.pnSx.Size = New System.Drawing.Size(443, 189)
        Me.pnSx.TabIndex = 4
        Me.pnSx.Text = "NtsPanel1"
        '
        'grCond
        '
        Me.grCond.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grCond.EmbeddedNavigator.Name = ""
        Me.grCond.Location = New System.Drawing.Point(0, 0)
        Me.grCond.MainView = Me.grvCond
        Me.grCond.Name = "grCond"
        Me.grCond.Size = New System.Drawing.Size(443, 189)
        Me.grCond.TabIndex = 0
        Me.grCond.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCond})
        '
        'grvCond
        '
        Me.grvCond.ActiveFilterEnabled = False
        Me.grvCond.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.eda_operat, Me.eda_readonly})
        Me.grvCond.Enabled = True
        Me.grvCond.GridControl = Me.grCond
        Me.grvCond.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvCond.MinRowHeight = 14
        Me.grvCond.Name = "grvCond"
        Me.grvCond.NTSAllowDelete = true
        Me.grvCond.NTSAllowInsert = true
        Me.grvCond.NTSAllowUpdate = true
        Me.grvCond.NTSMenuContext = Nothing
        Me.grvCond.OptionsCustomization.AllowRowSizing = True
        Me.grvCond.OptionsFilter.AllowFilterEditor = False
        Me.grvCond.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvCond.OptionsNavigation.UseTabKey = false
        Me.grvCond.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvCond.OptionsView.ColumnAutoWidth = False
        Me.grvCond.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvCond.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvCond.OptionsView.ShowGroupPanel = False
        Me.grvCond.RowHeight = 14
        '
        'pnTop
        '
        Me.pnTop.AllowDrop = True
        Me.pnTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTop.Appearance.Options.UseBackColor = True
        Me.pnTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTop.Controls.Add(Me.lbCartella)
        Me.pnTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 30)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.NTSActiveTrasparency = True
        Me.pnTop.Size = New System.Drawing.Size(443, 22)
        Me.pnTop.TabIndex = 5
        Me.pnTop.Text = "NtsPanel2"
        '
        'lbCartella
        '
        Me.lbCartella.AutoSize = True
        Me.lbCartella.BackColor = System.Drawing.Color.Transparent
        Me.lbCartella.Location = New System.Drawing.Point(3, 4)
        Me.lbCartella.Name = "lbCartella"
        Me.lbCartella.NTSDbField = ""
        Me.lbCartella.Size = New System.Drawing.Size(98, 13)
        Me.lbCartella.TabIndex = 0
        Me.lbCartella.Text = "Cartella condivisa: "
        Me.lbCartella.Tooltip = ""
        Me.lbCartella.UseMnemonic = False
        '
        'FRMXXCOND
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(443, 241)
        Me.Controls.Add(Me.pnSx)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMXXCOND"
        Me.Text = "CONDIVISIONE CARTELLA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnSx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnSx.ResumeLayout(False)
        CType(Me.grCond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
