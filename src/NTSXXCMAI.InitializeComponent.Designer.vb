Partial Class NTSXXCMAI
    Inherits NTSUserControl

    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.pnTutto = New SytaVan.NTSPanel
		Me.pnPlan = New SytaVan.NTSPanel
		Me.cePlan = New SytaVan.NTSXXPLAN
		Me.pnCmai = New SytaVan.NTSPanel
		Me.slLeft = New SytaVan.NTSSplitter
		Me.pnDestra = New SytaVan.NTSPanel
		Me.pnGrid = New SytaVan.NTSPanel
		Me.pnGriglie = New SytaVan.NTSPanel
		Me.grCmai = New SytaVan.NTSGrid
		Me.grvCmai = New SytaVan.NTSGridView
		Me.em_letta = New SytaVan.NTSGridColumn
		Me.em_prior = New SytaVan.NTSGridColumn
		Me.em_mailserver = New SytaVan.NTSGridColumn
		Me.em_cartella = New SytaVan.NTSGridColumn
		Me.em_nomemitt = New SytaVan.NTSGridColumn
		Me.em_mitt = New SytaVan.NTSGridColumn
		Me.em_oggetto = New SytaVan.NTSGridColumn
		Me.em_dtorsent = New SytaVan.NTSGridColumn
		Me.em_inoltrrepl = New SytaVan.NTSGridColumn
		Me.em_codcrac = New SytaVan.NTSGridColumn
		Me.em_tipork = New SytaVan.NTSGridColumn
		Me.em_anno = New SytaVan.NTSGridColumn
		Me.em_serie = New SytaVan.NTSGridColumn
		Me.em_numord = New SytaVan.NTSGridColumn
		Me.em_vers = New SytaVan.NTSGridColumn
		Me.em_ogprogr = New SytaVan.NTSGridColumn
		Me.em_codoppo = New SytaVan.NTSGridColumn
		Me.em_opmitt = New SytaVan.NTSGridColumn
		Me.em_leadmitt = New SytaVan.NTSGridColumn
		Me.xx_sel = New SytaVan.NTSGridColumn
		Me.xx_dest = New SytaVan.NTSGridColumn
		Me.xx_nomedest = New SytaVan.NTSGridColumn
		Me.xx_all = New SytaVan.NTSGridColumn
		Me.grInvio = New SytaVan.NTSGrid
		Me.grvInvio = New SytaVan.NTSGridView
		Me.emi_letta = New SytaVan.NTSGridColumn
		Me.emi_prior = New SytaVan.NTSGridColumn
		Me.emi_mailserver = New SytaVan.NTSGridColumn
		Me.emi_cartella = New SytaVan.NTSGridColumn
		Me.xxi_nomedest = New SytaVan.NTSGridColumn
		Me.xxi_dest = New SytaVan.NTSGridColumn
		Me.emi_nomemitt = New SytaVan.NTSGridColumn
		Me.emi_mitt = New SytaVan.NTSGridColumn
		Me.emi_oggetto = New SytaVan.NTSGridColumn
		Me.emi_dtorsent = New SytaVan.NTSGridColumn
		Me.emi_inoltrrepl = New SytaVan.NTSGridColumn
		Me.emi_codcrac = New SytaVan.NTSGridColumn
		Me.emi_tipork = New SytaVan.NTSGridColumn
		Me.emi_anno = New SytaVan.NTSGridColumn
		Me.emi_serie = New SytaVan.NTSGridColumn
		Me.emi_numord = New SytaVan.NTSGridColumn
		Me.emi_vers = New SytaVan.NTSGridColumn
		Me.emi_ogprogr = New SytaVan.NTSGridColumn
		Me.emi_codoppo = New SytaVan.NTSGridColumn
		Me.emi_opmitt = New SytaVan.NTSGridColumn
		Me.emi_leadmitt = New SytaVan.NTSGridColumn
		Me.xxi_sel = New SytaVan.NTSGridColumn
		Me.xxi_all = New SytaVan.NTSGridColumn
		Me.pnRicerca = New SytaVan.NTSPanel
		Me.ckNomeAllegato = New SytaVan.NTSCheckBox
		Me.cmdAnnulla = New SytaVan.NTSButton
		Me.cmdCerca = New SytaVan.NTSButton
		Me.ckMessaggio = New SytaVan.NTSCheckBox
		Me.ckOggetto = New SytaVan.NTSCheckBox
		Me.edRicerca = New SytaVan.NTSTextBoxStr
		Me.lbRicerca = New SytaVan.NTSLabel
		Me.slMiddle = New SytaVan.NTSSplitter
		Me.pnEmail = New SytaVan.NTSPanel
		Me.ceXxvmai = New SytaVan.NTSXXVMAI
		Me.pnTreeview = New SytaVan.NTSPanel
		Me.tvCartelle = New SytaVan.NTSTreeView
		Me.grAttivit = New SytaVan.NTSGrid
		Me.grvAttivit = New SytaVan.NTSGridView
		Me.attivit = New SytaVan.NTSGridColumn
		Me.colore = New SytaVan.NTSGridColumn
		Me.pnMenu = New SytaVan.NTSPanel
		Me.pnFiltroDoc = New SytaVan.NTSPanel
		Me.pnCampagna = New SytaVan.NTSPanel
		Me.lbCampagna = New SytaVan.NTSLabel
		Me.edCampagna = New SytaVan.NTSTextBoxNum
		Me.lbDesCampagna = New SytaVan.NTSLabel
		Me.pnOpportun = New SytaVan.NTSPanel
		Me.lbOppo = New SytaVan.NTSLabel
		Me.edEm_codoppo = New SytaVan.NTSTextBoxNum
		Me.lbXx_codoppo = New SytaVan.NTSLabel
		Me.pnAttivit = New SytaVan.NTSPanel
		Me.edEm_codcrac = New SytaVan.NTSTextBoxNum
		Me.lbXx_attivita = New SytaVan.NTSLabel
		Me.lbAttivita = New SytaVan.NTSLabel
		Me.pnChiam = New SytaVan.NTSPanel
		Me.lbXx_deschia = New SytaVan.NTSLabel
		Me.edEm_codchia = New SytaVan.NTSTextBoxNum
		Me.lbXx_codchia = New SytaVan.NTSLabel
		Me.pnContr = New SytaVan.NTSPanel
		Me.edEm_numcontr = New SytaVan.NTSTextBoxNum
		Me.lbXx_numcontr = New SytaVan.NTSLabel
		Me.lbXx_descont = New SytaVan.NTSLabel
		Me.pnDoc = New SytaVan.NTSPanel
		Me.edConto = New SytaVan.NTSTextBoxNum
		Me.edEm_numrata = New SytaVan.NTSTextBoxNum
		Me.lbConto = New SytaVan.NTSLabel
		Me.lbXx_anno = New SytaVan.NTSLabel
		Me.lbXx_serie = New SytaVan.NTSLabel
		Me.edEm_serie = New SytaVan.NTSTextBoxStr
		Me.edEm_numord = New SytaVan.NTSTextBoxNum
		Me.lbXx_numord = New SytaVan.NTSLabel
		Me.edEm_anno = New SytaVan.NTSTextBoxNum
		Me.lbXx_numrata = New SytaVan.NTSLabel
		Me.edEm_vers = New SytaVan.NTSTextBoxNum
		Me.lbXx_vers = New SytaVan.NTSLabel
		Me.cmdApplicaDoc = New SytaVan.NTSButton
		Me.cmdRimuoviDoc = New SytaVan.NTSButton
		Me.ckNoCartDoc = New SytaVan.NTSCheckBox
		Me.lbVisSolo = New SytaVan.NTSLabel
		Me.cbTipork = New SytaVan.NTSComboBox
		Me.pnFiltro = New SytaVan.NTSPanel
		Me.lbNota1 = New SytaVan.NTSLabel
		Me.pnFiltroOperat = New SytaVan.NTSPanel
		Me.edFiltroOperat = New SytaVan.NTSTextBoxStr
		Me.lbOperatore = New SytaVan.NTSLabel
		Me.ckNoCartelle = New SytaVan.NTSCheckBox
		Me.pnFiltroConto = New SytaVan.NTSPanel
		Me.edFiltroConto = New SytaVan.NTSTextBoxNum
		Me.lbFiltroConto = New SytaVan.NTSLabel
		Me.cbFiltroConto = New SytaVan.NTSComboBox
		Me.lbDittaConto = New SytaVan.NTSLabel
		Me.cbTipoFiltro = New SytaVan.NTSComboBox
		Me.lbFiltraPer = New SytaVan.NTSLabel
		Me.pnFiltroLead = New SytaVan.NTSPanel
		Me.lbFiltroLead = New SytaVan.NTSLabel
		Me.edFiltroLead = New SytaVan.NTSTextBoxNum
		Me.cbFiltroLead = New SytaVan.NTSComboBox
		Me.lbDittaLead = New SytaVan.NTSLabel
		Me.pnFiltroEmail = New SytaVan.NTSPanel
		Me.lbFiltroEmail = New SytaVan.NTSLabel
		Me.edFiltroEmail = New SytaVan.NTSTextBoxStr
		Me.lbEmailFiltro = New SytaVan.NTSLabel
		Me.cmdApplica = New SytaVan.NTSButton
		Me.cmdRimuoviFiltro = New SytaVan.NTSButton
		Me.lbFiltro = New SytaVan.NTSLabel
		Me.NtsBarManager1 = New SytaVan.NTSBarManager
		Me.tlbMain = New SytaVan.NTSBar
		Me.tlbPosta = New SytaVan.NTSBarButtonItem
		Me.tlbInviaRicevi = New SytaVan.NTSBarButtonItem
		Me.tlbComponi = New SytaVan.NTSBarButtonItem
		Me.tlbCancella = New SytaVan.NTSBarButtonItem
		Me.tlbSposta = New SytaVan.NTSBarButtonItem
		Me.tlbRispondi = New SytaVan.NTSBarButtonItem
		Me.tlbRispondiATutti = New SytaVan.NTSBarButtonItem
		Me.tlbInoltra = New SytaVan.NTSBarButtonItem
		Me.tlbNoLetta = New SytaVan.NTSBarButtonItem
		Me.tlbCalendario = New SytaVan.NTSBarButtonItem
		Me.tlbStrumCalen = New SytaVan.NTSBarSubItem
		Me.tlbCondivCalen = New SytaVan.NTSBarButtonItem
		Me.tlbStrumenti = New SytaVan.NTSBarSubItem
		Me.tlbEmail = New SytaVan.NTSBarMenuItem
		Me.tlbAggiorna = New SytaVan.NTSBarMenuItem
		Me.tlbFiltro = New SytaVan.NTSBarMenuItem
		Me.tlbFiltroDoc = New SytaVan.NTSBarMenuItem
		Me.tlbRicerca = New SytaVan.NTSBarMenuItem
		Me.tlbVisSolo = New SytaVan.NTSBarSubItem
		Me.tlb1Mese = New SytaVan.NTSBarMenuItem
		Me.tlb2Mesi = New SytaVan.NTSBarMenuItem
		Me.tlb3Mesi = New SytaVan.NTSBarMenuItem
		Me.tlb6Mesi = New SytaVan.NTSBarMenuItem
		Me.tlbAnno = New SytaVan.NTSBarMenuItem
		Me.tlbAnno2 = New SytaVan.NTSBarMenuItem
		Me.tlbTutte = New SytaVan.NTSBarMenuItem
		Me.tlbMultiDitta = New SytaVan.NTSBarMenuItem
		Me.tlbFirma = New SytaVan.NTSBarButtonItem
		Me.tlbConfigura = New SytaVan.NTSBarButtonItem
		Me.tlbOpzioni = New SytaVan.NTSBarButtonItem
		Me.tlbRegole = New SytaVan.NTSBarButtonItem
		Me.tlbSelezionaTutto = New SytaVan.NTSBarButtonItem
		Me.tlbDeselezionaTutto = New SytaVan.NTSBarButtonItem
		Me.tlbStampa = New SytaVan.NTSBarButtonItem
		Me.tlbGuida = New SytaVan.NTSBarButtonItem
		Me.tlbEsci = New SytaVan.NTSBarButtonItem
		Me.tlbTree = New SytaVan.NTSBarSubItem
		Me.tlbSvuotaCestino = New SytaVan.NTSBarButtonItem
		Me.tlbNewDir = New SytaVan.NTSBarButtonItem
		Me.tlbRinominaCart = New SytaVan.NTSBarButtonItem
		Me.tlbMovDir = New SytaVan.NTSBarButtonItem
		Me.tlbDelDir = New SytaVan.NTSBarButtonItem
		Me.tlbCondividi = New SytaVan.NTSBarButtonItem
		Me.tlbEliminaCondivisione = New SytaVan.NTSBarButtonItem
		Me.tlbSincImap = New SytaVan.NTSBarMenuItem
		Me.tlbStrumGriglia = New SytaVan.NTSBarSubItem
		Me.tlbApri = New SytaVan.NTSBarButtonItem
		Me.tlbRisp = New SytaVan.NTSBarButtonItem
		Me.tlbRispTutti = New SytaVan.NTSBarButtonItem
		Me.tlbInoltr = New SytaVan.NTSBarButtonItem
		Me.tlbCancEmail = New SytaVan.NTSBarButtonItem
		Me.tlbSpostaEmail = New SytaVan.NTSBarButtonItem
		Me.tlbComeDaLeggere = New SytaVan.NTSBarButtonItem
		Me.tlbLetta = New SytaVan.NTSBarButtonItem
		Me.tlbAzioni = New SytaVan.NTSBarSubItem
		Me.tlbBloccaMitt = New SytaVan.NTSBarButtonItem
		Me.tlbBloccaDom = New SytaVan.NTSBarButtonItem
		Me.tlbSbloccaMitt = New SytaVan.NTSBarButtonItem
		Me.tlbSbloccaDom = New SytaVan.NTSBarButtonItem
		Me.tlbSeleziona = New SytaVan.NTSBarButtonItem
		Me.tlbDeseleziona = New SytaVan.NTSBarButtonItem
		Me.tlbRiscarica = New SytaVan.NTSBarButtonItem
		Me.tlbInfoDate = New SytaVan.NTSBarButtonItem
		Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
		Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
		Me.NtsBarButtonItem1 = New SytaVan.NTSBarButtonItem
		Me.NtsBarButtonItem2 = New SytaVan.NTSBarButtonItem
		Me.NtsBarButtonItem3 = New SytaVan.NTSBarButtonItem
		Me.tlbEliminaCond = New SytaVan.NTSBarButtonItem
		Me.NtsBarSubItem1 = New SytaVan.NTSBarSubItem
		Me.NtsBarManager2 = New SytaVan.NTSBarManager
		Me.NtsBar1 = New SytaVan.NTSBar
		Me.tlbNuovaCartella = New SytaVan.NTSBarButtonItem
		Me.tlbRinominaCartella = New SytaVan.NTSBarButtonItem
		Me.tlbSpostaCartella = New SytaVan.NTSBarButtonItem
		Me.tlbCancellaCartella = New SytaVan.NTSBarButtonItem
		Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl
		Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl
		Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl
		Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.tmAggiorna = New System.Windows.Forms.Timer(Me.components)
		Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.tmLetta = New System.Windows.Forms.Timer(Me.components)
		CType(Me.pnTutto, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnTutto.SuspendLayout()
		CType(Me.pnPlan, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnPlan.SuspendLayout()
		CType(Me.pnCmai, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnCmai.SuspendLayout()
		CType(Me.pnDestra, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnDestra.SuspendLayout()
		CType(Me.pnGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnGrid.SuspendLayout()
		CType(Me.pnGriglie, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnGriglie.SuspendLayout()
		CType(Me.grCmai, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grvCmai, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grInvio, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grvInvio, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnRicerca, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnRicerca.SuspendLayout()
		CType(Me.ckNomeAllegato.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ckMessaggio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ckOggetto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edRicerca.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnEmail, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnEmail.SuspendLayout()
		CType(Me.pnTreeview, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnTreeview.SuspendLayout()
		CType(Me.grAttivit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grvAttivit, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnMenu, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnFiltroDoc, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltroDoc.SuspendLayout()
		CType(Me.pnCampagna, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnCampagna.SuspendLayout()
		CType(Me.edCampagna.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnOpportun, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnOpportun.SuspendLayout()
		CType(Me.edEm_codoppo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnAttivit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnAttivit.SuspendLayout()
		CType(Me.edEm_codcrac.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnChiam, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnChiam.SuspendLayout()
		CType(Me.edEm_codchia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnContr, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnContr.SuspendLayout()
		CType(Me.edEm_numcontr.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnDoc, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnDoc.SuspendLayout()
		CType(Me.edConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edEm_numrata.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edEm_serie.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edEm_numord.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edEm_anno.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.edEm_vers.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ckNoCartDoc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cbTipork.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltro.SuspendLayout()
		CType(Me.pnFiltroOperat, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltroOperat.SuspendLayout()
		CType(Me.edFiltroOperat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ckNoCartelle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnFiltroConto, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltroConto.SuspendLayout()
		CType(Me.edFiltroConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cbFiltroConto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cbTipoFiltro.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnFiltroLead, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltroLead.SuspendLayout()
		CType(Me.edFiltroLead.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cbFiltroLead.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pnFiltroEmail, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnFiltroEmail.SuspendLayout()
		CType(Me.edFiltroEmail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.NtsBarManager2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'pnTutto
		'
		Me.pnTutto.AllowDrop = True
		Me.pnTutto.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnTutto.Appearance.Options.UseBackColor = True
		Me.pnTutto.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnTutto.Controls.Add(Me.pnPlan)
		Me.pnTutto.Controls.Add(Me.pnCmai)
		Me.pnTutto.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnTutto.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnTutto.Location = New System.Drawing.Point(0, 60)
		Me.pnTutto.Name = "pnTutto"
		Me.pnTutto.NTSActiveTrasparency = True
		Me.pnTutto.Size = New System.Drawing.Size(770, 457)
		Me.pnTutto.TabIndex = 0
		Me.pnTutto.Text = "NtsPanel1"
		'
		'pnPlan
		'
		Me.pnPlan.AllowDrop = True
		Me.pnPlan.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnPlan.Appearance.Options.UseBackColor = True
		Me.pnPlan.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnPlan.Controls.Add(Me.cePlan)
		Me.pnPlan.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnPlan.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnPlan.Location = New System.Drawing.Point(494, 0)
		Me.pnPlan.Name = "pnPlan"
		Me.pnPlan.NTSActiveTrasparency = True
		Me.pnPlan.Size = New System.Drawing.Size(276, 457)
		Me.pnPlan.TabIndex = 9
		Me.pnPlan.Text = "NtsPanel1"
		Me.pnPlan.Visible = False
		'
		'cePlan
		'
		Me.cePlan.Cursor = System.Windows.Forms.Cursors.Default
		Me.cePlan.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cePlan.Location = New System.Drawing.Point(0, 0)
		Me.cePlan.MinimumSize = New System.Drawing.Size(504, 341)
		Me.cePlan.Name = "cePlan"
		Me.cePlan.Size = New System.Drawing.Size(504, 457)
		Me.cePlan.strNomeCampo = ""
		Me.cePlan.TabIndex = 0
		'
		'pnCmai
		'
		Me.pnCmai.AllowDrop = True
		Me.pnCmai.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnCmai.Appearance.Options.UseBackColor = True
		Me.pnCmai.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnCmai.Controls.Add(Me.slLeft)
		Me.pnCmai.Controls.Add(Me.pnDestra)
		Me.pnCmai.Controls.Add(Me.pnTreeview)
		Me.pnCmai.Controls.Add(Me.pnFiltroDoc)
		Me.pnCmai.Controls.Add(Me.pnFiltro)
		Me.pnCmai.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnCmai.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnCmai.Location = New System.Drawing.Point(0, 0)
		Me.pnCmai.Name = "pnCmai"
		Me.pnCmai.NTSActiveTrasparency = True
		Me.pnCmai.Size = New System.Drawing.Size(770, 457)
		Me.pnCmai.TabIndex = 8
		Me.pnCmai.Text = "NtsPanel1"
		'
		'slLeft
		'
		Me.slLeft.BackColor = System.Drawing.Color.White
		Me.slLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.slLeft.Location = New System.Drawing.Point(90, 104)
		Me.slLeft.Name = "slLeft"
		Me.slLeft.Size = New System.Drawing.Size(3, 353)
		Me.slLeft.TabIndex = 8
		Me.slLeft.TabStop = False
		'
		'pnDestra
		'
		Me.pnDestra.AllowDrop = True
		Me.pnDestra.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnDestra.Appearance.Options.UseBackColor = True
		Me.pnDestra.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnDestra.Controls.Add(Me.pnGrid)
		Me.pnDestra.Controls.Add(Me.slMiddle)
		Me.pnDestra.Controls.Add(Me.pnEmail)
		Me.pnDestra.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnDestra.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnDestra.Location = New System.Drawing.Point(90, 104)
		Me.pnDestra.Name = "pnDestra"
		Me.pnDestra.NTSActiveTrasparency = True
		Me.pnDestra.Size = New System.Drawing.Size(680, 353)
		Me.pnDestra.TabIndex = 5
		Me.pnDestra.Text = "NtsPanel1"
		'
		'pnGrid
		'
		Me.pnGrid.AllowDrop = True
		Me.pnGrid.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnGrid.Appearance.Options.UseBackColor = True
		Me.pnGrid.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnGrid.Controls.Add(Me.pnGriglie)
		Me.pnGrid.Controls.Add(Me.pnRicerca)
		Me.pnGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnGrid.Location = New System.Drawing.Point(0, 0)
		Me.pnGrid.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
		Me.pnGrid.LookAndFeel.UseDefaultLookAndFeel = False
		Me.pnGrid.Name = "pnGrid"
		Me.pnGrid.NTSActiveTrasparency = True
		Me.pnGrid.Size = New System.Drawing.Size(680, 31)
		Me.pnGrid.TabIndex = 4
		Me.pnGrid.Text = "NtsPanel1"
		'
		'pnGriglie
		'
		Me.pnGriglie.AllowDrop = True
		Me.pnGriglie.Appearance.BackColor = System.Drawing.Color.Transparent
		Me.pnGriglie.Appearance.Options.UseBackColor = True
		Me.pnGriglie.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
		Me.pnGriglie.Controls.Add(Me.grCmai)
		Me.pnGriglie.Controls.Add(Me.grInvio)
		Me.pnGriglie.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnGriglie.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnGriglie.Location = New System.Drawing.Point(0, 26)
		Me.pnGriglie.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
		Me.pnGriglie.LookAndFeel.UseDefaultLookAndFeel = False
		Me.pnGriglie.Name = "pnGriglie"
		Me.pnGriglie.NTSActiveTrasparency = True
		Me.pnGriglie.Size = New System.Drawing.Size(680, 5)
		Me.pnGriglie.TabIndex = 5
		Me.pnGriglie.Text = "NtsPanel1"
		'
		'grCmai
		'
		Me.grCmai.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grCmai.EmbeddedNavigator.Name = ""
		Me.grCmai.Location = New System.Drawing.Point(3, -1)
		Me.grCmai.MainView = Me.grvCmai
		Me.grCmai.Name = "grCmai"
		Me.grCmai.Size = New System.Drawing.Size(677, 6)
		Me.grCmai.TabIndex = 2
		Me.grCmai.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCmai})
		'
		'grvCmai
		'
		Me.grvCmai.ActiveFilterEnabled = False
		Me.grvCmai.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.em_letta, Me.em_prior, Me.em_mailserver, Me.em_cartella, Me.em_nomemitt, Me.em_mitt, Me.em_oggetto, Me.em_dtorsent, Me.em_inoltrrepl, Me.em_codcrac, Me.em_tipork, Me.em_anno, Me.em_serie, Me.em_numord, Me.em_vers, Me.em_ogprogr, Me.em_codoppo, Me.em_opmitt, Me.em_leadmitt, Me.xx_sel, Me.xx_dest, Me.xx_nomedest, Me.xx_all})
		Me.grvCmai.Enabled = True
		Me.grvCmai.GridControl = Me.grCmai
		Me.grvCmai.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
		Me.grvCmai.MinRowHeight = 14
		Me.grvCmai.Name = "grvCmai"
		Me.grvCmai.NTSAllowDelete = True
		Me.grvCmai.NTSAllowInsert = True
		Me.grvCmai.NTSAllowUpdate = True
		Me.grvCmai.NTSMenuContext = Nothing
		Me.grvCmai.OptionsCustomization.AllowRowSizing = True
		Me.grvCmai.OptionsFilter.AllowFilterEditor = False
		Me.grvCmai.OptionsNavigation.EnterMoveNextColumn = True
		Me.grvCmai.OptionsNavigation.UseTabKey = False
		Me.grvCmai.OptionsSelection.EnableAppearanceFocusedRow = False
		Me.grvCmai.OptionsView.ColumnAutoWidth = False
		Me.grvCmai.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
		Me.grvCmai.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
		Me.grvCmai.OptionsView.ShowGroupPanel = False
		Me.grvCmai.RowHeight = 14
		'
		'em_letta
		'
		Me.em_letta.AppearanceCell.Options.UseBackColor = True
		Me.em_letta.AppearanceCell.Options.UseTextOptions = True
		Me.em_letta.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_letta.Caption = "Da leggere"
		Me.em_letta.Enabled = False
		Me.em_letta.FieldName = "em_letta"
		Me.em_letta.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_letta.Name = "em_letta"
		Me.em_letta.NTSRepositoryComboBox = Nothing
		Me.em_letta.NTSRepositoryItemCheck = Nothing
		Me.em_letta.NTSRepositoryItemMemo = Nothing
		Me.em_letta.NTSRepositoryItemText = Nothing
		Me.em_letta.OptionsColumn.AllowEdit = False
		Me.em_letta.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_letta.OptionsColumn.ReadOnly = True
		Me.em_letta.OptionsFilter.AllowFilter = False
		Me.em_letta.Visible = True
		Me.em_letta.VisibleIndex = 0
		Me.em_letta.Width = 20
		'
		'em_prior
		'
		Me.em_prior.AppearanceCell.Options.UseBackColor = True
		Me.em_prior.AppearanceCell.Options.UseTextOptions = True
		Me.em_prior.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_prior.Caption = "!"
		Me.em_prior.Enabled = False
		Me.em_prior.FieldName = "em_prior"
		Me.em_prior.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_prior.Name = "em_prior"
		Me.em_prior.NTSRepositoryComboBox = Nothing
		Me.em_prior.NTSRepositoryItemCheck = Nothing
		Me.em_prior.NTSRepositoryItemMemo = Nothing
		Me.em_prior.NTSRepositoryItemText = Nothing
		Me.em_prior.OptionsColumn.AllowEdit = False
		Me.em_prior.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_prior.OptionsColumn.ReadOnly = True
		Me.em_prior.OptionsFilter.AllowFilter = False
		Me.em_prior.Visible = True
		Me.em_prior.VisibleIndex = 1
		Me.em_prior.Width = 20
		'
		'em_mailserver
		'
		Me.em_mailserver.AppearanceCell.Options.UseBackColor = True
		Me.em_mailserver.AppearanceCell.Options.UseTextOptions = True
		Me.em_mailserver.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_mailserver.Caption = "Account"
		Me.em_mailserver.Enabled = False
		Me.em_mailserver.FieldName = "em_mailserver"
		Me.em_mailserver.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_mailserver.Name = "em_mailserver"
		Me.em_mailserver.NTSRepositoryComboBox = Nothing
		Me.em_mailserver.NTSRepositoryItemCheck = Nothing
		Me.em_mailserver.NTSRepositoryItemMemo = Nothing
		Me.em_mailserver.NTSRepositoryItemText = Nothing
		Me.em_mailserver.OptionsColumn.AllowEdit = False
		Me.em_mailserver.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_mailserver.OptionsColumn.ReadOnly = True
		Me.em_mailserver.OptionsFilter.AllowFilter = False
		Me.em_mailserver.Visible = True
		Me.em_mailserver.VisibleIndex = 2
		Me.em_mailserver.Width = 70
		'
		'em_cartella
		'
		Me.em_cartella.AppearanceCell.Options.UseBackColor = True
		Me.em_cartella.AppearanceCell.Options.UseTextOptions = True
		Me.em_cartella.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_cartella.Caption = "Cartella"
		Me.em_cartella.Enabled = False
		Me.em_cartella.FieldName = "em_cartella"
		Me.em_cartella.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_cartella.Name = "em_cartella"
		Me.em_cartella.NTSRepositoryComboBox = Nothing
		Me.em_cartella.NTSRepositoryItemCheck = Nothing
		Me.em_cartella.NTSRepositoryItemMemo = Nothing
		Me.em_cartella.NTSRepositoryItemText = Nothing
		Me.em_cartella.OptionsColumn.AllowEdit = False
		Me.em_cartella.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_cartella.OptionsColumn.ReadOnly = True
		Me.em_cartella.OptionsFilter.AllowFilter = False
		Me.em_cartella.Visible = True
		Me.em_cartella.VisibleIndex = 3
		Me.em_cartella.Width = 70
		'
		'em_nomemitt
		'
		Me.em_nomemitt.AppearanceCell.Options.UseBackColor = True
		Me.em_nomemitt.AppearanceCell.Options.UseTextOptions = True
		Me.em_nomemitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_nomemitt.Caption = "Nome Mittente"
		Me.em_nomemitt.Enabled = False
		Me.em_nomemitt.FieldName = "em_nomemitt"
		Me.em_nomemitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_nomemitt.Name = "em_nomemitt"
		Me.em_nomemitt.NTSRepositoryComboBox = Nothing
		Me.em_nomemitt.NTSRepositoryItemCheck = Nothing
		Me.em_nomemitt.NTSRepositoryItemMemo = Nothing
		Me.em_nomemitt.NTSRepositoryItemText = Nothing
		Me.em_nomemitt.OptionsColumn.AllowEdit = False
		Me.em_nomemitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_nomemitt.OptionsColumn.ReadOnly = True
		Me.em_nomemitt.OptionsFilter.AllowFilter = False
		Me.em_nomemitt.Visible = True
		Me.em_nomemitt.VisibleIndex = 4
		Me.em_nomemitt.Width = 120
		'
		'em_mitt
		'
		Me.em_mitt.AppearanceCell.Options.UseBackColor = True
		Me.em_mitt.AppearanceCell.Options.UseTextOptions = True
		Me.em_mitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_mitt.Caption = "E-mail mittente"
		Me.em_mitt.Enabled = False
		Me.em_mitt.FieldName = "em_mitt"
		Me.em_mitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_mitt.Name = "em_mitt"
		Me.em_mitt.NTSRepositoryComboBox = Nothing
		Me.em_mitt.NTSRepositoryItemCheck = Nothing
		Me.em_mitt.NTSRepositoryItemMemo = Nothing
		Me.em_mitt.NTSRepositoryItemText = Nothing
		Me.em_mitt.OptionsColumn.AllowEdit = False
		Me.em_mitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_mitt.OptionsColumn.ReadOnly = True
		Me.em_mitt.OptionsFilter.AllowFilter = False
		Me.em_mitt.Visible = True
		Me.em_mitt.VisibleIndex = 5
		Me.em_mitt.Width = 150
		'
		'em_oggetto
		'
		Me.em_oggetto.AppearanceCell.Options.UseBackColor = True
		Me.em_oggetto.AppearanceCell.Options.UseTextOptions = True
		Me.em_oggetto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_oggetto.Caption = "Oggetto"
		Me.em_oggetto.Enabled = False
		Me.em_oggetto.FieldName = "em_oggetto"
		Me.em_oggetto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_oggetto.Name = "em_oggetto"
		Me.em_oggetto.NTSRepositoryComboBox = Nothing
		Me.em_oggetto.NTSRepositoryItemCheck = Nothing
		Me.em_oggetto.NTSRepositoryItemMemo = Nothing
		Me.em_oggetto.NTSRepositoryItemText = Nothing
		Me.em_oggetto.OptionsColumn.AllowEdit = False
		Me.em_oggetto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_oggetto.OptionsColumn.ReadOnly = True
		Me.em_oggetto.OptionsFilter.AllowFilter = False
		Me.em_oggetto.Visible = True
		Me.em_oggetto.VisibleIndex = 6
		Me.em_oggetto.Width = 400
		'
		'em_dtorsent
		'
		Me.em_dtorsent.AppearanceCell.Options.UseBackColor = True
		Me.em_dtorsent.AppearanceCell.Options.UseTextOptions = True
		Me.em_dtorsent.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_dtorsent.Caption = "Data"
		Me.em_dtorsent.Enabled = False
		Me.em_dtorsent.FieldName = "em_dtorsent"
		Me.em_dtorsent.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_dtorsent.Name = "em_dtorsent"
		Me.em_dtorsent.NTSRepositoryComboBox = Nothing
		Me.em_dtorsent.NTSRepositoryItemCheck = Nothing
		Me.em_dtorsent.NTSRepositoryItemMemo = Nothing
		Me.em_dtorsent.NTSRepositoryItemText = Nothing
		Me.em_dtorsent.OptionsColumn.AllowEdit = False
		Me.em_dtorsent.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_dtorsent.OptionsColumn.ReadOnly = True
		Me.em_dtorsent.OptionsFilter.AllowFilter = False
		Me.em_dtorsent.Visible = True
		Me.em_dtorsent.VisibleIndex = 7
		Me.em_dtorsent.Width = 80
		'
		'em_inoltrrepl
		'
		Me.em_inoltrrepl.AppearanceCell.Options.UseBackColor = True
		Me.em_inoltrrepl.AppearanceCell.Options.UseTextOptions = True
		Me.em_inoltrrepl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_inoltrrepl.Caption = "Risposta\Inoltro"
		Me.em_inoltrrepl.Enabled = False
		Me.em_inoltrrepl.FieldName = "em_inoltrrepl"
		Me.em_inoltrrepl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_inoltrrepl.Name = "em_inoltrrepl"
		Me.em_inoltrrepl.NTSRepositoryComboBox = Nothing
		Me.em_inoltrrepl.NTSRepositoryItemCheck = Nothing
		Me.em_inoltrrepl.NTSRepositoryItemMemo = Nothing
		Me.em_inoltrrepl.NTSRepositoryItemText = Nothing
		Me.em_inoltrrepl.OptionsColumn.AllowEdit = False
		Me.em_inoltrrepl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_inoltrrepl.OptionsColumn.ReadOnly = True
		Me.em_inoltrrepl.OptionsFilter.AllowFilter = False
		Me.em_inoltrrepl.Visible = True
		Me.em_inoltrrepl.VisibleIndex = 10
		Me.em_inoltrrepl.Width = 80
		'
		'em_codcrac
		'
		Me.em_codcrac.AppearanceCell.Options.UseBackColor = True
		Me.em_codcrac.AppearanceCell.Options.UseTextOptions = True
		Me.em_codcrac.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_codcrac.Caption = "Attività"
		Me.em_codcrac.Enabled = False
		Me.em_codcrac.FieldName = "em_codcrac"
		Me.em_codcrac.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_codcrac.Name = "em_codcrac"
		Me.em_codcrac.NTSRepositoryComboBox = Nothing
		Me.em_codcrac.NTSRepositoryItemCheck = Nothing
		Me.em_codcrac.NTSRepositoryItemMemo = Nothing
		Me.em_codcrac.NTSRepositoryItemText = Nothing
		Me.em_codcrac.OptionsColumn.AllowEdit = False
		Me.em_codcrac.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_codcrac.OptionsColumn.ReadOnly = True
		Me.em_codcrac.OptionsFilter.AllowFilter = False
		Me.em_codcrac.Width = 70
		'
		'em_tipork
		'
		Me.em_tipork.AppearanceCell.Options.UseBackColor = True
		Me.em_tipork.AppearanceCell.Options.UseTextOptions = True
		Me.em_tipork.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_tipork.Caption = "Tipo"
		Me.em_tipork.Enabled = False
		Me.em_tipork.FieldName = "em_tipork"
		Me.em_tipork.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_tipork.Name = "em_tipork"
		Me.em_tipork.NTSRepositoryComboBox = Nothing
		Me.em_tipork.NTSRepositoryItemCheck = Nothing
		Me.em_tipork.NTSRepositoryItemMemo = Nothing
		Me.em_tipork.NTSRepositoryItemText = Nothing
		Me.em_tipork.OptionsColumn.AllowEdit = False
		Me.em_tipork.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_tipork.OptionsColumn.ReadOnly = True
		Me.em_tipork.OptionsFilter.AllowFilter = False
		Me.em_tipork.Width = 70
		'
		'em_anno
		'
		Me.em_anno.AppearanceCell.Options.UseBackColor = True
		Me.em_anno.AppearanceCell.Options.UseTextOptions = True
		Me.em_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_anno.Caption = "Anno"
		Me.em_anno.Enabled = False
		Me.em_anno.FieldName = "em_anno"
		Me.em_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_anno.Name = "em_anno"
		Me.em_anno.NTSRepositoryComboBox = Nothing
		Me.em_anno.NTSRepositoryItemCheck = Nothing
		Me.em_anno.NTSRepositoryItemMemo = Nothing
		Me.em_anno.NTSRepositoryItemText = Nothing
		Me.em_anno.OptionsColumn.AllowEdit = False
		Me.em_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_anno.OptionsColumn.ReadOnly = True
		Me.em_anno.OptionsFilter.AllowFilter = False
		Me.em_anno.Width = 70
		'
		'em_serie
		'
		Me.em_serie.AppearanceCell.Options.UseBackColor = True
		Me.em_serie.AppearanceCell.Options.UseTextOptions = True
		Me.em_serie.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_serie.Caption = "Serie"
		Me.em_serie.Enabled = False
		Me.em_serie.FieldName = "em_serie"
		Me.em_serie.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_serie.Name = "em_serie"
		Me.em_serie.NTSRepositoryComboBox = Nothing
		Me.em_serie.NTSRepositoryItemCheck = Nothing
		Me.em_serie.NTSRepositoryItemMemo = Nothing
		Me.em_serie.NTSRepositoryItemText = Nothing
		Me.em_serie.OptionsColumn.AllowEdit = False
		Me.em_serie.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_serie.OptionsColumn.ReadOnly = True
		Me.em_serie.OptionsFilter.AllowFilter = False
		Me.em_serie.Width = 70
		'
		'em_numord
		'
		Me.em_numord.AppearanceCell.Options.UseBackColor = True
		Me.em_numord.AppearanceCell.Options.UseTextOptions = True
		Me.em_numord.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_numord.Caption = "Numero"
		Me.em_numord.Enabled = False
		Me.em_numord.FieldName = "em_numord"
		Me.em_numord.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
		Me.em_numord.Name = "em_numord"
		Me.em_numord.NTSRepositoryComboBox = Nothing
		Me.em_numord.NTSRepositoryItemCheck = Nothing
		Me.em_numord.NTSRepositoryItemMemo = Nothing
		Me.em_numord.NTSRepositoryItemText = Nothing
		Me.em_numord.OptionsColumn.AllowEdit = False
		Me.em_numord.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
		Me.em_numord.OptionsColumn.ReadOnly = True
		Me.em_numord.OptionsFilter.AllowFilter = False
		'
		'em_vers
		'
		Me.em_vers.AppearanceCell.Options.UseBackColor = True
		Me.em_vers.AppearanceCell.Options.UseTextOptions = True
		Me.em_vers.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
		Me.em_vers.Caption = "Versione"
		Me.InitializeComponentColonne()
		Me.InitializeComponentPannelli()
		Me.InitializeComponentPannelliFiltro()
		Me.InitializeComponentBarre()
    End Sub

End Class
