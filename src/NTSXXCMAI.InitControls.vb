' Constructor and setup for an e-mail user control that hosts two e-mail grids with the same
' columns, an upcoming-activities grid, filter panels, a calendar and an e-mail viewer. The
' constructor gives every state field a starting value and then builds the designer controls.
' InitControls is meant to run afterwards, once oParent has been assigned, because it reads
' oParent from its first line. It sets toolbar icons, configures grid columns and filter editors,
' wires the calendar and the viewer, and stacks the alternative panels. GestisciEventiEntity
' handles one event type itself and hands every other one to oParent.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraBars

Imports SytaVan.CLN__STD

Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

    ''' <summary>
    ''' Every state field gets a value before InitializeComponent builds the controls. oParent
    ''' starts as Nothing, so InitControls and GestisciEventiEntity fail until the owner assigns it.
    ''' The minimum size is taken from the size the designer leaves, so the control can grow but
    ''' never shrink below its designed layout.
    ''' </summary>
    Sub New()
        MyBase.New()
        dsCmai = New DataSet
        dcCmai = New BindingSource
        dcInvio = New BindingSource
        _strDittaInUso = ""
        oParent = Nothing
        mnuPopEmail = New NTSPopupMenu
        mnuPopCartella = New NTSPopupMenu
        mnuPopCartAltr = New NTSPopupMenu
        bOnlyRead = False
        arListaEmail = New ArrayList
        bAbilitaCs = False
        bCmaiAvviato = False
        bLetta = False
        bLettaAnteprima = False
        bCalendario = True
        bSalta = False
        strEmailFiltro = ""
        lSelectionStart = 0
        bTvChanged = False
        dttCount = New DataTable
        bCmai = True
        strMailDragDrop = ""
        bInCerca = False
        ' These two columns are created in code rather than by the designer. InitControls
        ' configures them later, colore as a one-character string column and attivit as the only
        ' column of the activities grid.
        attivit = New NTSGridColumn
        colore = New NTSGridColumn
        strMD5Cartelle = ""
        strMD5EmailLette = ""
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.MinimumSize = Me.Size
    End Sub
    ''' <summary>
    ''' The read-receipt request is served here only while the viewer is visible. If the viewer is
    ''' hidden, that event is dropped and is not forwarded. Every other event goes to the parent
    ''' with the same ByRef arguments, so anything the parent changes in e reaches the original
    ''' caller.
    ''' </summary>
    Public Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)

        Try

            If e.TipoEvento = "CHIEDI_NOTIFICA_LETTURA" Then
                If ceXxvmai.Visible Then
                    ceXxvmai.ChiediNotificaLettura()
                End If
            Else
                ' If oParent has not been assigned yet, this throws. The Catch below handles it
                ' like any other error.
                Me.oParent.GestisciEventiEntity(sender, e)
            End If
        Catch ex As Exception
            ' GestError receives the exception together with the application's error info and log
            ' file. The exception is not rethrown, so the caller always returns normally.
            Dim strRis As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub
    ''' <summary>
    ''' The parent's InitControlsBeginEndInit brackets all the work, called with False first and
    ''' True last. Errors inside the outer Try are caught, so the closing call still runs after a
    ''' failed step. An error thrown by the opening call itself is not caught here.
    ''' </summary>
    Public Overridable Sub InitControls()

        oParent.InitControlsBeginEndInit(Me, False)

        Dim dttAgende As New DataTable
        Dim oCldp As CLE__CLDP

        Try
            ' A failure while assigning icons is swallowed by this inner Try. Icons after the
            ' failing one stay unset, but column and editor setup still go ahead.
            Try
                tlbRispondi.GlyphPath = oApp.ChildImageDir & "\reply.gif"
                tlbRispondiATutti.GlyphPath = oApp.ChildImageDir & "\replyall.gif"
                tlbComponi.GlyphPath = oApp.ChildImageDir & "\new.gif"
                tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
                tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"

                tlbNoLetta.GlyphPath = oApp.ChildImageDir & "\toread.gif"
                tlbInoltra.GlyphPath = oApp.ChildImageDir & "\forward.gif"

                tlbNuovaCartella.GlyphPath = oApp.ChildImageDir & "\dirnew.gif"
                tlbCancellaCartella.GlyphPath = oApp.ChildImageDir & "\dirdelete.gif"
                tlbSpostaCartella.GlyphPath = oApp.ChildImageDir & "\dirmove.gif"
                tlbSposta.GlyphPath = oApp.ChildImageDir & "\movetofolder.gif"

                tlbInviaRicevi.GlyphPath = oApp.ChildImageDir & "\EmailReceive.gif"
                tlbPosta.GlyphPath = oApp.ChildImageDir & "\email.gif"
                tlbCalendario.GlyphPath = oApp.ChildImageDir & "\RETAIL_calendario.gif"
                tlbStrumCalen.GlyphPath = oApp.ChildImageDir & "\options.gif"
                tlbStampa.GlyphPath = oApp.ChildImageDir & "\prnscreen.gif"

                tlbRinominaCartella.GlyphPath = oApp.ChildImageDir & "\tesmpbox.gif"

                tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"

            Catch ex As Exception

            End Try


            ' Each caption comes from oApp.Tr with a numeric key and the default text that follows
            ' it.
            Me.grvCmai.NTSSetParam(oMenu, oApp.Tr(Me, 128929190859224668, "E-mail"))


            ' The read column passes its value pair as "N", "S". The selection, reply/forward and
            ' attachment columns pass "S", "N". The priority column passes "1" and Nothing.
            Me.em_letta.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128929190859380920, "Letta"), "N", "S")
            Me.colore.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129097756809409126, "Colore"), 1, True)
            Me.em_prior.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128929190859537172, "!"), "1", Nothing)
            Me.em_nomemitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190859693424, "Mittente"), 0, True)
            Me.em_oggetto.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190859849676, "Oggetto"), 0, True)
            ' Dates are limited to 01/01/1900 through 31/12/2099, both built with IntSetDate from
            ' day/month/year strings.
            Me.em_dtorsent.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128934956627666477, "Data"), True, "X", IntSetDate("01/01/1900"), IntSetDate("31/12/2099"))
            Me.em_mitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190860162180, "E-mail mittente"), 0, True)
            ' Numeric identifier columns use format "0", 9 digits and a range of 0 to 999999999.
            ' The year column below uses 4 digits with a range of 0 to 9999.
            Me.em_codcrac.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190860318432, "Attività"), "0", 9, 0, 999999999)
            Me.em_tipork.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190860474684, "Tipork offerta"), 0, True)
            Me.em_anno.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190860630936, "Anno offerta"), "0", 4, 0, 9999)
            ' The series width follows SerieMaxLen, the same value used for the edEm_serie editor,
            ' so the grid and the editor accept the same length.
            Me.em_serie.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190860787188, "Serie offerta"), SerieMaxLen, True)
            Me.em_numord.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190860943440, "Numero offerta"), "0", 9, 0, 999999999)
            Me.em_vers.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190861099692, "Versione offerta"), "0", 9, 0, 999999999)
            Me.em_ogprogr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190861255944, "Organizzazione"), "0", 9, 0, 999999999)
            Me.em_codoppo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190861412196, "Opportunità"), "0", 9, 0, 999999999)
            Me.em_opmitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128929190861568448, "Operatore mittente"), 0, True)
            Me.em_leadmitt.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128929190861724700, "Lead mittente"), "0", 9, 0, 999999999)
            Me.xx_sel.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128932453374368008, "Sel."), "S", "N")
            Me.em_inoltrrepl.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128934408445596736, "Risposta/Inoltro"), "S", "N")
            Me.em_mailserver.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129046786623275468, "Account"), 0, True)
            Me.em_cartella.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129046786623431720, "Cartella"), 0, True)
            Me.xx_dest.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066600330630120, "E-mail destinatari"), 0)
            Me.xx_nomedest.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602710630120, "Nome destinatari"), 0)
            Me.xx_all.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129083684411218694, "Allegati"), "S", "N")

            ' This grid repeats the first grid's fields one for one under emi_ and xxi_ names. A
            ' column added to one grid has no counterpart in the other unless it is added there
            ' too.
            Me.grvInvio.NTSSetParam(oMenu, oApp.Tr(Me, 129066601958130120, "E-mail"))

            Me.emi_letta.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129066601970942620, "Letta"), "N", "S")
            Me.emi_prior.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129066601986567620, "!"), "1", Nothing)
            Me.emi_nomemitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066601995473870, "Mittente"), 0, True)
            Me.emi_oggetto.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602002505120, "Oggetto"), 0, True)
            Me.emi_dtorsent.NTSSetParamDATA(oMenu, oApp.Tr(Me, 129066602047817620, "Data"), True, "X", IntSetDate("01/01/1900"), IntSetDate("31/12/2099"))
            Me.emi_mitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602032817620, "E-mail mittente"), 0, True)
            Me.emi_codcrac.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602058286370, "Attività"), "0", 9, 0, 999999999)
            Me.emi_tipork.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602074223870, "Tipork offerta"), 0, True)
            Me.emi_anno.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602084536370, "Anno offerta"), "0", 4, 0, 9999)
            Me.emi_serie.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602100005120, "Serie offerta"), SerieMaxLen, True)
            Me.emi_numord.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602092973870, "Numero offerta"), "0", 9, 0, 999999999)
            Me.emi_vers.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602168130120, "Versione offerta"), "0", 9, 0, 999999999)
            Me.emi_ogprogr.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602151567620, "Organizzazione"), "0", 9, 0, 999999999)
            Me.emi_codoppo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602222192620, "Opportunità"), "0", 9, 0, 999999999)
            Me.emi_opmitt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602209692620, "Operatore mittente"), 0, True)
            Me.emi_leadmitt.NTSSetParamNUM(oMenu, oApp.Tr(Me, 129066602231255120, "Lead mittente"), "0", 9, 0, 999999999)
            Me.xxi_sel.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129066602239848870, "Sel."), "S", "N")
            Me.emi_inoltrrepl.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129066602248442620, "Risposta/Inoltro"), "S", "N")
            Me.emi_mailserver.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602324848870, "Account"), 0, True)
            Me.emi_cartella.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602336723870, "Cartella"), 0, True)
            Me.xxi_dest.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602309692620, "E-mail destinatari"), 0)
            Me.xxi_nomedest.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129066602277192620, "Nome destinatari"), 0)
            Me.xxi_all.NTSSetParamCHK(oMenu, oApp.Tr(Me, 129083684476374944, "Allegati"), "S", "N")

            Me.grvAttivit.NTSSetParam(oMenu, oApp.Tr(Me, 129095944739892580, "Prossime attività"))
            Me.attivit.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129095944740048032, "Prossime attività"), 0, True)

            ' Row background colour is taken from a field named backcolor_row, which the data
            ' bound to the activities grid has to supply.
            Me.grvAttivit.AddColumnBackColor("backcolor_row")

            Me.edFiltroEmail.NTSSetParam(oMenu, oApp.Tr(Me, 128994001597187500, "Filtro filtro"), 0)

            Me.cbTipoFiltro.NTSSetParam(oApp.Tr(Me, 128995438734395812, "Tipo filtro"))
            Me.edFiltroLead.NTSSetParamTabe(oMenu, oApp.Tr(Me, 128995438734875968, "Filtro lead"), 14)

            Me.cbFiltroLead.NTSSetParam(oApp.Tr(Me, 128995438735036020, "Ditta"))

            Me.edFiltroOperat.NTSSetParam(oMenu, oApp.Tr(Me, 129024305608039223, "Nome Operatore"), 20, True)
            ' Operator lookup uses the ZOOMOPERAT zoom.
            Me.edFiltroOperat.NTSSetParamZoom("ZOOMOPERAT")

            Me.ckMessaggio.NTSSetParam(oMenu, oApp.Tr(Me, 128999001654618367, "Messaggio"), "S", "N")
            Me.ckOggetto.NTSSetParam(oMenu, oApp.Tr(Me, 128999001654774617, "Oggetto"), "S", "N")

            Me.edRicerca.NTSSetParam(oMenu, oApp.Tr(Me, 128999001654930867, "Ricerca"), 0)
            Me.edFiltroConto.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129040690448985059, "Conto"), 4)
            Me.cbFiltroConto.NTSSetParam(oApp.Tr(Me, 129040690449297559, "Ditta"))

            Me.ckNoCartDoc.NTSSetParam(oMenu, oApp.Tr(Me, 129046786673744864, "Nascondi cartelle"), "S", "N")

            Me.cbTipork.NTSSetParam(oApp.Tr(Me, 129046786674057368, "Tipo documento"))
            Me.ckNoCartelle.NTSSetParam(oMenu, oApp.Tr(Me, 129046786674682376, "Nascondi cartelle"), "S", "N")

            Me.edEm_serie.NTSSetParam(oMenu, oApp.Tr(Me, 129046786671088580, "Serie"), SerieMaxLen)
            Me.edEm_numord.NTSSetParam(oMenu, oApp.Tr(Me, 129046786671244832, "Numero"), "0")
            ' Here the year is capped at 2099, while the grid year columns allow up to 9999.
            Me.edEm_anno.NTSSetParam(oMenu, oApp.Tr(Me, 129046786671557336, "Anno"), "0", 4, 0, 2099)
            Me.edEm_numrata.NTSSetParam(oMenu, oApp.Tr(Me, 129046786671713588, "Numero rata"), "0")
            Me.edEm_vers.NTSSetParam(oMenu, oApp.Tr(Me, 129046786672026092, "Versione"), "0")

            Me.edEm_codoppo.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129046786672338596, "Opportunità"), 312)
            Me.edEm_codcrac.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129046786672494848, "Attività"), 317)
            Me.edEm_codchia.NTSSetParam(oMenu, oApp.Tr(Me, 129046786672963604, "Chiamata"), "0")
            Me.edEm_numcontr.NTSSetParam(oMenu, oApp.Tr(Me, 129046786673119856, "Contratto"), "0")

            Me.edConto.NTSSetParam(oMenu, oApp.Tr(Me, 129049143574389605, "Conto"), "0")

            ' The calendar is set up only when the parent form is not FRMCRGLEA. Under that form
            ' the calendar button is disabled and cePlan is left unconfigured. Otherwise the
            ' user's agendas for the parent's current company are loaded into dttAgende and passed
            ' to the planner through ctlPar1. The caption places the user name between the "|"
            ' markers.
            If Me.oParent.Name <> "FRMCRGLEA" Then
                oCleCmai.GetUserAgenda(oParent.DittaCorrente, dttAgende)
                oCldp = New CLE__CLDP
                oCldp.ctlPar1 = dttAgende
                Me.cePlan.NTSSetParam(oMenu, oApp.Tr(Me, 128929171623746985, "Agenda di | " & oApp.User.Nome & "|"), oApp.User.Nome, "BNXXCMAI", True, oCldp)
            Else
                tlbCalendario.Enabled = False
            End If

            ' A new parameter object is created so that the agenda table from the calendar branch
            ' is not passed to the viewer.
            oCldp = New CLE__CLDP
            oCldp.dPar1 = 0
            oCldp.bPar1 = False
            oCldp.bPar2 = False
            oCldp.bPar3 = True
            oCldp.bPar4 = True
            oCldp.bPar5 = True
            ceXxvmai.NTSSetParam(oMenu, oApp.Tr(Me, 128929204353772396, "Visualizzazione e-mail"), "BNXXCMAI", oCldp)

            ' The viewer shares this control's oCleCmai instance, so both work on the same entity.
            ceXxvmai.SetXxcmai(oCleCmai)

            ' All three grids are read-only for insert, delete and update.
            grvCmai.NTSAllowInsert = False
            grvCmai.NTSAllowDelete = False
            grvCmai.NTSAllowUpdate = False

            grvInvio.NTSAllowInsert = False
            grvInvio.NTSAllowDelete = False
            grvInvio.NTSAllowUpdate = False

            grvAttivit.NTSAllowInsert = False
            grvAttivit.NTSAllowDelete = False
            grvAttivit.NTSAllowUpdate = False

            ' Both filter bars start collapsed to 24 pixels high.
            pnFiltro.Height = 24
            pnFiltroDoc.Height = 24
            ' The lead, account and operator filter panels are moved onto the e-mail filter
            ' panel's position. All four therefore occupy the same spot.
            pnFiltroLead.Location = pnFiltroEmail.Location
            pnFiltroConto.Location = pnFiltroEmail.Location
            pnFiltroOperat.Location = pnFiltroEmail.Location

            ' Contract, opportunity, activity, call and campaign panels are stacked onto the
            ' document panel's position in the same way.
            pnContr.Location = pnDoc.Location
            pnOpportun.Location = pnDoc.Location
            pnAttivit.Location = pnDoc.Location
            pnChiam.Location = pnDoc.Location
            pnCampagna.Location = pnDoc.Location

            ' This branch runs only when touch-screen mode and big characters are both on. It
            ' hides, disables and unchecks the e-mail button, then rescales every toolbar glyph.
            If oApp.bTouchScreen And oApp.bBigChar Then
                'sostituisco le icone restringendole
                tlbEmail.Checked = False
                tlbEmail.Enabled = False
                tlbEmail.Visible = False
                Dim BMP As Bitmap = Nothing
                ' For each bar item that has a glyph, a 26×26 copy is made first. Only after that
                ' is the old image disposed and replaced, because disposing before copying would
                ' leave nothing to scale.
                For i As Integer = 0 To Me.NtsBarManager1.Items.Count - 1
                    If Not Me.NtsBarManager1.Items(i).Glyph Is Nothing Then
                        'se non ci sono immagini nella barra non faccio niente
                        BMP = New Bitmap(CType(Me.NtsBarManager1.Items(i).Glyph, Bitmap), 26, 26)
                        Me.NtsBarManager1.Items(i).Glyph.Dispose()
                        Me.NtsBarManager1.Items(i).Glyph = Nothing
                        Me.NtsBarManager1.Items(i).Glyph = BMP
                    End If
                Next
            End If
        Catch ex As Exception
            Dim strRis As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

        ' The parent is told initialisation is finished. This happens after any error caught
        ' above.
        oParent.InitControlsBeginEndInit(Me, True)

    End Sub


End Class
