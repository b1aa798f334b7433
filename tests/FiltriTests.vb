' [filters]: the filter panel (address, lead, account, operator), the document filter, the flat view,
' the quick search and the opening with call parameters, through the control as Sub Main starts it.
Public Class FiltriTests
  ''' <summary>
  ''' A fresh app per test instance; the constructor runs before each test, so no test sees another
  ''' test's rows.
  ''' </summary>
  Private ReadOnly oApp As CLE__APP

  Public Sub New()
    ' Risposte and Messaggi are shared on CLE__APP, so they are reset here; otherwise queued
    ' answers or messages from an earlier test would leak into the assertions.
    CLE__APP.Risposte = New Queue(Of Object)
    CLE__APP.Messaggi.Clear()
    oApp = NuovaApp()
    NuovoAccount(oApp, "mario@x.it")
  End Sub

  ' A caller opening the mail window with call parameters: the window as Sub Main makes it, shown, then NTSSetParam.
  Private Function ApriConParametri(ByVal oPar As CLE__CLDP) As NTSXXCMAI
    Dim oMenu As New CLE__MENU(oApp)
    Dim frm As New FRM__CHIL
    ' The child form is initialised with the menu and company before the control is added, so the
    ' control finds a hosting form as it would at run time.
    frm.Init(oMenu, Nothing, oApp.Ditta)
    frm.Size = New Size(1200, 800)
    Dim ctl As New NTSXXCMAI
    ctl.Dock = DockStyle.Fill
    frm.Controls.Add(ctl)
    ' The form is shown before NTSSetParam, so the parameters are applied to a control that is
    ' already on screen; DoEvents then lets the pending load run before the caller reads the list.
    frm.Show()
    ctl.NTSSetParam(oMenu, "", "BNXXCMAI", oPar)
    Application.DoEvents()
    Return ctl
  End Function

  ' A message of mailbox strMailserver in folder strCartella; strSet = "col = value, ..." for the other columns.
  Private Function Mail(ByVal strCartella As String, ByVal strMitt As String, ByVal strOggetto As String, Optional ByVal strSet As String = "",
                        Optional ByVal strMailserver As String = "mario@x.it") As Integer
    ' RETURNING em_id hands back the new row's id; em_dtorsent is set to now(), which keeps the
    ' mail inside any date window the lists apply.
    Dim lId As Integer = CInt(oApp.DbScalar("INSERT INTO emails (codditt, em_mailserver, em_cartella, em_mitt, em_oggetto, em_dtorsent) " &
                                            "VALUES (@p0, @p1, @p2, @p3, @p4, now()) RETURNING em_id", oApp.Ditta, strMailserver, strCartella, strMitt, strOggetto))
    If strSet <> "" Then oApp.DbExec("UPDATE emails SET " & strSet & " WHERE em_id = @p0", lId)
    Return lId
  End Function

  ' The ids the received list shows (after its row filter), in ascending order.
  Private Shared Function Righe(ByVal ctl As NTSXXCMAI) As Integer()
    ' Reads the bound view rather than the table, so rows hidden by the row filter are left out;
    ' sorting makes the comparison independent of the grid's sort order.
    Return ctl.dcCmai.List.Cast(Of DataRowView).Select(Function(r) CInt(r("em_id"))).OrderBy(Function(i) i).ToArray
  End Function

  Private Shared Sub Seleziona(ByVal ctl As NTSXXCMAI, ByVal nodo As TreeNode)
    ' Selecting a node fires the tree's selection handling; DoEvents lets the list reload before
    ' the next read.
    ctl.tvCartelle.SelectedNode = nodo
    Application.DoEvents()
  End Sub

  Private Shared Sub Applica(ByVal ctl As NTSXXCMAI, ByVal strTipo As String, ByVal edValore As Control, ByVal strValore As String)
    ' Checking tlbFiltro comes first, so the filter panel is open before the type and value are
    ' set and the click handler is invoked directly.
    ctl.tlbFiltro.Checked = True
    ctl.cbTipoFiltro.SelectedValue = strTipo
    edValore.Text = strValore
    ctl.cmdApplica_Click(ctl, Nothing)
  End Sub

  <Fact>
  Public Sub FiltroEmail_ElencaLaPostaDellIndirizzoNelleCartelleDelNodo()
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'Progetti')")
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'mario')")
    Dim a As Integer = Mail("Posta in arrivo", "cli@a.it", "da cli")
    Mail("Posta in arrivo", "altro@b.it", "da altro")
    ' Mario is the sender and cli appears only inside a display-name address list in em_dest; this
    ' mail is in Cestino, so it is expected only once the whole mailbox is selected.
    Dim c As Integer = Mail("Cestino", "mario@x.it", "a cli", "em_dest = 'Cli <cli@a.it>; z@z.it'")
    Dim s As Integer = Mail("Progetti", "cli@a.it", "condivisa", "", "luigi@x.it")
    Dim i As Integer = Mail("Posta inviata", "mario@x.it", "inviata a cli", "em_dest = 'cli@a.it'")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Dim nodoMail As TreeNode = ctl.tvCartelle.Nodes(0).Nodes("mario@x.it")
    Seleziona(ctl, nodoMail.Nodes("Posta in arrivo"))

    Applica(ctl, "E-mail", ctl.edFiltroEmail, "CLI@a.it")
    Assert.Equal({a}, Righe(ctl))
    Assert.Equal("CLI@a.it", ctl.lbEmailFiltro.Text)

    ' With the filter still on, selecting the mailbox node widens it to all of its folders: a as
    ' sender, c and i through em_dest. s is excluded because it belongs to luigi's mailbox.
    Seleziona(ctl, nodoMail)
    Assert.Equal({a, c, i}, Righe(ctl))
    Seleziona(ctl, nodoMail.Nodes("Posta inviata"))
    ' Posta inviata fills the sent list dcInvio, keyed by emi_id, and not dcCmai.
    Assert.Equal(i, CInt(ctl.dcInvio.List.Cast(Of DataRowView).Single()("emi_id")))
    ' The shared mailbox node lists only its own mail s, and the address filter still applies.
    Seleziona(ctl, ctl.tvCartelle.Nodes("luigi@x.it"))
    Assert.Equal({s}, Righe(ctl))
  End Sub

  <Fact>
  Public Sub FiltriLeadContoOperatore_ComprendonoIContattiDellOrganigramma()
    oApp.DbExec("INSERT INTO leads (codditt, le_codlead, le_descr1, le_email) VALUES ('DITTA1', 10, 'Lead Uno', 'lead@l.it')")
    oApp.DbExec("INSERT INTO anagracf (codditt, an_conto, an_descr1, an_email) VALUES ('DITTA1', 1101, 'Cliente Uno', 'conto@c.it')")
    ' Organisation-chart contacts: progr 1 belongs to lead 10 and progr 2 to account 1101, each
    ' with its own address.
    oApp.DbExec("INSERT INTO organig (codditt, og_progr, og_codlead, og_conto, og_email) VALUES ('DITTA1', 1, 10, 0, 'contatto@l.it'), ('DITTA1', 2, 0, 1101, 'ref@c.it')")
    oApp.DbExec("INSERT INTO operat (opnome, opdescont, opdescont2) VALUES ('luigi', 'Luigi', 'Verdi')")
    Dim l1 As Integer = Mail("Posta in arrivo", "lead@l.it", "lead")
    Dim l2 As Integer = Mail("Posta in arrivo", "contatto@l.it", "contatto del lead")
    ' The sender is unknown to every table; this mail is tied to the lead only through
    ' em_leadmitt.
    Dim l3 As Integer = Mail("Posta in arrivo", "ignoto@l.it", "legata al lead", "em_leadmitt = 10")
    Dim c1 As Integer = Mail("Posta in arrivo", "conto@c.it", "conto")
    Dim c2 As Integer = Mail("Posta in arrivo", "ref@c.it", "contatto del conto")
    ' The sender is mario, but em_opmitt names luigi, which is what the operator filter is
    ' expected to match.
    Dim o1 As Integer = Mail("Posta in arrivo", "mario@x.it", "scritta da luigi", "em_opmitt = 'luigi'")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Seleziona(ctl, ctl.tvCartelle.Nodes(0).Nodes("mario@x.it").Nodes("Posta in arrivo"))

    Applica(ctl, "Lead", ctl.edFiltroLead, "10")
    ' The lead filter collects the lead's own address, its contact's address and the em_leadmitt
    ' link.
    Assert.Equal({l1, l2, l3}, Righe(ctl))
    ' The label is built as the lead description plus " sulla ditta " plus the company code.
    Assert.Equal("Lead Uno sulla ditta DITTA1", ctl.lbEmailFiltro.Text)

    Applica(ctl, "Conto", ctl.edFiltroConto, "1101")
    Assert.Equal({c1, c2}, Righe(ctl))

    Applica(ctl, "Operatore", ctl.edFiltroOperat, "luigi")
    Assert.Equal({o1}, Righe(ctl))
    ' The label is built as the operator code, " - ", and the two name fields joined by a space.
    Assert.Equal("luigi - Luigi Verdi", ctl.lbEmailFiltro.Text)

    ' Rimuovi clears every filter type: the whole folder again.
    ctl.cmdRimuoviFiltro_Click(ctl, Nothing)
    Assert.Equal({l1, l2, l3, c1, c2, o1}, Righe(ctl))

    ' An unknown code: its error, and the list stays as it was.
    Applica(ctl, "Lead", ctl.edFiltroLead, "99")
    Assert.Contains("Lead inesistente", CLE__APP.Messaggi)
    Applica(ctl, "Conto", ctl.edFiltroConto, "99")
    Assert.Contains("Conto inesistente", CLE__APP.Messaggi)
    Applica(ctl, "Operatore", ctl.edFiltroOperat, "nessuno")
    Assert.Contains("Operatore inesistente", CLE__APP.Messaggi)
    Assert.Equal({l1, l2, l3, c1, c2, o1}, Righe(ctl))
  End Sub

  <Fact>
  Public Sub FiltroDocumento_ElencaLaPostaCollegataAllOfferta()
    Dim d As Integer = Mail("Posta in arrivo", "cli@a.it", "offerta 7", "em_tipork = '!', em_anno = 2024, em_numord = 7")
    ' These two mails differ from d only in number or in document type, so each field of the
    ' filter is exercised.
    Mail("Posta in arrivo", "cli@a.it", "offerta 8", "em_tipork = '!', em_anno = 2024, em_numord = 8")
    Mail("Posta in arrivo", "cli@a.it", "ordine 7", "em_tipork = 'R', em_anno = 2024, em_numord = 7")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    ' The mailbox node is selected, so all of its folders are searched.
    Seleziona(ctl, ctl.tvCartelle.Nodes(0).Nodes("mario@x.it"))

    ctl.tlbFiltro.Checked = True
    ctl.cbTipork.SelectedValue = "!"
    ctl.edEm_anno.Text = "2024"
    ctl.edEm_numord.Text = "7"
    ' The document filter has its own fields and its own apply handler, separate from the filter
    ' type combo.
    ctl.cmdApplicaDoc_Click(ctl, Nothing)

    Assert.Equal({d}, Righe(ctl))
  End Sub

  <Fact>
  Public Sub FiltroDocumento_OgniCodiceSullaSuaColonna_ICampiVuotiNonFiltrano()
    ' The window is opened only to get its entity; the search below calls CaricaEmailDaCerca
    ' directly.
    Dim oCle As CLEXXCMAI = ApriPosta(oApp).oCleCmai
    Dim a As Integer = Mail("Posta in arrivo", "x@x.it", "fattura", "em_tipork = 'A', em_serie = 'B', em_anno = 2024, em_numord = 3")
    Dim s As Integer = Mail("Posta in arrivo", "x@x.it", "scadenza", "em_tipork = '@', em_anno = 2024, em_numord = 3, em_numrata = 2, em_conto = 1101")
    Dim v As Integer = Mail("Posta in arrivo", "x@x.it", "offerta v2", "em_tipork = '!', em_anno = 2024, em_numord = 3, em_vers = 2")
    Dim t As Integer = Mail("Posta in arrivo", "x@x.it", "attivita", "em_codcrac = 5")
    Dim o As Integer = Mail("Posta in arrivo", "x@x.it", "opportunita", "em_codoppo = 6")
    Dim g As Integer = Mail("Posta in arrivo", "x@x.it", "campagna", "em_codcamp = 7")
    Dim k As Integer = Mail("Posta in arrivo", "x@x.it", "contratto", "em_numcontr = 8")
    Dim h As Integer = Mail("Posta in arrivo", "x@x.it", "chiamata", "em_codchia = 9")
    Dim n As Integer = Mail("Posta in arrivo", "x@x.it", "nessun documento")
    ' Set once here; the lambda never changes it.
    oCle.bNoCartelle = True
    ' lAltro goes into every secondary code at once. The expected results show that only the code
    ' belonging to the chosen type is compared, and lConto is reset to 0 on each call.
    Dim Trova = Function(strTipoRk As String, strSerie As String, lAnno As Integer, lNum As Integer, lAltro As Integer) As Integer()
                  oCle.strTipoRk = strTipoRk : oCle.strSerie = strSerie : oCle.lAnno = lAnno : oCle.lNum = lNum
                  oCle.lVers = lAltro : oCle.lRata = lAltro : oCle.lAtt = lAltro : oCle.lOppo = lAltro
                  oCle.lCampagna = lAltro : oCle.lContr = lAltro : oCle.lChia = lAltro : oCle.lConto = 0
                  Dim ds As New DataSet
                  Assert.True(oCle.CaricaEmailDaCerca(New DataTable, ds, True))
                  Return ds.Tables("EMAILS").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("em_id"))).OrderBy(Function(i) i).ToArray
                End Function

    ' Neither a blank series nor zero year and number filters anything.
    Assert.Equal({a}, Trova("A", " ", 0, 0, 0))
    Assert.Equal({a}, Trova("A", "B", 2024, 3, 0))
    Assert.Empty(Trova("A", "C", 2024, 3, 0))
    ' For type "@" the extra value is compared as the installment: 2 finds s, while 1 at the next
    ' line finds nothing.
    Assert.Equal({s}, Trova("@", "", 2024, 3, 2))
    Assert.Empty(Trova("@", "", 2024, 3, 1))
    Assert.Equal({v}, Trova("!", "", 2024, 3, 2))
    Assert.Equal({t}, Trova("^", "", 0, 0, 5))
    ' A zero activity code does not filter, yet type "^" still returns only t, the single mail
    ' with em_codcrac set.
    Assert.Equal({t}, Trova("^", "", 0, 0, 0))
    Assert.Equal({o}, Trova("'", "", 0, 0, 6))
    Assert.Equal({g}, Trova("=", "", 0, 0, 7))
    Assert.Equal({k}, Trova("§", "", 0, 0, 8))
    Assert.Equal({h}, Trova("*", "", 0, 0, 9))
    ' Type "-" with empty fields returns all nine mails inserted above, including n, which has no
    ' document.
    Assert.Equal(9, Trova("-", "", 0, 0, 0).Length)
    ' For "@" the account is also compared: s has em_conto 1101, so 1102 gives no rows.
    oCle.strTipoRk = "@" : oCle.lRata = 2 : oCle.lConto = 1102
    Dim ds2 As New DataSet
    oCle.CaricaEmailDaCerca(New DataTable, ds2, True)
    Assert.Equal(0, ds2.Tables("EMAILS").Rows.Count)
  End Sub

  <Fact>
  Public Sub NascondiCartelle_UnSoloElencoConCartellaEAccount_ComprendeLeCartelleCondivise()
    oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'Progetti'), ('DITTA1', 'luigi@x.it', 'Privata', 'Privata')")
    ' Only Progetti is shared, and read-only ('S'); Privata stays private to luigi.
    oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat, eda_readonly) VALUES ('DITTA1', 'luigi@x.it', 'Progetti', 'mario', 'S')")
    Dim a As Integer = Mail("Posta in arrivo", "cli@a.it", "in arrivo")
    Dim b As Integer = Mail("Cestino", "cli@a.it", "nel cestino")
    Dim s As Integer = Mail("Progetti", "cli@a.it", "condivisa", "", "luigi@x.it")
    Mail("Privata", "cli@a.it", "non condivisa", "", "luigi@x.it")
    ' Dated thirteen months back; the expected result leaves it out of the flat list.
    Mail("Posta in arrivo", "cli@a.it", "di un anno fa", "em_dtorsent = now() - interval '13 months'")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Seleziona(ctl, ctl.tvCartelle.Nodes(0).Nodes("mario@x.it").Nodes("Posta in arrivo"))

    ctl.tlbFiltro.Checked = True
    ' The flat-view check is applied with the document-filter button, like the other document
    ' fields.
    ctl.ckNoCartelle.Checked = True
    ctl.cmdApplicaDoc_Click(ctl, Nothing)

    ' One list spans mario's Posta in arrivo and Cestino plus luigi's shared Progetti; the private
    ' folder and the old mail are left out.
    Assert.Equal({a, b, s}, Righe(ctl))
    ' With folders mixed in one list, the folder and mailbox columns are shown so rows can be told
    ' apart.
    Assert.True(ctl.em_cartella.Visible AndAlso ctl.em_mailserver.Visible)
    Dim r As DataRow = ctl.dsCmai.Tables("EMAILS").Select("em_id = " & s)(0)
    ' The shared row carries eda_readonly from the grant in emaildac.
    Assert.Equal({"Progetti", "luigi@x.it", "S"}, {r("em_cartella"), r("em_mailserver"), r("eda_readonly")})
    Assert.False(ctl.pnTreeview.Visible)
  End Sub

  <Fact>
  Public Sub RicercaVeloce_TrovaLaParolaInOggettoTestoENomeAllegato()
    Dim o As Integer = Mail("Posta in arrivo", "a@a.it", "Fattura di marzo")
    ' The word appears only in the body, and in a different case from the search text.
    Dim t As Integer = Mail("Posta in arrivo", "a@a.it", "saluti", "em_testo = 'in allegato la FATTURA'")
    Dim n As Integer = Mail("Posta in arrivo", "a@a.it", "documenti")
    ' For n the word appears only in the name of an attachment row in emailall.
    oApp.DbExec("INSERT INTO emailall (em_id, eal_nome) VALUES (@p0, 'fattura_3.pdf')", n)
    Mail("Posta in arrivo", "a@a.it", "nulla")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Seleziona(ctl, ctl.tvCartelle.Nodes(0).Nodes("mario@x.it").Nodes("Posta in arrivo"))
    ctl.tlbFiltro.Checked = True
    ' The document filter is applied with every field empty before any search is made.
    ctl.cmdApplicaDoc_Click(ctl, Nothing)
    ' The three checks choose which fields the word is looked for in: subject, body and attachment
    ' name.
    Dim Cerca = Function(strTesto As String, bOggetto As Boolean, bMessaggio As Boolean, bAllegato As Boolean) As Integer()
                  ctl.edRicerca.Text = strTesto
                  ctl.ckOggetto.Checked = bOggetto : ctl.ckMessaggio.Checked = bMessaggio : ctl.ckNomeAllegato.Checked = bAllegato
                  ctl.cmdCerca_Click(ctl, Nothing)
                  Return Righe(ctl)
                End Function

    Assert.Equal({o}, Cerca("fattura", True, False, False))
    Assert.Equal({t}, Cerca("fattura", False, True, False))
    Assert.Equal({n}, Cerca("fattura", False, False, True))
    ' With all three checks set, the results are the union of the single-field searches; the mail
    ' "nulla" is never found.
    Assert.Equal({o, t, n}, Cerca("fattura", True, True, True))
    CLE__APP.Messaggi.Clear()
    Assert.Empty(Cerca("preventivo", True, True, True))
    Assert.Contains("Non sono stati trovati dati con queste caratteristiche", CLE__APP.Messaggi)
    Dim strFiltro As String = ""
    ' Search text holding the SQL LIKE wildcards % and _ matches nothing here; the filter comes
    ' back through the ByRef argument as an id condition that no row is expected to meet.
    ctl.oCleCmai.RicercaVeloce("100%_", True, True, True, strFiltro, True)
    Assert.Equal("em_id = -1", strFiltro)
  End Sub

  <Fact>
  Public Sub Apertura_ConIndirizzoODocumentoNeiParametri_MostraLaPostaFiltrata()
    Dim a As Integer = Mail("Posta in arrivo", "cli@a.it", "da cli")
    Mail("Posta in arrivo", "altro@b.it", "da altro")
    Dim d As Integer = Mail("Cestino", "altro@b.it", "offerta 7", "em_tipork = '!', em_anno = 2024, em_numord = 7")

    ' strPar1 carries the address and strPar3 the filter type; opening with them shows the panel
    ' and filters at once.
    Dim ctl As NTSXXCMAI = ApriConParametri(New CLE__CLDP With {.strPar1 = "cli@a.it", .strPar3 = "E-mail"})
    Assert.True(ctl.pnFiltro.Visible)
    Assert.Equal("cli@a.it", ctl.lbEmailFiltro.Text)
    Assert.Equal({a}, Righe(ctl))

    ' strPar2 is the document type and dPar1 and dPar2 are the year and number. Opening with them
    ' turns on the flat view, which is why d is found in Cestino.
    ctl = ApriConParametri(New CLE__CLDP With {.strPar2 = "!", .dPar1 = 2024, .dPar2 = 7})
    Assert.True(ctl.ckNoCartelle.Checked)
    Assert.Equal({d}, Righe(ctl))
  End Sub

End Class
