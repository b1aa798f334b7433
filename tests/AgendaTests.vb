' [calendar]: the planner of the calendar view, opening and creating activities, the next activities
' list, calendar sharing (FRMXXACCC), and the entity rules they rest on.
Public Class AgendaTests

  ' The mail control in a child window, as Sub Main starts it; message boxes answered by the queue.
  Private Function Avvia(ByVal oApp As CLE__APP) As NTSXXCMAI
    ' Each test starts with an empty answer queue, so answers queued by an earlier test cannot
    ' reach this test's message boxes.
    CLE__APP.Risposte = New Queue(Of Object)
    NuovoAccount(oApp, "pop@localhost")
    Return ApriPosta(oApp)
  End Function

  ' An activity of the host (hours with hundredths) with its state; executed ones were done as planned.
  Private Sub Attivita(ByVal oApp As CLE__APP, ByVal nCod As Integer, ByVal dtData As Date, ByVal nOra As Decimal, ByVal strStato As String,
                       Optional ByVal strOperat As String = "mario", Optional ByVal strTipo As String = "", Optional ByVal nLead As Integer = 0)
    ' Every activity is planned in Torino for 1.50 hours, for mario unless strOperat says
    ' otherwise. nOra is hours with hundredths, so 9.5 gives 09:30 and 10.25 gives 10:15, as the
    ' calendar test checks.
    oApp.DbExec("INSERT INTO crmatt (codditt, ca_codcrac, ca_codlead, ca_tipoatt, ca_oggetto, ca_luogo, ca_opnomeinc, ca_dataprev, ca_oraprev, ca_temppr) " &
                "VALUES ('DITTA1', @p0, @p1, @p2, @p3, 'Torino', @p4, @p5, @p6, 1.50)", nCod, nLead, strTipo, "Attività " & nCod, strOperat, dtData, nOra)
    ' The progress row carries the state. Only an executed one ("E") gets an execution date and
    ' hour, copied from the planned ones; any other state gets no date and hour 0.
    oApp.DbExec("INSERT INTO crmattp (codditt, cap_codcrac, cap_status, cap_dataes, cap_oraes, cap_tempes) VALUES ('DITTA1', @p0, @p1, @p2, @p3, 1.50)",
                nCod, strStato, If(strStato = "E", CType(dtData, Object), Nothing), If(strStato = "E", nOra, 0D))
  End Sub

  ' The other module's window that the action opens (closed at once), Nothing when none.
  Private Function Aperta(ByVal azione As Action) As FRMALTROMODULO
    ' The timer can tick only while the action runs a message loop, as a window shown modally
    ' does. The first tick that finds the window records it and closes it, so the action returns.
    ' Disposing the timer at the end of Using stops further ticks.
    Dim frmAperta As FRMALTROMODULO = Nothing
    Using tm As New Timer With {.Interval = 20}
      AddHandler tm.Tick, Sub()
                            For Each f As Form In Application.OpenForms
                              If TypeOf f Is FRMALTROMODULO Then
                                frmAperta = CType(f, FRMALTROMODULO)
                                f.Close()
                                Exit For
                              End If
                            Next
                          End Sub
      tm.Start()
      azione()
    End Using
    ' Stays Nothing when no such window was open while the action ran.
    Return frmAperta
  End Function

  Private Function Chiavi(ByVal ctl As NTSXXCMAI) As String()
    ' Keys in the order of the planner's table, such as DITTA1;1;0 for activity 1 of DITTA1.
    Return ctl.cePlan.PlaningTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("KEY"))).ToArray()
  End Function

  ''' <summary>
  ''' Activity 1 runs from 9.5 to 9.5 + 1.50 hours, so from 09:30 to 11:00. Activity 2 starts at
  ''' 10.25, so 10:15. A to-do activity ("D") is expected with STATUS 0 and an executed one with 1.
  ''' </summary>
  <Fact>
  Public Sub Calendario_MostraLeAttivitaConOraColoreEStato()
    Dim oApp As CLE__APP = NuovaApp()
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    oApp.DbExec("INSERT INTO tabtipa VALUES ('VIS', 'Visita', 255)")
    oApp.DbExec("INSERT INTO leads (codditt, le_codlead, le_descr1, le_citta) VALUES ('DITTA1', 7, 'Ferramenta Neri', 'Torino')")
    Attivita(oApp, 1, Today, 9.5D, "D", strTipo:="VIS", nLead:=7)
    Attivita(oApp, 2, Today, 10.25D, "E")
    ' Activity 3 is luca's, so the default agenda, which shows mario's activities, leaves it out.
    Attivita(oApp, 3, Today, 8D, "D", strOperat:="luca")

    ' The toolbar handler is called directly with no sender or arguments. It hides the mail panel
    ' and fills the planner for the period that contains today.
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)

    Assert.True(ctl.pnPlan.Visible)
    Assert.False(ctl.pnCmai.Visible)
    Assert.Equal({"DITTA1;1;0", "DITTA1;2;0"}, Chiavi(ctl))
    Dim dr As DataRow = ctl.cePlan.PlaningTable.Rows(0)
    Assert.Equal(Today.AddHours(9).AddMinutes(30), dr("DATAORASTART"))
    Assert.Equal(Today.AddHours(11), dr("DATAORASTOP"))
    Assert.Equal("8", dr("COLOR"))
    Assert.Equal(0, dr("STATUS"))
    ' The lead's name and city follow the subject because activity 1 points to lead 7.
    Assert.StartsWith("Attività 1 (Ferramenta Neri - Torino", CStr(dr("OGGETTO")))
    Assert.Equal(Today.AddHours(10).AddMinutes(15), ctl.cePlan.PlaningTable.Rows(1)("DATAORASTART"))
    Assert.Equal(1, ctl.cePlan.PlaningTable.Rows(1)("STATUS"))
    ' The planner's grid shows the time span as text and the state as words, here for activity 1.
    Assert.Contains(ctl.cePlan.grPlan.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(2).Value) = "09:30 - 11:00" AndAlso CStr(r.Cells(5).Value) = "Da eseguire")
  End Sub

  ''' <summary>
  ''' The activity falls on the first day of the month three months ahead, outside the opening
  ''' period. Two clicks on the next button set the start to the first day of the month before it,
  ''' and that period loads the activity.
  ''' </summary>
  <Fact>
  Public Sub Calendario_CambioPeriodoChiedeIlNuovoIntervallo()
    Dim oApp As CLE__APP = NuovaApp()
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Dim dtLontana As Date = New Date(Today.Year, Today.Month, 1).AddMonths(3)
    Attivita(oApp, 1, dtLontana, 9D, "D")
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)
    Assert.Empty(Chiavi(ctl))

    ctl.cePlan.cmdSucc.PerformClick()
    ctl.cePlan.cmdSucc.PerformClick()

    Assert.Equal(dtLontana.AddMonths(-1), ctl.cePlan.dtInizio)
    Assert.Equal({"DITTA1;1;0"}, Chiavi(ctl))
  End Sub

  ''' <summary>
  ''' Cancelled activities ("A") are shown at first. Clearing the check box alone reloads the
  ''' planner without them.
  ''' </summary>
  <Fact>
  Public Sub Calendario_LeAnnullateSeguonoIlFiltro()
    Dim oApp As CLE__APP = NuovaApp()
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Attivita(oApp, 1, Today, 9D, "D")
    Attivita(oApp, 2, Today, 10D, "A")
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)
    Assert.Equal(2, Chiavi(ctl).Length)

    ctl.cePlan.ckAnnullate.Checked = False

    Assert.Equal({"DITTA1;1;0"}, Chiavi(ctl))
  End Sub

  <Fact>
  Public Sub Calendario_AgendaDiChiLaConcede()
    Dim oApp As CLE__APP = NuovaApp()
    ' The acccrm columns are company, owner and granted operator, as Concessi reads them. So this
    ' row lets mario see luca's agenda in DITTA1.
    oApp.DbExec("INSERT INTO acccrm VALUES ('DITTA1', 'luca', 'mario')")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Attivita(oApp, 1, Today, 9D, "D")
    Attivita(oApp, 2, Today, 10D, "D", strOperat:="luca")
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)
    Assert.Equal({"DITTA1;1;0"}, Chiavi(ctl))

    ' Choosing luca's agenda in the combo reloads the planner with luca's activity only.
    ctl.cePlan.cbAgenda.SelectedValue = "luca"

    Assert.Equal({"DITTA1;2;0"}, Chiavi(ctl))
  End Sub

  <Fact>
  Public Sub Calendario_DoppioClicApreAttivitaOChiamata()
    Dim oApp As CLE__APP = NuovaApp()
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Attivita(oApp, 1, Today, 9D, "D")
    Attivita(oApp, 5, Today, 10D, "D")
    ' A call (33) points to activity 5, so opening that activity's row is expected to show the
    ' calls form instead of the activity form.
    oApp.DbExec("INSERT INTO chiamate VALUES ('DITTA1', 33, 5)")
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)
    ' Activity rows carry their DataRow in Tag, unlike the Date-tagged rows that the next test
    ' opens.
    Dim arRighe As List(Of DataGridViewRow) = ctl.cePlan.grPlan.Rows.Cast(Of DataGridViewRow).Where(Function(r) TypeOf r.Tag Is DataRow).ToList()

    Dim frm As FRMALTROMODULO = Aperta(Sub() ctl.cePlan.Apri(arRighe(0).Index))
    Assert.IsType(Of FRMCRCRAC)(frm)
    Assert.Equal("DITTA1", frm.strDitta)
    ' Codes are passed as nine-digit zero-padded fields separated by semicolons, so activity 1
    ' gives 000000001.
    Assert.StartsWith("000000001;000000000;000000000;", frm.oParam.strParam)

    frm = Aperta(Sub() ctl.cePlan.Apri(arRighe(1).Index))
    Assert.IsType(Of FRMCSGCHI)(frm)
    ' The calls form gets call 33 and activity 5, each padded to nine digits.
    Assert.Equal("APAP;000000000;000000033;000000005;", frm.oParam.strParam)
  End Sub

  ''' <summary>
  ''' A row tagged with a Date opens a new activity. Its codes are all zero, followed by the day as
  ''' ddMMyyyy, then 0900 and BNXXCMAI. strPar2 carries the agenda's operator.
  ''' </summary>
  <Fact>
  Public Sub Calendario_NuovoAppuntamentoApreNuovaAttivita()
    Dim oApp As CLE__APP = NuovaApp()
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)
    Dim nVuoto As Integer = ctl.cePlan.grPlan.Rows.Cast(Of DataGridViewRow).First(Function(r) TypeOf r.Tag Is Date).Index
    Dim dtGiorno As Date = CDate(ctl.cePlan.grPlan.Rows(nVuoto).Tag)

    Dim frm As FRMALTROMODULO = Aperta(Sub() ctl.cePlan.Apri(nVuoto))

    Assert.IsType(Of FRMCRCRAC)(frm)
    Assert.Equal("000000000;000000000;000000000;" & dtGiorno.ToString("ddMMyyyy") & ";0900;BNXXCMAI", frm.oParam.strParam)
    Assert.Equal("mario", frm.oParam.strPar2)
  End Sub

  ''' <summary>
  ''' After a return from the planner, the mail panel is shown again, the planner is hidden, and the
  ''' calendar button is still visible.
  ''' </summary>
  <Fact>
  Public Sub Posta_TornaDallAgendaAllaPosta()
    Dim ctl As NTSXXCMAI = Avvia(NuovaApp())
    ctl.tlbCalendario_ItemClick(Nothing, Nothing)

    ctl.tlbPosta_ItemClick(Nothing, Nothing)

    Assert.True(ctl.pnCmai.Visible)
    Assert.False(ctl.pnPlan.Visible)
    Assert.True(ctl.tlbCalendario.Visible)
  End Sub

  ''' <summary>
  ''' Of the first four activities only activity 1 is listed: 2 is executed, 3 is cancelled and 4
  ''' was yesterday. Its text joins the short date, 14.5 as 14:30 and the subject. The expected back
  ''' colour is red without its alpha byte, 0xFF0000.
  ''' </summary>
  <Fact>
  Public Sub ProssimeAttivita_ElencoColoratoAggiornatoDalTimer()
    Dim oApp As CLE__APP = NuovaApp()
    oApp.DbExec("INSERT INTO tabtipa VALUES ('TEL', 'Telefonata', 255)")
    Attivita(oApp, 1, Today.AddDays(2), 14.5D, "D", strTipo:="TEL")
    Attivita(oApp, 2, Today.AddDays(1), 9D, "E")
    Attivita(oApp, 3, Today.AddDays(1), 9D, "A")
    Attivita(oApp, 4, Today.AddDays(-1), 9D, "D")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    Dim dtt As DataTable = CType(ctl.grAttivit.DataSource, DataTable)
    Assert.Equal(1, dtt.Rows.Count)
    Assert.Equal(Today.AddDays(2).ToShortDateString & " 14:30 Attività 1", dtt.Rows(0)("attivit"))
    Assert.Equal(Color.Red.ToArgb() And &HFFFFFF, dtt.Rows(0)("backcolor_row"))

    ' Activity 5 is added after the list was built, so it appears only once the timer handler
    ' reloads the list.
    Attivita(oApp, 5, Today, 18D, "D")
    ctl.tmAggiorna_Tick(Nothing, Nothing)

    dtt = CType(ctl.grAttivit.DataSource, DataTable)
    ' The list is in date order, so today's activity comes before the one two days ahead.
    Assert.Equal({"Attività 5", "Attività 1"}, dtt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ca_oggetto"))).ToArray())
  End Sub

  ' Opens FRMXXACCC with tlbCondivCalen and, inside the dialog, runs azione; then closes it.
  Private Sub ConAccessi(ByVal ctl As NTSXXCMAI, ByVal azione As Action(Of FRMXXACCC))
    ' The toolbar handler shows the dialog modally, so azione can run only from a timer tick
    ' inside that dialog's message loop.
    Dim exErr As Exception = Nothing
    Using tm As New Timer With {.Interval = 100}
      AddHandler tm.Tick, Sub()
                            Dim frm As FRMXXACCC = Application.OpenForms.OfType(Of FRMXXACCC)().FirstOrDefault()
                            If frm Is Nothing Then Return
                            ' Stopping at the first tick that finds the dialog makes azione run
                            ' exactly once.
                            tm.Stop()
                            Try
                              azione(frm)
                            Catch ex As Exception
                              ' An exception raised inside the tick would not reach the test, so
                              ' it is kept and rethrown once the dialog has closed.
                              exErr = ex
                            End Try
                            ' Leftover answers are dropped, and any question asked while the
                            ' dialog closes is answered No.
                            CLE__APP.Risposte = New Queue(Of Object)({DialogResult.No})
                            frm.Close()
                          End Sub
      tm.Start()
      ctl.tlbCondivCalen_ItemClick(Nothing, Nothing)
    End Using
    ' Capture and Throw rethrow the failure with its original stack trace.
    If exErr IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(exErr).Throw()
  End Sub

  Private Function Concessi(ByVal oApp As CLE__APP) As String()
    ' The grants owned by mario, each as company:operator and sorted, built with SQL string
    ' concatenation.
    Return oApp.DbFill("SELECT codditt || ':' || opcr_opnome FROM acccrm WHERE opcr_opnomeprop = 'mario' ORDER BY 1").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
  End Function

  <Fact>
  Public Sub AccessiAgenda_AggiungeSalvaECancella()
    Dim oApp As CLE__APP = NuovaApp()
    oApp.DbExec("INSERT INTO operat (opnome) VALUES ('anna')")
    ConAccessi(Avvia(oApp), Sub(frm)
                              frm.tlbNuovo_ItemClick(Nothing, Nothing)
                              ' The new row's operator is set through the binding source's current
                              ' row, as the dialog's editor would set it.
                              CType(frm.dcAccc.Current, DataRowView)("opcr_opnome") = "anna"
                              ' Yes answers the question that saving asks.
                              CLE__APP.Risposte.Enqueue(DialogResult.Yes)
                              frm.tlbSalva_ItemClick(Nothing, Nothing)
                              Assert.Equal({"DITTA1:anna"}, Concessi(oApp))
                              ' After a successful save no changes are pending.
                              Assert.False(frm.oCleCmai.bHasChangesAccc)

                              ' Yes confirms the deletion. The deletion reaches the database with
                              ' no separate save.
                              CLE__APP.Risposte.Enqueue(DialogResult.Yes)
                              frm.tlbCancella_ItemClick(Nothing, Nothing)
                              Assert.Empty(Concessi(oApp))
                            End Sub)
  End Sub

  <Fact>
  Public Sub AccessiAgenda_RifiutaRipristinaECambiaDitta()
    Dim oApp As CLE__APP = NuovaApp()
    oApp.DbExec("INSERT INTO operat (opnome) VALUES ('anna'), ('luca')")
    ' mario grants anna in DITTA1 and luca in DITTA2.
    oApp.DbExec("INSERT INTO acccrm VALUES ('DITTA1', 'mario', 'anna'), ('DITTA2', 'mario', 'luca')")
    ConAccessi(Avvia(oApp), Sub(frm)
                      Dim dtt As DataTable = frm.dsAccc.Tables("ACCCRM")
                      Dim Righe = Function() dtt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("opcr_opnome"))).ToArray()

                      frm.tlbNuovo_ItemClick(Nothing, Nothing)
                      ' pippo is not in operat, so the save below is rejected with a message and
                      ' the row stays in the table.
                      CType(frm.dcAccc.Current, DataRowView)("opcr_opnome") = "pippo"
                      CLE__APP.Risposte.Enqueue(DialogResult.Yes)
                      frm.tlbSalva_ItemClick(Nothing, Nothing)
                      Assert.Contains("L'operatore 'pippo' non esiste", CLE__APP.Messaggi)
                      Assert.Equal({"anna", "pippo"}, Righe())

                      ' Yes confirms the restore, which drops the unsaved pippo row and clears the
                      ' pending changes.
                      CLE__APP.Risposte.Enqueue(DialogResult.Yes)
                      frm.tlbRipristina_ItemClick(Nothing, Nothing)
                      Assert.Equal({"anna"}, Righe())
                      Assert.False(frm.oCleCmai.bHasChangesAccc)

                      ' DITTA2 must exist and be open to mario before the company can be changed
                      ' to it.
                      oApp.DbExec("INSERT INTO tabditt VALUES ('DITTA2', 'Ditta due'); INSERT INTO opditt VALUES ('mario', 'DITTA2')")
                      ' The string answers the company choice, and the grants of DITTA2 replace
                      ' those shown.
                      CLE__APP.Risposte.Enqueue("DITTA2")
                      frm.tlbCambiaDitta_ItemClick(Nothing, Nothing)
                      Assert.Equal("DITTA2", frm.DittaCorrente)
                      Assert.Equal({"luca"}, Righe())
                    End Sub)
    ' After the dialog closes, both original grants are still stored and pippo was never written.
    Assert.Equal({"DITTA1:anna", "DITTA2:luca"}, Concessi(oApp))
  End Sub

  ' With no focused data row (chosen company's grants just read, last grant deleted) the focus handler
  ' reads the new-item row: no error, the operator column locked on a saved grant, open on none.
  <Fact>
  Public Sub AccessiAgenda_SenzaRigaFocalizzataNessunErrore()
    Dim oApp As CLE__APP = NuovaApp()
    oApp.DbExec("INSERT INTO operat (opnome) VALUES ('anna'); INSERT INTO acccrm VALUES ('DITTA1', 'mario', 'anna')")
    oApp.DbExec("INSERT INTO tabditt VALUES ('DITTA1', 'Ditta uno'), ('DITTA2', 'Ditta due'); INSERT INTO opditt VALUES ('mario', 'DITTA1'), ('mario', 'DITTA2')")
    Dim ctl As NTSXXCMAI = Avvia(oApp)
    ' Messages from opening the mail control are cleared, so only the dialog's messages are
    ' counted.
    CLE__APP.Messaggi.Clear()
    ' Opening the dialog asks for the company, and this answer picks DITTA1 with anna's grant.
    CLE__APP.Risposte.Enqueue("DITTA1")
    ConAccessi(ctl, Sub(frm)
                      Assert.False(frm.opcr_opnome.Enabled)
                      CLE__APP.Risposte.Enqueue(DialogResult.Yes)
                      frm.tlbCancella_ItemClick(Nothing, Nothing)
                      Assert.True(frm.opcr_opnome.Enabled)
                    End Sub)
    ' Only the company question and the delete confirmation were shown, with no error message in
    ' between.
    Assert.Equal({"Scegliere la ditta", "Cancellare la riga corrente?"}, CLE__APP.Messaggi.Take(2))
    Assert.Equal(2, CLE__APP.Messaggi.Count)
  End Sub

  ' Rules the jobs rest on.

  <Fact>
  Public Sub GetUserAgenda_SeStessoPoiChiHaConcessoNellaDitta()
    Dim oApp As CLE__APP = NuovaApp()
    oApp.DbExec("INSERT INTO acccrm VALUES ('DITTA1', 'luca', 'mario'), ('DITTA1', 'anna', 'mario'), ('DITTA2', 'piero', 'mario'), ('DITTA1', 'mario', 'carla')")
    Dim oCle As New CLEXXCMAI
    oCle.Init(oApp, Nothing, Nothing, "", False, "", "")
    Dim dt As New DataTable

    oCle.GetUserAgenda("DITTA1", dt)

    Assert.Equal({"mario", "anna", "luca"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cod"))).ToArray())
  End Sub

  <Fact>
  Public Sub GetDataAgenda_FiltriDaEseguireEseguiteAnnullate()
    Dim oApp As CLE__APP = NuovaApp()
    Attivita(oApp, 1, Today, 9D, "D")
    Attivita(oApp, 2, Today, 9D, "E")
    Attivita(oApp, 3, Today, 9D, "A")
    Dim oCle As New CLEXXCMAI
    oCle.Init(oApp, Nothing, Nothing, "", False, "", "")
    Dim strOggi As String = Today.ToShortDateString
    Dim Stati = Function(bE As Boolean, bD As Boolean, bA As Boolean)
                  Dim dt As New DataTable
                  Assert.True(oCle.GetDataAgenda("", strOggi, strOggi, "MARIO", bE, bD, bA, dt))
                  Return String.Join("", dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cap_status"))))
                End Function

    Assert.Equal("D", Stati(False, True, False))
    Assert.Equal("E", Stati(True, False, False))
    Assert.Equal("A", Stati(False, False, True))
    Assert.Equal("", Stati(False, False, False))
  End Sub

  <Fact>
  Public Sub TestPreSalva_RifiutaVuotoSconosciutoSeStessoEDoppio()
    Dim oApp As CLE__APP = NuovaApp()
    ' An empty answer queue, so no earlier answer is taken by the messages that a rejected test
    ' may show.
    CLE__APP.Risposte = New Queue(Of Object)
    oApp.DbExec("INSERT INTO operat (opnome) VALUES ('mario'), ('anna')")
    Dim oCle As New CLEXXCMAI
    oCle.Init(oApp, Nothing, Nothing, "", False, "", "")
    Dim ds As DataSet = Nothing
    oCle.Apri("DITTA1", ds)
    Dim dt As DataTable = ds.Tables("ACCCRM")
    Dim Prova = Function(arOperat() As String)
                  ' The table is emptied before each try, so each case is checked alone.
                  dt.Clear()
                  For Each s As String In arOperat
                    ' The rows are company, owner and granted operator, with mario as owner.
                    dt.Rows.Add("DITTA1", "mario", s)
                  Next
                  Return oCle.TestPreSalva()
                End Function

    ' Saving is refused for an empty operator, an unknown one (pippo), the owner himself and the
    ' same operator twice. It is accepted for one known operator other than the owner.
    Assert.False(Prova({""}))
    Assert.False(Prova({"pippo"}))
    Assert.False(Prova({"mario"}))
    Assert.False(Prova({"anna", "anna"}))
    Assert.True(Prova({"anna"}))
  End Sub

End Class
