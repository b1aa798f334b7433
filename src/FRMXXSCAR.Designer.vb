Partial Class FRMXXSCAR
    Inherits SytaVan.FRM__CHIL

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents pnSx As SytaVan.NTSPanel
    Public WithEvents grScar As SytaVan.NTSGrid
    Public WithEvents grvScar As SytaVan.NTSGridView
    Public WithEvents pnDx As SytaVan.NTSPanel
    Public WithEvents cmdEsci As SytaVan.NTSButton
    Public WithEvents cmdConferma As SytaVan.NTSButton
    Public WithEvents pnTop As SytaVan.NTSPanel
    Public WithEvents lbRicerca As SytaVan.NTSLabel
    Public WithEvents lbDitta As SytaVan.NTSLabel
    Public WithEvents lbEmail As SytaVan.NTSLabel
    Public WithEvents cbEmail As SytaVan.NTSComboBox
    Public WithEvents cbDitta As SytaVan.NTSComboBox
    Public WithEvents edRicerca As SytaVan.NTSTextBoxStr
    Public WithEvents cmdAnnulla As SytaVan.NTSButton
    Public WithEvents cmdCerca As SytaVan.NTSButton
    Public WithEvents pnCentro As SytaVan.NTSPanel
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents tlbApplica As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents ed_cartella As SytaVan.NTSGridColumn
    Public WithEvents ed_mailserver As SytaVan.NTSGridColumn
    Public WithEvents codditt As SytaVan.NTSGridColumn

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.NtsBarManager1 = New SytaVan.NTSBarManager
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.tlbSalva = New SytaVan.NTSBarButtonItem
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem
        Me.tlbGuida = New SytaVan.NTSBarButtonItem
        Me.tlbEsci = New SytaVan.NTSBarButtonItem
        Me.tlbApplica = New SytaVan.NTSBarButtonItem
        Me.tlbZoom = New SytaVan.NTSBarButtonItem
        Me.ed_cartella = New SytaVan.NTSGridColumn
        Me.ed_mailserver = New SytaVan.NTSGridColumn
        Me.codditt = New SytaVan.NTSGridColumn
        Me.pnSx = New SytaVan.NTSPanel
        Me.pnCentro = New SytaVan.NTSPanel
        Me.grScar = New SytaVan.NTSGrid
        Me.grvScar = New SytaVan.NTSGridView
        Me.pnTop = New SytaVan.NTSPanel
        Me.cmdAnnulla = New SytaVan.NTSButton
        Me.edRicerca = New SytaVan.NTSTextBoxStr
        Me.cmdCerca = New SytaVan.NTSButton
        Me.cbDitta = New SytaVan.NTSComboBox
        Me.cbEmail = New SytaVan.NTSComboBox
        Me.lbRicerca = New SytaVan.NTSLabel
        Me.lbDitta = New SytaVan.NTSLabel
        Me.lbEmail = New SytaVan.NTSLabel
        Me.pnDx = New SytaVan.NTSPanel
        Me.cmdEsci = New SytaVan.NTSButton
        Me.cmdConferma = New SytaVan.NTSButton
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnSx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnSx.SuspendLayout()
        CType(Me.pnCentro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnCentro.SuspendLayout()
        CType(Me.grScar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvScar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTop.SuspendLayout()
        CType(Me.edRicerca.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbDitta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnDx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDx.SuspendLayout()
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
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbSalva, Me.tlbRipristina, Me.tlbGuida, Me.tlbEsci, Me.tlbApplica, Me.tlbZoom})
        Me.NtsBarManager1.MaxItemId = 6
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.GlyphPath = ""
        Me.tlbSalva.Id = 0
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.GlyphPath = ""
        Me.tlbRipristina.Id = 1
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Id = 2
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Id = 3
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'tlbApplica
        '
        Me.tlbApplica.Caption = "Applica a tutti"
        Me.tlbApplica.GlyphPath = ""
        Me.tlbApplica.Id = 4
        Me.tlbApplica.Name = "tlbApplica"
        Me.tlbApplica.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.GlyphPath = ""
        Me.tlbZoom.Id = 5
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'ed_cartella
        '
        Me.ed_cartella.AppearanceCell.Options.UseBackColor = True
        Me.ed_cartella.AppearanceCell.Options.UseTextOptions = True
        Me.ed_cartella.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ed_cartella.Caption = "Cartella"
        Me.ed_cartella.Enabled = True
        Me.ed_cartella.FieldName = "ed_cartella"
        Me.ed_cartella.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.ed_cartella.Name = "ed_cartella"
        Me.ed_cartella.NTSRepositoryComboBox = Nothing
        Me.ed_cartella.NTSRepositoryItemCheck = Nothing
        Me.ed_cartella.NTSRepositoryItemMemo = Nothing
        Me.ed_cartella.NTSRepositoryItemText = Nothing
        Me.ed_cartella.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.ed_cartella.OptionsFilter.AllowFilter = False
        Me.ed_cartella.Visible = True
        Me.ed_cartella.VisibleIndex = 0
        Me.ed_cartella.Width = 300
        '
        'ed_mailserver
        '
        Me.ed_mailserver.AppearanceCell.Options.UseBackColor = True
        Me.ed_mailserver.AppearanceCell.Options.UseTextOptions = True
        Me.ed_mailserver.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ed_mailserver.Caption = "Indirizzo"
        Me.ed_mailserver.Enabled = True
        Me.ed_mailserver.FieldName = "ed_mailserver"
        Me.ed_mailserver.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.ed_mailserver.Name = "ed_mailserver"
        Me.ed_mailserver.NTSRepositoryComboBox = Nothing
        Me.ed_mailserver.NTSRepositoryItemCheck = Nothing
        Me.ed_mailserver.NTSRepositoryItemMemo = Nothing
        Me.ed_mailserver.NTSRepositoryItemText = Nothing
        Me.ed_mailserver.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.ed_mailserver.OptionsFilter.AllowFilter = False
        Me.ed_mailserver.Width = 122
        '
        'codditt
        '
        Me.codditt.AppearanceCell.Options.UseBackColor = True
        Me.codditt.AppearanceCell.Options.UseTextOptions = True
        Me.codditt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.codditt.Caption = "Ditta"
        Me.codditt.Enabled = True
        Me.codditt.FieldName = "codditt"
        Me.codditt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.Display
        Me.codditt.Name = "codditt"
        Me.codditt.NTSRepositoryComboBox = Nothing
        Me.codditt.NTSRepositoryItemCheck = Nothing
        Me.codditt.NTSRepositoryItemMemo = Nothing
        Me.codditt.NTSRepositoryItemText = Nothing
        Me.codditt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Me.codditt.OptionsFilter.AllowFilter = False
        Me.codditt.Width = 89
        '
        'pnSx
        '
        Me.pnSx.AllowDrop = True
        Me.pnSx.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnSx.Appearance.Options.UseBackColor = True
        Me.pnSx.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnSx.Controls.Add(Me.pnCentro)
        Me.pnSx.Controls.Add(Me.pnTop)
        Me.pnSx.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnSx.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSx.Location = New System.Drawing.Point(0, 0)
        Me.pnSx.Name = "pnSx"
        Me.pnSx.NTSActiveTrasparency = True
        Me.pnSx.Size = New System.Drawing.Size(357, 296)
        Me.pnSx.TabIndex = 4
        Me.pnSx.Text = "NtsPanel1"
        '
        'pnCentro
        '
        Me.pnCentro.AllowDrop = True
        Me.pnCentro.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnCentro.Appearance.Options.UseBackColor = True
        Me.pnCentro.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnCentro.Controls.Add(Me.grScar)
        Me.pnCentro.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnCentro.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnCentro.Location = New System.Drawing.Point(0, 52)
        Me.pnCentro.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.pnCentro.LookAndFeel.UseDefaultLookAndFeel = False
        Me.pnCentro.Name = "pnCentro"
        Me.pnCentro.NTSActiveTrasparency = True
        Me.pnCentro.Size = New System.Drawing.Size(357, 244)
        Me.pnCentro.TabIndex = 2
        Me.pnCentro.Text = "NtsPanel1"
        '
        'grScar
        '
        Me.grScar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grScar.EmbeddedNavigator.Name = ""
        Me.grScar.Location = New System.Drawing.Point(0, 0)
        Me.grScar.MainView = Me.grvScar
        Me.grScar.Name = "grScar"
        Me.grScar.Size = New System.Drawing.Size(357, 244)
        Me.grScar.TabIndex = 0
        Me.grScar.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvScar})
        '
        'grvScar
        '
        Me.grvScar.ActiveFilterEnabled = False
        Me.grvScar.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ed_mailserver, Me.ed_cartella, Me.codditt})
        Me.grvScar.Enabled = False
        Me.grvScar.GridControl = Me.grScar
        Me.grvScar.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvScar.MinRowHeight = 14
        Me.grvScar.Name = "grvScar"
        Me.grvScar.NTSAllowDelete = True
        Me.grvScar.NTSAllowInsert = True
        Me.grvScar.NTSAllowUpdate = True
        Me.grvScar.NTSMenuContext = Nothing
        Me.grvScar.OptionsBehavior.Editable = False
        Me.grvScar.OptionsCustomization.AllowRowSizing = True
        Me.grvScar.OptionsFilter.AllowFilterEditor = False
        Me.grvScar.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvScar.OptionsNavigation.UseTabKey = False
        Me.grvScar.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvScar.OptionsView.ColumnAutoWidth = False
        Me.grvScar.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvScar.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvScar.OptionsView.ShowGroupPanel = False
        Me.grvScar.RowHeight = 14
        '
        'pnTop
        '
        Me.pnTop.AllowDrop = True
        Me.pnTop.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnTop.Appearance.Options.UseBackColor = True
        Me.pnTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnTop.Controls.Add(Me.cmdAnnulla)
        Me.pnTop.Controls.Add(Me.edRicerca)
        Me.pnTop.Controls.Add(Me.cmdCerca)
        Me.pnTop.Controls.Add(Me.cbDitta)
        Me.pnTop.Controls.Add(Me.cbEmail)
        Me.pnTop.Controls.Add(Me.lbRicerca)
        Me.pnTop.Controls.Add(Me.lbDitta)
        Me.pnTop.Controls.Add(Me.lbEmail)
        Me.pnTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.NTSActiveTrasparency = True
        Me.pnTop.Size = New System.Drawing.Size(357, 52)
        Me.pnTop.TabIndex = 1
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.ImagePath = ""
        Me.cmdAnnulla.ImageText = ""
        Me.cmdAnnulla.Location = New System.Drawing.Point(303, 25)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.NTSContextMenu = Nothing
        Me.cmdAnnulla.Size = New System.Drawing.Size(54, 23)
        Me.cmdAnnulla.TabIndex = 3
        Me.cmdAnnulla.Text = "Annulla"
        '
        'edRicerca
        '
        Me.edRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.edRicerca.Location = New System.Drawing.Point(55, 27)
        Me.edRicerca.Name = "edRicerca"
        Me.edRicerca.NTSDbField = ""
        Me.edRicerca.NTSForzaVisZoom = False
        Me.edRicerca.NTSOldValue = ""
        Me.edRicerca.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edRicerca.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edRicerca.Properties.AutoHeight = False
        Me.edRicerca.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.edRicerca.Properties.MaxLength = 65536
        Me.edRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edRicerca.Size = New System.Drawing.Size(182, 20)
        Me.edRicerca.TabIndex = 5
        '
        'cmdCerca
        '
        Me.cmdCerca.ImagePath = ""
        Me.cmdCerca.ImageText = ""
        Me.cmdCerca.Location = New System.Drawing.Point(243, 25)
        Me.cmdCerca.Name = "cmdCerca"
        Me.cmdCerca.NTSContextMenu = Nothing
        Me.cmdCerca.Size = New System.Drawing.Size(54, 23)
        Me.cmdCerca.TabIndex = 2
        Me.cmdCerca.Text = "Cerca"
        '
        'cbDitta
        '
        Me.cbDitta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbDitta.DataSource = Nothing
        Me.cbDitta.DisplayMember = ""
        Me.cbDitta.Location = New System.Drawing.Point(55, 27)
        Me.cbDitta.Name = "cbDitta"
        Me.cbDitta.NTSDbField = ""
        Me.cbDitta.Properties.AutoHeight = False
        Me.cbDitta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbDitta.Properties.DropDownRows = 30
        Me.cbDitta.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cbDitta.SelectedValue = ""
        Me.cbDitta.Size = New System.Drawing.Size(302, 20)
        Me.cbDitta.TabIndex = 4
        Me.cbDitta.ValueMember = ""
        Me.cbDitta.Visible = False
        '
        'cbEmail
        '
        Me.cbEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbEmail.DataSource = Nothing
        Me.cbEmail.DisplayMember = ""
        Me.cbEmail.Location = New System.Drawing.Point(55, 4)
        Me.cbEmail.Name = "cbEmail"
        Me.cbEmail.NTSDbField = ""
        Me.cbEmail.Properties.AutoHeight = False
        Me.cbEmail.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbEmail.Properties.DropDownRows = 30
        Me.cbEmail.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cbEmail.SelectedValue = ""
        Me.cbEmail.Size = New System.Drawing.Size(302, 20)
        Me.cbEmail.TabIndex = 3
        Me.cbEmail.ValueMember = ""
        '
        'lbRicerca
        '
        Me.lbRicerca.AutoSize = True
        Me.lbRicerca.BackColor = System.Drawing.Color.Transparent
        Me.lbRicerca.Location = New System.Drawing.Point(3, 30)
        Me.lbRicerca.Name = "lbRicerca"
        Me.lbRicerca.NTSDbField = ""
        Me.lbRicerca.Size = New System.Drawing.Size(46, 13)
        Me.lbRicerca.TabIndex = 2
        Me.lbRicerca.Text = "Ricerca:"
        Me.lbRicerca.Tooltip = ""
        Me.lbRicerca.UseMnemonic = False
        '
        'lbDitta
        '
        Me.lbDitta.AutoSize = True
        Me.lbDitta.BackColor = System.Drawing.Color.Transparent
        Me.lbDitta.Location = New System.Drawing.Point(4, 30)
        Me.lbDitta.Name = "lbDitta"
        Me.lbDitta.NTSDbField = ""
        Me.lbDitta.Size = New System.Drawing.Size(34, 13)
        Me.lbDitta.TabIndex = 1
        Me.lbDitta.Text = "Ditta:"
        Me.lbDitta.Tooltip = ""
        Me.lbDitta.UseMnemonic = False
        Me.lbDitta.Visible = False
        '
        'lbEmail
        '
        Me.lbEmail.AutoSize = True
        Me.lbEmail.BackColor = System.Drawing.Color.Transparent
        Me.lbEmail.Location = New System.Drawing.Point(4, 7)
        Me.lbEmail.Name = "lbEmail"
        Me.lbEmail.NTSDbField = ""
        Me.lbEmail.Size = New System.Drawing.Size(39, 13)
        Me.lbEmail.TabIndex = 0
        Me.lbEmail.Text = "E-mail:"
        Me.lbEmail.Tooltip = ""
        Me.lbEmail.UseMnemonic = False
        '
        'pnDx
        '
        Me.pnDx.AllowDrop = True
        Me.pnDx.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnDx.Appearance.Options.UseBackColor = True
        Me.pnDx.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnDx.Controls.Add(Me.cmdEsci)
        Me.pnDx.Controls.Add(Me.cmdConferma)
        Me.pnDx.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnDx.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnDx.Location = New System.Drawing.Point(357, 0)
        Me.pnDx.Name = "pnDx"
        Me.pnDx.NTSActiveTrasparency = True
        Me.pnDx.Size = New System.Drawing.Size(86, 296)
        Me.pnDx.TabIndex = 5
        Me.pnDx.Text = "NtsPanel2"
        '
        'cmdEsci
        '
        Me.cmdEsci.ImagePath = ""
        Me.cmdEsci.ImageText = ""
        Me.cmdEsci.Location = New System.Drawing.Point(6, 47)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.NTSContextMenu = Nothing
        Me.cmdEsci.Size = New System.Drawing.Size(75, 23)
        Me.cmdEsci.TabIndex = 1
        Me.cmdEsci.Text = "Esci"
        '
        'cmdConferma
        '
        Me.cmdConferma.ImagePath = ""
        Me.cmdConferma.ImageText = ""
        Me.cmdConferma.Location = New System.Drawing.Point(6, 7)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.NTSContextMenu = Nothing
        Me.cmdConferma.Size = New System.Drawing.Size(75, 23)
        Me.cmdConferma.TabIndex = 0
        Me.cmdConferma.Text = "Conferma"
        '
        'FRMXXSCAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(443, 296)
        Me.Controls.Add(Me.pnSx)
        Me.Controls.Add(Me.pnDx)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "FRMXXSCAR"
        Me.Text = "SELEZIONARE CARTELLA"
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnSx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnSx.ResumeLayout(False)
        CType(Me.pnCentro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCentro.ResumeLayout(False)
        CType(Me.grScar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvScar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.edRicerca.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbDitta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDx.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
