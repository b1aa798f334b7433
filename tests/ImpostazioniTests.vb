' [settings]: signatures, options, rules, block and unblock sender or domain.
Public Class ImpostazioniTests

  ' The mail window opened as the program opens it; questions take the queued answers.
  Private Shared Function Avvia(ByVal oApp As CLE__APP) As NTSXXCMAI
    ' This class has no constructor, so each opening resets the shared answer queue; each queued
    ' Rispondi answers one question the code asks.
    CLE__APP.Risposte = New Queue(Of Object)
    Return ApriPosta(oApp)
  End Function

  Private Shared Function Firma(ByVal oApp As CLE__APP, ByVal strEmail As String) As String
    ' The signature stored on the account row.
    Return CStr(oApp.DbScalar("SELECT em_firmamail FROM emailacc WHERE em_email = @p0", strEmail))
  End Function

  Private Shared Function NuovaEmail(ByVal oApp As CLE__APP, ByVal strCasella As String, ByVal strMitt As String, Optional ByVal strDest As String = "",
                                     Optional ByVal strCc As String = "", Optional ByVal strOggetto As String = "") As Integer
    Return CInt(oApp.DbScalar("INSERT INTO emails (codditt, em_mailserver, em_cartella, em_mitt, em_dest, em_cc, em_oggetto, em_dtorsent) " &
                              "VALUES (@p0, @p1, 'Posta in arrivo', @p2, @p3, @p4, @p5, now()) RETURNING em_id", oApp.Ditta, strCasella, strMitt, strDest, strCc, strOggetto))
  End Function

  Private Shared Function CartellaDi(ByVal oApp As CLE__APP, ByVal lId As Integer) As String
    Return CStr(oApp.DbScalar("SELECT em_cartella FROM emails WHERE em_id = @p0", lId))
  End Function

  <Fact>
  Public Sub Firma_OgniIndirizzoTieneLaSua()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    NuovoAccount(oApp, "b@due.it", "POP3", "DITTA2")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Try
      ' The first delegate opens the dialog and the second runs against it while it is open.
      ConDialogo(Of FRMXXFIRM)(Sub() ctl.tlbFirma_ItemClick(Nothing, Nothing),
        Sub(frm)
          Dim wb As NTSWebBrowser = frm.ceEditor.wbEmail
          Assert.Equal("a@uno.it", frm.cbDitta.SelectedValue)
          wb.Document.Body.InnerHtml = "<b>Uno</b>"
          ' An answer is queued before the save, so saving asks for confirmation.
          Rispondi(DialogResult.Yes)
          frm.tlbSalva_ItemClick(Nothing, Nothing)
          Assert.Equal("<b>Uno</b>", Firma(oApp, "a@uno.it"))

          ' switching address asks to save the change
          wb.Document.Body.InnerHtml = "<b>Uno</b> bis"
          ' Answering yes to the question raised on switching saves the pending edit under the old
          ' address; the new address has no signature yet, so the editor empties.
          Rispondi(DialogResult.Yes)
          frm.cbDitta.SelectedValue = "b@due.it"
          Assert.Equal("<b>Uno</b> bis", Firma(oApp, "a@uno.it"))
          Assert.Equal("", wb.Document.Body.InnerHtml)

          ' plain editor: saved, and asked for when switching address
          frm.tlbFirmaHtml.Checked = False
          Assert.True(frm.edEditor.Visible)
          frm.edEditor.Text = "Due"
          Rispondi(DialogResult.Yes)
          frm.tlbSalva_ItemClick(Nothing, Nothing)
          Assert.Equal("Due", Firma(oApp, "b@due.it"))
          frm.edEditor.Text = "Due bis"
          Rispondi(DialogResult.Yes)
          frm.cbDitta.SelectedValue = "a@uno.it"
          Assert.Equal("Due bis", Firma(oApp, "b@due.it"))
          ' Switching back with nothing changed asks no question, because no answer is queued for
          ' it.
          frm.cbDitta.SelectedValue = "b@due.it"

          frm.tlbFirmaHtml.Checked = True
          wb.Document.Body.InnerHtml = "altro"
          Rispondi(DialogResult.Yes)
          ' Ripristina, once confirmed, reloads the saved "Due bis" and discards "altro".
          frm.tlbRipristina_ItemClick(Nothing, Nothing)
          Assert.Equal("Due bis", wb.Document.Body.InnerHtml)

          frm.cbDitta.SelectedValue = "a@uno.it"
          Assert.Equal("<b>Uno</b> bis", wb.Document.Body.InnerHtml)
          Rispondi(DialogResult.Yes)
          frm.tlbCancella_ItemClick(Nothing, Nothing)
          Assert.Equal("", wb.Document.Body.InnerHtml)
          frm.cbDitta.SelectedValue = "b@due.it"
        End Sub)
    Finally
      ' Closing the host form in Finally keeps a failed assertion from leaving the window open.
      ctl.FindForm.Close()
    End Try
    ' Every queued answer was consumed by a question.
    Assert.Empty(CLE__APP.Risposte)
    Assert.Equal("", Firma(oApp, "a@uno.it"))
    Assert.Equal("Due bis", Firma(oApp, "b@due.it"))
  End Sub

  <Fact>
  Public Sub Opzioni_SalvaRipristinaEAnteprimaLetta()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    ' The preview-read option starts as true.
    Assert.True(ctl.bLettaAnteprima)
    Try
      ConDialogo(Of FRMXXOPZI)(Sub() ctl.tlbOpzioni_ItemClick(Nothing, Nothing),
        Sub(frm)
          Assert.True(frm.ckAnteprimaLetta.Checked)
          frm.ckAnteprimaLetta.Checked = False
          frm.cbFontDim.SelectedValue = "5"
          Rispondi(DialogResult.Yes)
          frm.tlbSalva_ItemClick(Nothing, Nothing)

          frm.ckPrior.Checked = True
          Rispondi(DialogResult.Yes)
          ' Restore, once confirmed, reloads the saved values: the unsaved priority check is
          ' dropped and the saved false preview setting stays.
          frm.tlbRestore_ItemClick(Nothing, Nothing)
          Assert.False(frm.ckPrior.Checked)
          Assert.False(frm.ckAnteprimaLetta.Checked)
        End Sub)
    Finally
      ctl.FindForm.Close()
    End Try
    Assert.Empty(CLE__APP.Risposte)
    ' After the dialog closes, the window has taken up the saved option.
    Assert.False(ctl.bLettaAnteprima)
    Dim dt As New DataTable
    ctl.oCleCmai.ApriOpzi(dt)
    Assert.Equal("5", dt.Rows(0)("xx_fontdim"))
    Assert.Equal("0", dt.Rows(0)("xx_prior"))
  End Sub

  <Fact>
  Public Sub Opzioni_UtentePoiGeneralePoiDefault()
    Dim oApp As CLE__APP = NuovaApp()
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim dt As New DataTable
    ' With no settings rows, ApriOpzi fills a table named OPZI with defaults: font size "3" and
    ' read flag "-1".
    cle.ApriOpzi(dt)
    Assert.Equal("OPZI", dt.TableName)
    Assert.Equal("3", dt.Rows(0)("xx_fontdim"))
    Assert.Equal("-1", dt.Rows(0)("xx_letta"))
    ' General rows have an empty user and the OPZIONI section; they replace the defaults.
    oApp.DbExec("INSERT INTO settings VALUES ('', 'BSXXCMAI', 'OPZIONI', '.', 'EditorFontDim', '5'), ('', 'BSXXCMAI', 'OPZIONI', '.', 'DefaultAnteprimaLetta', '0')")
    cle.ApriOpzi(dt)
    Assert.Equal("5", dt.Rows(0)("xx_fontdim"))
    Assert.Equal("0", dt.Rows(0)("xx_letta"))
    ' A row under OPZIONIUT for the current user takes precedence over the general one, so 6 beats
    ' 5; xx_letta keeps the general "0".
    oApp.DbExec("INSERT INTO settings VALUES (@p0, 'BSXXCMAI', 'OPZIONIUT', '.', 'EditorFontDim', '6')", oApp.User.Nome)
    cle.ApriOpzi(dt)
    Assert.Equal("6", dt.Rows(0)("xx_fontdim"))
    ' Loading does not count as a change.
    Assert.False(cle.bHasChangesOpzi)

    ' edits are tracked; a check value in the designer's form "S"/"N" is written CBool-able
    dt.Rows(0)("xx_letta") = "S"
    Assert.True(cle.bHasChangesOpzi)
    cle.SalvaOpzi()
    Assert.False(cle.bHasChangesOpzi)
    ' The save goes to the user section, as a string that CBool reads as true.
    Assert.True(CBool(CStr(oApp.DbScalar("SELECT st_valore FROM settings WHERE st_sezione = 'OPZIONIUT' AND st_chiave = 'DefaultAnteprimaLetta'"))))
  End Sub

  <Fact>
  Public Sub SalvaRegole_RifiutaCodiciNonValidi()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    CLE__APP.Risposte = New Queue(Of Object)
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim ds As New DataSet, dtCmb As New DataTable
    Assert.True(cle.ApriRegole(ds, dtCmb))
    ' One combo row, matching the single account created.
    Assert.Equal(1, dtCmb.Rows.Count)
    ds.Tables("REGOLE").Rows.Add()
    ' A row left blank is accepted without error.
    Assert.True(cle.SalvaRegole())
    ' Columns in order: id, account, condition, condition value, action, action value. Condition
    ' "XXX" is refused.
    Dim dr As DataRow = ds.Tables("REGOLE").Rows.Add(Nothing, "", "XXX", "x@y.it", "SPO", "Cestino")
    Assert.False(cle.SalvaRegole())
    dr("re_cond") = "IND"
    dr("re_azione") = "CAN"
    ' A valid condition with action "CAN" is still refused, and the count below shows nothing was
    ' written by either refused save.
    Assert.False(cle.SalvaRegole())
    Assert.Equal(0L, oApp.DbScalar("SELECT count(*) FROM regole"))
    dr("re_azione") = "SPO"
    Assert.True(cle.SalvaRegole())
    ' An empty account is filled from the only account on saving.
    Assert.Equal("a@uno.it", dr("re_email"))
    dr.Delete()
    ' Deleting the row in the table removes it from the database.
    Assert.True(cle.SalvaRegole())
    Assert.Equal(0L, oApp.DbScalar("SELECT count(*) FROM regole"))
  End Sub

  <Fact>
  Public Sub BloccaEmail_RegolaNonDueVolte()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    CLE__APP.Risposte = New Queue(Of Object)
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    Dim strCestino As String = "|SPO|Cestino (Ditta:DITTA1 - Mail:a@uno.it)"
    ' The argument is account|condition|value|action|label, split on "|".
    Assert.True(cle.BloccaEmail("a@uno.it|IND|x@y.it" & strCestino))
    ' A value differing only in case is still accepted, but it adds no second rule.
    Assert.True(cle.BloccaEmail("a@uno.it|IND|X@y.it" & strCestino))
    Assert.True(cle.BloccaEmail("a@uno.it|DOM|@y.it" & strCestino))
    ' A domain given with or without "@" counts as the same rule, and the label's "(Ditta: -
    ' Mail:)" suffix is accepted.
    Assert.True(cle.BloccaEmail("a@uno.it|DOM|y.it" & strCestino))
    ' Without the folder part the call fails.
    Assert.False(cle.BloccaEmail("a@uno.it|DOM|y.it|SPO"))
    Assert.Equal(2L, oApp.DbScalar("SELECT count(*) FROM regole"))
    Dim ds As New DataSet, dtCmb As New DataTable
    cle.ApriRegole(ds, dtCmb)
    ' Row 1 is the domain rule; it keeps the label text as given.
    Assert.Equal("Cestino (Ditta:DITTA1 - Mail:a@uno.it)", ds.Tables("REGOLE").Rows(1)("re_valazione"))
  End Sub

  <Fact>
  Public Sub Regole_CartellaDalloZoomSalvaEApplica()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    ' Adds the Clienti folder that the zoom offers below.
    oApp.DbExec("INSERT INTO emaildir VALUES ('DITTA1', 'a@uno.it', 'Clienti', 'Clienti', '', '')")
    Dim lDaX As Integer = NuovaEmail(oApp, "a@uno.it", "x@y.it")
    Dim lAltra As Integer = NuovaEmail(oApp, "a@uno.it", "z@y.it")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Try
      ConDialogo(Of FRMXXREGO)(Sub() ctl.tlbRegole_ItemClick(Nothing, Nothing),
        Sub(frm)
          frm.tlbNuovo_ItemClick(Nothing, Nothing)
          Dim dr As DataRow = frm.grvRegole.NTSGetCurrentDataRow
          dr("re_cond") = "IND"
          dr("re_valcond") = "x@y.it"
          dr("re_azione") = "SPO"
          Dim dgv As DataGridView = frm.grRegole.Controls.OfType(Of DataGridView).First
          ' The current cell is put on re_valazione, so the zoom writes the chosen folder into
          ' that field.
          dgv.CurrentCell = dgv(dgv.Columns("re_valazione").Index, frm.grvRegole.FocusedRowHandle)
          ConDialogo(Of FRMXXSCAR)(Sub() frm.tlbZoom_ItemClick(Nothing, Nothing),
            Sub(frmScar)
              ' The folder row is found by name, not by position in the grid.
              frmScar.grvScar.FocusedRowHandle = Enumerable.Range(0, frmScar.grvScar.RowCount).First(Function(i) CStr(frmScar.grvScar.GetDataRow(i)("ed_cartella")) = "Clienti")
              frmScar.cmdConferma_Click(Nothing, Nothing)
            End Sub)
          ' The chosen folder is stored as "folder (Ditta:company - Mail:address)".
          Assert.Equal("Clienti (Ditta:DITTA1 - Mail:a@uno.it)", dr("re_valazione"))
          ' Saving asks no question; applying does, so an answer is queued only before Applica.
          frm.tlbSalva_ItemClick(Nothing, Nothing)
          Rispondi(DialogResult.Yes)
          frm.tlbApplica_ItemClick(Nothing, Nothing)
        End Sub)
    Finally
      ctl.FindForm.Close()
    End Try
    Assert.Equal("a@uno.it", oApp.DbScalar("SELECT re_email FROM regole"))
    Assert.Equal("Clienti", CartellaDi(oApp, lDaX))
    ' Only the sender named by the rule is moved.
    Assert.Equal("Posta in arrivo", CartellaDi(oApp, lAltra))
  End Sub

  <Fact>
  Public Sub MenuGriglia_BloccaESbloccaMittenteEDominio()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    NuovaEmail(oApp, "a@uno.it", "x@y.it")
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    ' An existing sender rule pointing to Clienti, made before the window opens.
    cle.BloccaEmail("a@uno.it|IND|x@y.it|SPO|Clienti")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Try
      ' The grid is focused, so the menu items act on its current row.
      ctl.grCmai.Focus()
      Assert.Equal("x@y.it", ctl.grvCmai.NTSGetCurrentDataRow("em_mitt"))
      Rispondi(DialogResult.Yes)
      ctl.tlbBloccaMitt_ItemClick(Nothing, Nothing)
      Rispondi(DialogResult.Yes)
      ctl.tlbBloccaDom_ItemClick(Nothing, Nothing)
      ' The sender block and the domain block each add one rule to the existing one.
      Assert.Equal(3L, oApp.DbScalar("SELECT count(*) FROM regole"))
      Rispondi(DialogResult.Yes)
      ' Unblocking removes only what blocking added: at the end, the only IND rule left is the
      ' earlier Clienti one.
      ctl.tlbSbloccaMitt_ItemClick(Nothing, Nothing)
      Rispondi(DialogResult.Yes)
      ctl.tlbSbloccaDom_ItemClick(Nothing, Nothing)

      ' from the sent list too the domain rule starts with '@'
      oApp.DbExec("UPDATE emails SET em_cartella = 'Posta inviata'")
      ' Find with True searches child nodes too, reaching the folder under the mailbox.
      ctl.tvCartelle.SelectedNode = ctl.tvCartelle.Nodes.Find("Posta inviata", True).First
      Application.DoEvents()
      ' The sent grid is focused, so the block reads that list's current row.
      ctl.grInvio.Focus()
      Rispondi(DialogResult.Yes)
      ctl.tlbBloccaDom_ItemClick(Nothing, Nothing)
    Finally
      ctl.FindForm.Close()
    End Try
    Assert.Empty(CLE__APP.Risposte)
    Assert.Equal("Clienti", oApp.DbScalar("SELECT string_agg(re_valazione, ',') FROM regole WHERE re_cond = 'IND'"))
    Assert.Equal("@y.it", oApp.DbScalar("SELECT string_agg(re_valcond, ',') FROM regole WHERE re_cond = 'DOM'"))
  End Sub

  <Fact>
  Public Sub ApplicaRegole_OgniCondizione()
    Dim oApp As CLE__APP = NuovaApp()
    NuovoAccount(oApp, "a@uno.it")
    Dim cle As CLEXXCMAI = NuovaEntity(oApp)
    ' Called for the account before the Clienti folder row is added.
    cle.GeneraCartelle("", "a@uno.it")
    oApp.DbExec("INSERT INTO emaildir VALUES ('DITTA1', 'a@uno.it', 'Clienti', 'Clienti', '', '')")
    Dim arId() As Integer = {NuovaEmail(oApp, "a@uno.it", "p@dom.it"), NuovaEmail(oApp, "a@uno.it", "q@altro.it"), NuovaEmail(oApp, "a@uno.it", "ind@x.it"),
      NuovaEmail(oApp, "a@uno.it", "r@z.it", "k@x.it; ina@x.it"), NuovaEmail(oApp, "a@uno.it", "r@z.it", "", "inc@x.it"),
      NuovaEmail(oApp, "a@uno.it", "r@z.it", "", "", "Offerta SPECIALE"), NuovaEmail(oApp, "a@uno.it", "r@z.it", "ind@x.it", "", "Altro")}
    ' This covers a domain with and without "@", a sender in a different case, an address inside a
    ' To list, a Cc address, and a subject word in a different case; action labels may carry the
    ' suffix or not.
    For Each strRegola As String In {"DOM|@dom.it|SPO|Clienti", "DOM|altro.it|SPO|Clienti (Ditta:DITTA1 - Mail:a@uno.it)", "IND|IND@x.it|SPO|Clienti",
                                     "INA|ina@x.it|SPO|Clienti", "INC|inc@x.it|SPO|Cestino (Ditta:DITTA1 - Mail:a@uno.it)", "TOG|speciale|SPO|Clienti"}
      Assert.True(cle.BloccaEmail("a@uno.it|" & strRegola))
    Next
    Assert.True(cle.ApplicaRegole())
    Assert.Equal({"Clienti", "Clienti", "Clienti", "Clienti", "Cestino", "Clienti", "Posta in arrivo"}, arId.Select(Function(l) CartellaDi(oApp, l)).ToArray)
  End Sub

End Class
