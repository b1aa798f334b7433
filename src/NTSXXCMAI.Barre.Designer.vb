Partial Class NTSXXCMAI
    Inherits SytaVan.NTSUserControl

    Private Sub InitializeComponentBarre()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NTSXXCMAI))
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbGuida, Me.tlbEsci, Me.tlbCancella, Me.tlbRispondi, Me.tlbRispondiATutti, Me.tlbInoltra, Me.tlbComponi, Me.tlbNoLetta, Me.tlbStrumCalen, Me.tlbStrumenti, Me.tlbEmail, Me.NtsBarButtonItem1, Me.NtsBarButtonItem2, Me.NtsBarButtonItem3, Me.tlbSposta, Me.tlbMultiDitta, Me.tlbAggiorna, Me.tlbSelezionaTutto, Me.tlbDeselezionaTutto, Me.tlbStrumGriglia, Me.tlbApri, Me.tlbRisp, Me.tlbRispTutti, Me.tlbInoltr, Me.tlbComeDaLeggere, Me.tlbSeleziona, Me.tlbDeseleziona, Me.tlbFirma, Me.tlbConfigura, Me.tlbTree, Me.tlbNewDir, Me.tlbMovDir, Me.tlbDelDir, Me.tlbCondividi, Me.tlbEliminaCond, Me.tlbEliminaCondivisione, Me.tlbFiltro, Me.tlbRicerca, Me.tlbFiltroDoc, Me.tlbSpostaEmail, Me.tlbCancEmail, Me.tlbStampa, Me.tlbLetta, Me.tlbSvuotaCestino, Me.tlbPosta, Me.tlbCondivCalen, Me.tlbCalendario, Me.tlbRegole, Me.tlbVisSolo, Me.tlb1Mese, Me.tlb2Mesi, Me.tlb3Mesi, Me.tlb6Mesi, Me.tlbAnno, Me.tlbAnno2, Me.tlbTutte, Me.tlbRinominaCart, Me.tlbInviaRicevi, Me.tlbOpzioni, Me.tlbAzioni, Me.tlbBloccaMitt, Me.tlbBloccaDom, Me.tlbSbloccaMitt, Me.tlbSbloccaDom, Me.tlbInfoDate, Me.tlbSincImap, Me.tlbRiscarica})
        Me.NtsBarManager1.MaxItemId = 85
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbPosta, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInviaRicevi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbComponi, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbSposta, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRispondi, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRispondiATutti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInoltra), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNoLetta, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCalendario, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbStrumCalen, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampa, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbTree, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbStrumGriglia, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInfoDate)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbPosta
        '
        Me.tlbPosta.Caption = "Posta"
        Me.tlbPosta.Glyph = CType(resources.GetObject("tlbPosta.Glyph"), System.Drawing.Image)
        Me.tlbPosta.GlyphPath = ""
        Me.tlbPosta.Hint = "Vai alla posta"
        Me.tlbPosta.Id = 59
        Me.tlbPosta.Name = "tlbPosta"
        Me.tlbPosta.Visible = False
        '
        'tlbInviaRicevi
        '
        Me.tlbInviaRicevi.Caption = "Ricevi"
        Me.tlbInviaRicevi.Glyph = CType(resources.GetObject("tlbInviaRicevi.Glyph"), System.Drawing.Image)
        Me.tlbInviaRicevi.GlyphPath = ""
        Me.tlbInviaRicevi.Hint = "Ricevi"
        Me.tlbInviaRicevi.Id = 75
        Me.tlbInviaRicevi.Name = "tlbInviaRicevi"
        Me.tlbInviaRicevi.Visible = True
        '
        'tlbComponi
        '
        Me.tlbComponi.Caption = "Componi"
        Me.tlbComponi.Description = "Nuova e-mail"
        Me.tlbComponi.Glyph = CType(resources.GetObject("tlbComponi.Glyph"), System.Drawing.Image)
        Me.tlbComponi.GlyphPath = ""
        Me.tlbComponi.Hint = "Componi e-mail"
        Me.tlbComponi.Id = 7
        Me.tlbComponi.Name = "tlbComponi"
        Me.tlbComponi.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Description = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.GlyphPath = ""
        Me.tlbCancella.Hint = "Cancella"
        Me.tlbCancella.Id = 2
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbSposta
        '
        Me.tlbSposta.Caption = "Sposta nella cartella"
        Me.tlbSposta.Description = "Sposta nella cartella"
        Me.tlbSposta.Glyph = CType(resources.GetObject("tlbSposta.Glyph"), System.Drawing.Image)
        Me.tlbSposta.GlyphPath = ""
        Me.tlbSposta.Hint = "Sposta e-mail nella cartella"
        Me.tlbSposta.Id = 25
        Me.tlbSposta.Name = "tlbSposta"
        Me.tlbSposta.Visible = False
        '
        'tlbRispondi
        '
        Me.tlbRispondi.Caption = "Rispondi"
        Me.tlbRispondi.Description = "Rispondi"
        Me.tlbRispondi.Glyph = CType(resources.GetObject("tlbRispondi.Glyph"), System.Drawing.Image)
        Me.tlbRispondi.GlyphPath = ""
        Me.tlbRispondi.Hint = "Rispondi"
        Me.tlbRispondi.Id = 4
        Me.tlbRispondi.Name = "tlbRispondi"
        Me.tlbRispondi.Visible = True
        '
        'tlbRispondiATutti
        '
        Me.tlbRispondiATutti.Caption = "Rispondi a tutti"
        Me.tlbRispondiATutti.Description = "Rispondi a tutti"
        Me.tlbRispondiATutti.Glyph = CType(resources.GetObject("tlbRispondiATutti.Glyph"), System.Drawing.Image)
        Me.tlbRispondiATutti.GlyphPath = ""
        Me.tlbRispondiATutti.Hint = "Rispondi a tutti"
        Me.tlbRispondiATutti.Id = 5
        Me.tlbRispondiATutti.Name = "tlbRispondiATutti"
        Me.tlbRispondiATutti.Visible = True
        '
        'tlbInoltra
        '
        Me.tlbInoltra.Caption = "Inoltra"
        Me.tlbInoltra.Description = "Inoltra"
        Me.tlbInoltra.Glyph = CType(resources.GetObject("tlbInoltra.Glyph"), System.Drawing.Image)
        Me.tlbInoltra.GlyphPath = ""
        Me.tlbInoltra.Hint = "Inoltra"
        Me.tlbInoltra.Id = 6
        Me.tlbInoltra.Name = "tlbInoltra"
        Me.tlbInoltra.Visible = True
        '
        'tlbNoLetta
        '
        Me.tlbNoLetta.Caption = "Segna da leggere"
        Me.tlbNoLetta.Description = "Segna da leggere"
        Me.tlbNoLetta.Glyph = CType(resources.GetObject("tlbNoLetta.Glyph"), System.Drawing.Image)
        Me.tlbNoLetta.GlyphPath = ""
        Me.tlbNoLetta.Hint = "Segna da leggere\Come già letta"
        Me.tlbNoLetta.Id = 8
        Me.tlbNoLetta.Name = "tlbNoLetta"
        Me.tlbNoLetta.Visible = True
        '
        'tlbCalendario
        '
        Me.tlbCalendario.Caption = "Agenda"
        Me.tlbCalendario.Glyph = CType(resources.GetObject("tlbCalendario.Glyph"), System.Drawing.Image)
        Me.tlbCalendario.GlyphPath = ""
        Me.tlbCalendario.Hint = "Vai all'agenda"
        Me.tlbCalendario.Id = 65
        Me.tlbCalendario.Name = "tlbCalendario"
        Me.tlbCalendario.Visible = True
        '
        'tlbStrumCalen
        '
        Me.tlbStrumCalen.Caption = "Strumenti Calendario"
        Me.tlbStrumCalen.Glyph = CType(resources.GetObject("tlbStrumCalen.Glyph"), System.Drawing.Image)
        Me.tlbStrumCalen.GlyphPath = ""
        Me.tlbStrumCalen.Id = 60
        Me.tlbStrumCalen.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCondivCalen)})
        Me.tlbStrumCalen.Name = "tlbStrumCalen"
        Me.tlbStrumCalen.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumCalen.Visible = False
        '
        'tlbCondivCalen
        '
        Me.tlbCondivCalen.Caption = "Condivisione agenda"
        Me.tlbCondivCalen.GlyphPath = ""
        Me.tlbCondivCalen.Id = 61
        Me.tlbCondivCalen.Name = "tlbCondivCalen"
        Me.tlbCondivCalen.Visible = True
        '
        'tlbStrumenti
        '
        Me.tlbStrumenti.Caption = "Strumenti Posta"
        Me.tlbStrumenti.Glyph = CType(resources.GetObject("tlbStrumenti.Glyph"), System.Drawing.Image)
        Me.tlbStrumenti.GlyphPath = ""
        Me.tlbStrumenti.Id = 11
        Me.tlbStrumenti.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEmail), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAggiorna), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFiltro), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbFiltroDoc, False), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbRicerca, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisSolo), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbMultiDitta, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbFirma, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbConfigura), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbOpzioni), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRegole), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSelezionaTutto, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDeselezionaTutto)})
        Me.tlbStrumenti.Name = "tlbStrumenti"
        Me.tlbStrumenti.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        Me.tlbStrumenti.Visible = True
        '
        'tlbEmail
        '
        Me.tlbEmail.Caption = "Anteprima e-mail"
        Me.tlbEmail.GlyphPath = ""
        Me.tlbEmail.Id = 12
        Me.tlbEmail.Name = "tlbEmail"
        Me.tlbEmail.NTSIsCheckBox = True
        Me.tlbEmail.Visible = True
        '
        'tlbAggiorna
        '
        Me.tlbAggiorna.Caption = "Agg. automatico griglia e-mail"
        Me.tlbAggiorna.GlyphPath = ""
        Me.tlbAggiorna.Id = 27
        Me.tlbAggiorna.Name = "tlbAggiorna"
        Me.tlbAggiorna.NTSIsCheckBox = True
        Me.tlbAggiorna.Visible = True
        '
        'tlbFiltro
        '
        Me.tlbFiltro.Caption = "Visualizza filtri estesi"
        Me.tlbFiltro.GlyphPath = ""
        Me.tlbFiltro.Id = 51
        Me.tlbFiltro.Name = "tlbFiltro"
        Me.tlbFiltro.NTSIsCheckBox = True
        Me.tlbFiltro.Visible = True
        '
        'tlbFiltroDoc
        '
        Me.tlbFiltroDoc.Caption = "Visualizza filtro documenti"
        Me.tlbFiltroDoc.GlyphPath = ""
        Me.tlbFiltroDoc.Id = 53
        Me.tlbFiltroDoc.Name = "tlbFiltroDoc"
        Me.tlbFiltroDoc.NTSIsCheckBox = True
        Me.tlbFiltroDoc.Visible = False
        '
        'tlbRicerca
        '
        Me.tlbRicerca.Caption = "Ricerca veloce"
        Me.tlbRicerca.GlyphPath = ""
        Me.tlbRicerca.Id = 52
        Me.tlbRicerca.Name = "tlbRicerca"
        Me.tlbRicerca.NTSIsCheckBox = True
        Me.tlbRicerca.Visible = False
        '
        'tlbVisSolo
        '
        Me.tlbVisSolo.Caption = "Visualizza solo le e-mail"
        Me.tlbVisSolo.GlyphPath = ""
        Me.tlbVisSolo.Id = 67
        Me.tlbVisSolo.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlb1Mese), New DevExpress.XtraBars.LinkPersistInfo(Me.tlb2Mesi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlb3Mesi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlb6Mesi), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAnno), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAnno2), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbTutte)})
        Me.tlbVisSolo.Name = "tlbVisSolo"
        Me.tlbVisSolo.Visible = True
        '
        'tlb1Mese
        '
        Me.tlb1Mese.Caption = "Dell'ultimo mese"
        Me.tlb1Mese.GlyphPath = ""
        Me.tlb1Mese.Id = 68
        Me.tlb1Mese.Name = "tlb1Mese"
        Me.tlb1Mese.NTSIsCheckBox = True
        Me.tlb1Mese.Visible = True
        '
        'tlb2Mesi
        '
        Me.tlb2Mesi.Caption = "Degli ultimi 2 mesi"
        Me.tlb2Mesi.GlyphPath = ""
        Me.tlb2Mesi.Id = 69
        Me.tlb2Mesi.Name = "tlb2Mesi"
        Me.tlb2Mesi.NTSIsCheckBox = True
        Me.tlb2Mesi.Visible = True
        '
        'tlb3Mesi
        '
        Me.tlb3Mesi.Caption = "Degli ultimi 3 mesi"
        Me.tlb3Mesi.GlyphPath = ""
        Me.tlb3Mesi.Id = 70
        Me.tlb3Mesi.Name = "tlb3Mesi"
        Me.tlb3Mesi.NTSIsCheckBox = True
        Me.tlb3Mesi.Visible = True
        '
        'tlb6Mesi
        '
        Me.tlb6Mesi.Caption = "Degli ultimi 6 mesi"
        Me.tlb6Mesi.GlyphPath = ""
        Me.tlb6Mesi.Id = 71
        Me.tlb6Mesi.Name = "tlb6Mesi"
        Me.tlb6Mesi.NTSIsCheckBox = True
        Me.tlb6Mesi.Visible = True
        '
        'tlbAnno
        '
        Me.tlbAnno.Caption = "Dell'ultimo anno"
        Me.tlbAnno.GlyphPath = ""
        Me.tlbAnno.Id = 72
        Me.tlbAnno.Name = "tlbAnno"
        Me.tlbAnno.NTSIsCheckBox = True
        Me.tlbAnno.Visible = True
        '
        'tlbAnno2
        '
        Me.tlbAnno2.Caption = "Degli ultimi 2 anni"
        Me.tlbAnno2.GlyphPath = ""
        Me.tlbAnno2.Id = 73
        Me.tlbAnno2.Name = "tlbAnno2"
        Me.tlbAnno2.NTSIsCheckBox = True
        Me.tlbAnno2.Visible = True
        '
        'tlbTutte
        '
        Me.tlbTutte.Caption = "Tutte"
        Me.tlbTutte.GlyphPath = ""
        Me.tlbTutte.Id = 74
        Me.tlbTutte.Name = "tlbTutte"
        Me.tlbTutte.NTSIsCheckBox = True
        Me.tlbTutte.Visible = True
        '
        'tlbMultiDitta
        '
        Me.tlbMultiDitta.Caption = "Abilita Multiditta"
        Me.tlbMultiDitta.GlyphPath = ""
        Me.tlbMultiDitta.Id = 26
        Me.tlbMultiDitta.Name = "tlbMultiDitta"
        Me.tlbMultiDitta.NTSIsCheckBox = True
        Me.tlbMultiDitta.Visible = False
        '
        'tlbFirma
        '
        Me.tlbFirma.Caption = "Modifica firma"
        Me.tlbFirma.GlyphPath = ""
        Me.tlbFirma.Id = 38
        Me.tlbFirma.Name = "tlbFirma"
        Me.tlbFirma.Visible = True
        '
        'tlbConfigura
        '
        Me.tlbConfigura.Caption = "Configura server di posta"
        Me.tlbConfigura.GlyphPath = ""
        Me.tlbConfigura.Id = 40
        Me.tlbConfigura.Name = "tlbConfigura"
        Me.tlbConfigura.Visible = True
        '
        'tlbOpzioni
        '
        Me.tlbOpzioni.Caption = "Opzioni"
        Me.tlbOpzioni.GlyphPath = ""
        Me.tlbOpzioni.Id = 76
        Me.tlbOpzioni.Name = "tlbOpzioni"
        Me.tlbOpzioni.Visible = True
        '
        'tlbRegole
        '
        Me.tlbRegole.Caption = "Regole"
        Me.tlbRegole.GlyphPath = ""
        Me.tlbRegole.Id = 66
        Me.tlbRegole.Name = "tlbRegole"
        Me.tlbRegole.Visible = True
        '
        'tlbSelezionaTutto
        '
        Me.tlbSelezionaTutto.Caption = "Seleziona tutte le e-mail"
        Me.tlbSelezionaTutto.GlyphPath = ""
        Me.tlbSelezionaTutto.Id = 28
        Me.tlbSelezionaTutto.Name = "tlbSelezionaTutto"
        Me.tlbSelezionaTutto.Visible = True
        '
        'tlbDeselezionaTutto
        '
        Me.tlbDeselezionaTutto.Caption = "Deseleziona tutte le e-mail"
        Me.tlbDeselezionaTutto.GlyphPath = ""
        Me.tlbDeselezionaTutto.Id = 29
        Me.tlbDeselezionaTutto.Name = "tlbDeselezionaTutto"
        Me.tlbDeselezionaTutto.Visible = True
        '
        'tlbStampa
        '
        Me.tlbStampa.Caption = "Stampa a video"
        Me.tlbStampa.Enabled = False
        Me.tlbStampa.Glyph = CType(resources.GetObject("tlbStampa.Glyph"), System.Drawing.Image)
        Me.tlbStampa.GlyphPath = ""
        Me.tlbStampa.Id = 56
        Me.tlbStampa.Name = "tlbStampa"
        Me.tlbStampa.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.GlyphPath = ""
        Me.tlbGuida.Hint = "Guida"
        Me.tlbGuida.Id = 0
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.GlyphPath = ""
        Me.tlbEsci.Hint = "Esci"
        Me.tlbEsci.Id = 1
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'tlbTree
        '
        Me.tlbTree.Caption = "TreeView Aggiungi"
        Me.tlbTree.GlyphPath = ""
        Me.tlbTree.Id = 41
        Me.tlbTree.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.tlbSvuotaCestino, False), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNewDir, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRinominaCart), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbMovDir), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDelDir), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCondividi, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEliminaCondivisione), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSincImap)})
        Me.tlbTree.Name = "tlbTree"
        Me.tlbTree.Visible = False
        '
        'tlbSvuotaCestino
        '
        Me.tlbSvuotaCestino.Caption = "Svuota Cestino"
        Me.tlbSvuotaCestino.GlyphPath = ""
        Me.tlbSvuotaCestino.Id = 58
        Me.tlbSvuotaCestino.Name = "tlbSvuotaCestino"
        Me.tlbSvuotaCestino.Visible = False
        '
        'tlbNewDir
        '
        Me.tlbNewDir.Caption = "Nuova"
        Me.tlbNewDir.GlyphPath = ""
        Me.tlbNewDir.Id = 43
        Me.tlbNewDir.Name = "tlbNewDir"
        Me.tlbNewDir.Visible = True
        '
        'tlbRinominaCart
        '
        Me.tlbRinominaCart.Caption = "Rinomina"
        Me.tlbRinominaCart.GlyphPath = ""
        Me.tlbRinominaCart.Id = 74
        Me.tlbRinominaCart.Name = "tlbRinominaCart"
        Me.tlbRinominaCart.Visible = True
        '
        'tlbMovDir
        '
        Me.tlbMovDir.Caption = "Sposta"
        Me.tlbMovDir.GlyphPath = ""
        Me.tlbMovDir.Id = 44
        Me.tlbMovDir.Name = "tlbMovDir"
        Me.tlbMovDir.Visible = True
        '
        'tlbDelDir
        '
        Me.tlbDelDir.Caption = "Cancella"
        Me.tlbDelDir.GlyphPath = ""
        Me.tlbDelDir.Id = 45
        Me.tlbDelDir.Name = "tlbDelDir"
        Me.tlbDelDir.Visible = True
        '
        'tlbCondividi
        '
        Me.tlbCondividi.Caption = "Condividi"
        Me.tlbCondividi.GlyphPath = ""
        Me.tlbCondividi.Id = 46
        Me.tlbCondividi.Name = "tlbCondividi"
        Me.tlbCondividi.Visible = True
        '
        'tlbEliminaCondivisione
        '
        Me.tlbEliminaCondivisione.Caption = "Elimina condivisione"
        Me.tlbEliminaCondivisione.GlyphPath = ""
        Me.tlbEliminaCondivisione.Id = 50
        Me.tlbEliminaCondivisione.Name = "tlbEliminaCondivisione"
        Me.tlbEliminaCondivisione.Visible = True
        '
        'tlbSincImap
        '
        Me.tlbSincImap.Caption = "Sincronizza cartella con server di posta"
        Me.tlbSincImap.GlyphPath = ""
        Me.tlbSincImap.Id = 83
        Me.tlbSincImap.Name = "tlbSincImap"
        Me.tlbSincImap.NTSIsCheckBox = False
        Me.tlbSincImap.Visible = True
        '
        'tlbStrumGriglia
        '
        Me.tlbStrumGriglia.Caption = "Strumenti Griglia"
        Me.tlbStrumGriglia.GlyphPath = ""
        Me.tlbStrumGriglia.Id = 30
        Me.tlbStrumGriglia.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApri), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRisp, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRispTutti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbInoltr), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancEmail, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSpostaEmail), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbComeDaLeggere), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbLetta), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbAzioni, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSeleziona, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDeseleziona), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRiscarica, True)})
        Me.tlbStrumGriglia.Name = "tlbStrumGriglia"
        Me.tlbStrumGriglia.Visible = False
        '
        'tlbApri
        '
        Me.tlbApri.Caption = "Apri"
        Me.tlbApri.GlyphPath = ""
        Me.tlbApri.Id = 31
        Me.tlbApri.Name = "tlbApri"
        Me.tlbApri.Visible = True
        '
        'tlbRisp
        '
        Me.tlbRisp.Caption = "Rispondi"
        Me.tlbRisp.GlyphPath = ""
        Me.tlbRisp.Id = 32
        Me.tlbRisp.Name = "tlbRisp"
        Me.tlbRisp.Visible = True
        '
        'tlbRispTutti
        '
        Me.tlbRispTutti.Caption = "Rispondi a tutti"
        Me.tlbRispTutti.GlyphPath = ""
        Me.tlbRispTutti.Id = 33
        Me.tlbRispTutti.Name = "tlbRispTutti"
        Me.tlbRispTutti.Visible = True
        '
        'tlbInoltr
        '
        Me.tlbInoltr.Caption = "Inoltra"
        Me.tlbInoltr.GlyphPath = ""
        Me.tlbInoltr.Id = 34
        Me.tlbInoltr.Name = "tlbInoltr"
        Me.tlbInoltr.Visible = True
        '
        'tlbCancEmail
        '
        Me.tlbCancEmail.Caption = "Cancella"
        Me.tlbCancEmail.GlyphPath = ""
        Me.tlbCancEmail.Id = 55
        Me.tlbCancEmail.Name = "tlbCancEmail"
        Me.tlbCancEmail.Visible = True
        '
        'tlbSpostaEmail
        '
        Me.tlbSpostaEmail.Caption = "Sposta nella cartella"
        Me.tlbSpostaEmail.GlyphPath = ""
        Me.tlbSpostaEmail.Id = 54
        Me.tlbSpostaEmail.Name = "tlbSpostaEmail"
        Me.tlbSpostaEmail.Visible = True
        '
        'tlbComeDaLeggere
        '
        Me.tlbComeDaLeggere.Caption = "Segna come da leggere"
        Me.tlbComeDaLeggere.GlyphPath = ""
        Me.tlbComeDaLeggere.Id = 35
        Me.tlbComeDaLeggere.Name = "tlbComeDaLeggere"
        Me.tlbComeDaLeggere.Visible = True
        '
        'tlbLetta
        '
        Me.tlbLetta.Caption = "Segna come letta"
        Me.tlbLetta.GlyphPath = ""
        Me.tlbLetta.Id = 57
        Me.tlbLetta.Name = "tlbLetta"
        Me.tlbLetta.Visible = True
        '
        'tlbAzioni
        '
        Me.tlbAzioni.Caption = "Azioni"
        Me.tlbAzioni.GlyphPath = ""
        Me.tlbAzioni.Id = 77
        Me.tlbAzioni.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbBloccaMitt), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbBloccaDom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSbloccaMitt, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSbloccaDom)})
        Me.tlbAzioni.Name = "tlbAzioni"
        Me.tlbAzioni.Visible = True
        '
        'tlbBloccaMitt
        '
        Me.tlbBloccaMitt.Caption = "Blocca mittente"
        Me.tlbBloccaMitt.GlyphPath = ""
        Me.tlbBloccaMitt.Id = 78
        Me.tlbBloccaMitt.Name = "tlbBloccaMitt"
        Me.tlbBloccaMitt.Visible = True
        '
        'tlbBloccaDom
        '
        Me.tlbBloccaDom.Caption = "Blocca dominio"
        Me.tlbBloccaDom.GlyphPath = ""
        Me.tlbBloccaDom.Id = 79
        Me.tlbBloccaDom.Name = "tlbBloccaDom"
        Me.tlbBloccaDom.Visible = True
        '
        'tlbSbloccaMitt
        '
        Me.tlbSbloccaMitt.Caption = "Sblocca mittente"
        Me.tlbSbloccaMitt.GlyphPath = ""
        Me.tlbSbloccaMitt.Id = 80
        Me.tlbSbloccaMitt.Name = "tlbSbloccaMitt"
        Me.tlbSbloccaMitt.Visible = True
        '
        'tlbSbloccaDom
        '
        Me.tlbSbloccaDom.Caption = "Sblocca dominio"
        Me.tlbSbloccaDom.GlyphPath = ""
        Me.tlbSbloccaDom.Id = 81
        Me.tlbSbloccaDom.Name = "tlbSbloccaDom"
        Me.tlbSbloccaDom.Visible = True
        '
        'tlbSeleziona
        '
        Me.tlbSeleziona.Caption = "Seleziona tutte le e-mail"
        Me.tlbSeleziona.GlyphPath = ""
        Me.tlbSeleziona.Id = 36
        Me.tlbSeleziona.Name = "tlbSeleziona"
        Me.tlbSeleziona.Visible = True
        '
        'tlbDeseleziona
        '
        Me.tlbDeseleziona.Caption = "Deseleziona tutte le e-mail"
        Me.tlbDeseleziona.GlyphPath = ""
        Me.tlbDeseleziona.Id = 37
        Me.tlbDeseleziona.Name = "tlbDeseleziona"
        Me.tlbDeseleziona.Visible = True
        '
        'tlbRiscarica
        '
        Me.tlbRiscarica.Caption = "Riscarica"
        Me.tlbRiscarica.GlyphPath = ""
        Me.tlbRiscarica.Id = 84
        Me.tlbRiscarica.Name = "tlbRiscarica"
        Me.tlbRiscarica.Visible = True
        '
        'tlbInfoDate
        '
        Me.tlbInfoDate.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tlbInfoDate.Caption = "tlbInfoDate"
        Me.tlbInfoDate.GlyphPath = ""
        Me.tlbInfoDate.Id = 82
        Me.tlbInfoDate.Name = "tlbInfoDate"
        Me.tlbInfoDate.Visible = True
        '
        'NtsBarButtonItem1
        '
        Me.NtsBarButtonItem1.GlyphPath = ""
        Me.NtsBarButtonItem1.Id = 22
        Me.NtsBarButtonItem1.Name = "NtsBarButtonItem1"
        Me.NtsBarButtonItem1.Visible = True
        '
        'NtsBarButtonItem2
        '
        Me.NtsBarButtonItem2.GlyphPath = ""
        Me.NtsBarButtonItem2.Id = 23
        Me.NtsBarButtonItem2.Name = "NtsBarButtonItem2"
        Me.NtsBarButtonItem2.Visible = True
        '
        'NtsBarButtonItem3
        '
        Me.NtsBarButtonItem3.GlyphPath = ""
        Me.NtsBarButtonItem3.Id = 24
        Me.NtsBarButtonItem3.Name = "NtsBarButtonItem3"
        Me.NtsBarButtonItem3.Visible = True
        '
        'tlbEliminaCond
        '
        Me.tlbEliminaCond.Caption = "Elimina condivisione"
        Me.tlbEliminaCond.GlyphPath = ""
        Me.tlbEliminaCond.Id = 47
        Me.tlbEliminaCond.Name = "tlbEliminaCond"
        Me.tlbEliminaCond.Visible = True
        '
        'NtsBarSubItem1
        '
        Me.NtsBarSubItem1.GlyphPath = ""
        Me.NtsBarSubItem1.Id = 21
        Me.NtsBarSubItem1.Name = "NtsBarSubItem1"
        Me.NtsBarSubItem1.Visible = True
        '
        'NtsBarManager2
        '
        Me.NtsBarManager2.AllowCustomization = False
        Me.NtsBarManager2.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.NtsBar1})
        Me.NtsBarManager2.DockControls.Add(Me.BarDockControl1)
        Me.NtsBarManager2.DockControls.Add(Me.BarDockControl2)
        Me.NtsBarManager2.DockControls.Add(Me.BarDockControl3)
        Me.NtsBarManager2.DockControls.Add(Me.BarDockControl4)
        Me.NtsBarManager2.Form = Me.pnMenu
        Me.NtsBarManager2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovaCartella, Me.tlbCancellaCartella, Me.tlbSpostaCartella, Me.tlbRinominaCartella})
        Me.NtsBarManager2.MaxItemId = 5
        '
        'NtsBar1
        '
        Me.NtsBar1.BarName = "tlbCartelle"
        Me.NtsBar1.DockCol = 0
        Me.NtsBar1.DockRow = 0
        Me.NtsBar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.NtsBar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovaCartella, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRinominaCartella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSpostaCartella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancellaCartella)})
        Me.NtsBar1.OptionsBar.AllowQuickCustomization = False
        Me.NtsBar1.OptionsBar.DisableClose = True
        Me.NtsBar1.OptionsBar.DrawDragBorder = False
        Me.NtsBar1.OptionsBar.UseWholeRow = True
        Me.NtsBar1.Text = "tlbCartelle"
        '
        'tlbNuovaCartella
        '
        Me.tlbNuovaCartella.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tlbNuovaCartella.Caption = "Nuova Cartella"
        Me.tlbNuovaCartella.Glyph = CType(resources.GetObject("tlbNuovaCartella.Glyph"), System.Drawing.Image)
        Me.tlbNuovaCartella.GlyphPath = ""
        Me.tlbNuovaCartella.Hint = "Nuova cartella"
        Me.tlbNuovaCartella.Id = 0
        Me.tlbNuovaCartella.Name = "tlbNuovaCartella"
        Me.tlbNuovaCartella.Visible = True
        '
        'tlbRinominaCartella
        '
        Me.tlbRinominaCartella.Caption = "Rinomina"
        Me.tlbRinominaCartella.Glyph = CType(resources.GetObject("tlbRinominaCartella.Glyph"), System.Drawing.Image)
        Me.tlbRinominaCartella.GlyphPath = ""
        Me.tlbRinominaCartella.Hint = "Rinomina"
        Me.tlbRinominaCartella.Id = 4
        Me.tlbRinominaCartella.Name = "tlbRinominaCartella"
        Me.tlbRinominaCartella.Visible = True
        '
        'tlbSpostaCartella
        '
        Me.tlbSpostaCartella.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tlbSpostaCartella.Caption = "Sposta Cartella"
        Me.tlbSpostaCartella.Glyph = CType(resources.GetObject("tlbSpostaCartella.Glyph"), System.Drawing.Image)
        Me.tlbSpostaCartella.GlyphPath = ""
        Me.tlbSpostaCartella.Hint = "Sposta cartella"
        Me.tlbSpostaCartella.Id = 2
        Me.tlbSpostaCartella.Name = "tlbSpostaCartella"
        Me.tlbSpostaCartella.Visible = True
        '
        'tlbCancellaCartella
        '
        Me.tlbCancellaCartella.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tlbCancellaCartella.Caption = "Cancella Cartella"
        Me.tlbCancellaCartella.Glyph = CType(resources.GetObject("tlbCancellaCartella.Glyph"), System.Drawing.Image)
        Me.tlbCancellaCartella.GlyphPath = ""
        Me.tlbCancellaCartella.Hint = "Cancella cartella"
        Me.tlbCancellaCartella.Id = 1
        Me.tlbCancellaCartella.Name = "tlbCancellaCartella"
        Me.tlbCancellaCartella.Visible = True
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'tmAggiorna
        '
        Me.tmAggiorna.Interval = 3000
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Text = "NotifyIcon1"
        Me.NotifyIcon1.Visible = True
        '
        'tmLetta
        '
        Me.tmLetta.Interval = 3000
        '
        'NTSXXCMAI
        '
        Me.Controls.Add(Me.pnTutto)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Name = "NTSXXCMAI"
        Me.Size = New System.Drawing.Size(770, 517)
        CType(Me.pnTutto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTutto.ResumeLayout(False)
        CType(Me.pnPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPlan.ResumeLayout(False)
        CType(Me.pnCmai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCmai.ResumeLayout(False)
        CType(Me.pnDestra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDestra.ResumeLayout(False)
        CType(Me.pnGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGrid.ResumeLayout(False)
        CType(Me.pnGriglie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnGriglie.ResumeLayout(False)
        CType(Me.grCmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCmai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grInvio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvInvio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnRicerca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnRicerca.ResumeLayout(False)
        Me.pnRicerca.PerformLayout()
        CType(Me.ckNomeAllegato.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckMessaggio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckOggetto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edRicerca.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnEmail.ResumeLayout(False)
        CType(Me.pnTreeview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTreeview.ResumeLayout(False)
        CType(Me.grAttivit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAttivit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltroDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltroDoc.ResumeLayout(False)
        Me.pnFiltroDoc.PerformLayout()
        CType(Me.pnCampagna, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnCampagna.ResumeLayout(False)
        Me.pnCampagna.PerformLayout()
        CType(Me.edCampagna.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnOpportun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnOpportun.ResumeLayout(False)
        Me.pnOpportun.PerformLayout()
        CType(Me.edEm_codoppo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnAttivit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnAttivit.ResumeLayout(False)
        Me.pnAttivit.PerformLayout()
        CType(Me.edEm_codcrac.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnChiam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnChiam.ResumeLayout(False)
        Me.pnChiam.PerformLayout()
        CType(Me.edEm_codchia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnContr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnContr.ResumeLayout(False)
        Me.pnContr.PerformLayout()
        CType(Me.edEm_numcontr.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDoc.ResumeLayout(False)
        Me.pnDoc.PerformLayout()
        CType(Me.edConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEm_numrata.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEm_serie.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEm_numord.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEm_anno.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.edEm_vers.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckNoCartDoc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipork.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltro.ResumeLayout(False)
        Me.pnFiltro.PerformLayout()
        CType(Me.pnFiltroOperat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltroOperat.ResumeLayout(False)
        Me.pnFiltroOperat.PerformLayout()
        CType(Me.edFiltroOperat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ckNoCartelle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltroConto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltroConto.ResumeLayout(False)
        Me.pnFiltroConto.PerformLayout()
        CType(Me.edFiltroConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFiltroConto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbTipoFiltro.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltroLead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltroLead.ResumeLayout(False)
        Me.pnFiltroLead.PerformLayout()
        CType(Me.edFiltroLead.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbFiltroLead.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnFiltroEmail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnFiltroEmail.ResumeLayout(False)
        Me.pnFiltroEmail.PerformLayout()
        CType(Me.edFiltroEmail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
