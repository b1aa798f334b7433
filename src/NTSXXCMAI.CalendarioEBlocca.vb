' Feeds the planning calendar with agenda entries and opens the matching activity or call form
' when an entry is created or edited. Calendar data is fetched for a widened date range, then
' enriched row by row with display columns such as key, subject, status, colour index and
' start/stop times. The key written per row carries company, activity code and a second code, and
' the edit handler splits an incoming message in that same semicolon layout to choose between the
' activity form and the call form. Two toolbar handlers build a blocking rule for the sender or
' domain of the focused e-mail row and pass it on after the user confirms.
Imports DevExpress
Imports DevExpress.Data
Imports DevExpress.XtraGrid

Partial Public Class NTSXXCMAI
    Inherits SOLNONEXUserControl


    ''' <summary>
    ''' Answers the calendar's GETDATA request and replaces its table, and does nothing while the
    ''' planning panel is hidden.
    ''' </summary>
    Public Overridable Sub cePlan_SOLNONEXRequestData(ByVal sender As System.Object, ByRef e As SOLNONEXEventArgs) Handles cePlan.NTSRequestData
        Dim dtCal As DataTable = New DataTable
        Dim bRetVal As Boolean
        Dim strRet As String
        Dim strDataStart As String = ""
        Dim strDataEnd As String = ""
        Dim dtMinTime As Date = Nothing
        Dim nOraTemp As Decimal = 0
        Dim nOraEs As Decimal = 0
        Dim drCal As DataRow
        Dim strOggetto As String = ""
        Dim lColore As Int32
        Dim bEseguite, bPreviste, bAnnullate As Boolean
        Dim strCaopnome As String

        Dim dtInizio As Date
        Dim dtFine As Date

        ' These defaults and the current user's name are all overwritten from the message once the
        ' request passes the early checks.
        bEseguite = True
        bPreviste = True
        bAnnullate = True

        strCaopnome = oApp.User.Nome

        Try
            If Not pnPlan.Visible Then Exit Sub
            If e.TipoEvento <> "GETDATA" Then Exit Sub

            ' The message is semicolon separated: start date, end date, three boolean filters
            ' (executed, planned, cancelled) and the operator name, read by position 0 to 5.
            strDataStart = e.Message.Split(";")(0)
            strDataEnd = e.Message.Split(";")(1)

            ' The fetched range is widened by one month on each side, so entries just outside the
            ' visible period are loaded too.
            dtInizio = NTSCDate(strDataStart)
            dtInizio = dtInizio.AddMonths(-1)
            dtFine = NTSCDate(strDataEnd)
            dtFine = dtFine.AddMonths(1)
            strDataStart = dtInizio.ToShortDateString
            strDataEnd = dtFine.ToShortDateString

            bEseguite = CBool(e.Message.Split(";")(2))
            bPreviste = CBool(e.Message.Split(";")(3))
            bAnnullate = CBool(e.Message.Split(";")(4))
            strCaopnome = e.Message.Split(";")(5)

            ' With multi-company checked an empty company string is passed instead of the current
            ' company; if the fetch fails the calendar keeps its previous table.
            bRetVal = oCleCmai.GetDataAgenda(IIf(tlbMultiDitta.Checked, "", oParent.DittaCorrente).ToString, strDataStart, strDataEnd, strCaopnome, bEseguite, bPreviste, bAnnullate, dtCal)
            If Not bRetVal Then Exit Sub

            ' These display columns are added after the fetch and filled in the loop below; the
            ' calendar control reads them by these names.
            dtCal.Columns.Add("KEY", GetType(String))
            dtCal.Columns.Add("OGGETTO", GetType(String))
            dtCal.Columns.Add("DESCRIZIONE", GetType(String))
            dtCal.Columns.Add("STATUS", GetType(Integer))
            dtCal.Columns.Add("COLOR", GetType(String))
            dtCal.Columns.Add("LUOGO", GetType(String))
            dtCal.Columns.Add("DATAORASTART", GetType(Date))
            dtCal.Columns.Add("DATAORASTOP", GetType(Date))
            dtCal.Columns.Add("UTENTE", GetType(String))


            For Each drCal In dtCal.Rows
                strOggetto = NTSCStr(drCal("ca_oggetto"))
                ' A lead's description is added in parentheses only when a lead code is set;
                ' contact details are included only when the requested operator matches the row's
                ' assigned operator, ignoring case.
                If NTSCInt(drCal("le_codlead")) <> 0 Then
                    strOggetto = strOggetto & " (" & NTSCStr(drCal("le_descr1"))
                    If strCaopnome.ToUpper = NTSCStr(drCal("ca_opnomeinc")).ToUpper Then
                        ' Each detail is added only when non-blank, separated by " - ", with
                        ' translated labels before phone, fax, mobile and e-mail.
                        If NTSCStr(drCal("le_indir")).Trim <> "" Then strOggetto = strOggetto & " - " & NTSCStr(drCal("le_indir"))
                        If NTSCStr(drCal("le_citta")).Trim <> "" Then strOggetto = strOggetto & " - " & NTSCStr(drCal("le_citta"))
                        If NTSCStr(drCal("le_telef")).Trim <> "" Then strOggetto = strOggetto & " - " & oApp.Tr(Me, 129078489686181640, "TEL") & " " & NTSCStr(drCal("le_telef"))
                        If NTSCStr(drCal("le_faxtlx")).Trim <> "" Then strOggetto = strOggetto & " - " & oApp.Tr(Me, 129078492084414062, "FAX") & " " & NTSCStr(drCal("le_faxtlx"))
                        If NTSCStr(drCal("le_cell")).Trim <> "" Then strOggetto = strOggetto & " - " & oApp.Tr(Me, 129078492069248047, "CEL") & " " & NTSCStr(drCal("le_cell"))
                        If NTSCStr(drCal("le_email")).Trim <> "" Then strOggetto = strOggetto & " - " & oApp.Tr(Me, 129078492336132812, "E-MAIL") & " " & NTSCStr(drCal("le_email"))
                    End If
                    strOggetto = strOggetto & ")"
                End If

                ' KEY is "company;activity code;second code", the layout the edit handler splits
                ' to reopen the entry.
                drCal("KEY") = NTSCStr(drCal("codditt")) & ";" & NTSCStr(drCal("ca_codcrac")) & ";" & NTSCStr(drCal("op_codchia"))
                drCal("OGGETTO") = strOggetto
                ' The description adds activity code, lead code and company to the notes between
                ' "(*" and "*)".
                drCal("DESCRIZIONE") = NTSCStr(drCal("ca_note")) & " (*COD " & NTSCStr(drCal("ca_codcrac")) & " - LEAD " & NTSCStr(drCal("ca_codlead")) & " - " & NTSCStr(drCal("codditt")) & "*)"
                drCal("LUOGO") = NTSCStr(drCal("ca_luogo"))
                drCal("UTENTE") = NTSCStr(drCal("xx_operat")).Trim.ToUpper

                ' Status letters D, E and A map to 0, 1 and 2; any other letter leaves STATUS
                ' null.
                strRet = NTSCStr(drCal("cap_status"))
                Select Case strRet
                    Case "D"    'Da Eseguire
                        drCal("STATUS") = 0
                    Case "E"    'Eseguita
                        drCal("STATUS") = 1
                    Case "A"    'Annullata
                        drCal("STATUS") = 2
                End Select

                ' Each stored colour integer listed maps to a calendar palette index from 0 to 11;
                ' a value not listed leaves COLOR null.
                lColore = NTSCInt(drCal("tb_color"))
                Select Case lColore
                    Case 16777215
                        drCal("COLOR") = 0
                    Case 33023
                        drCal("COLOR") = 1
                    Case 16776960
                        drCal("COLOR") = 2
                    Case 16711680
                        drCal("COLOR") = 3
                    Case 16711935
                        drCal("COLOR") = 4
                    Case 65535
                        drCal("COLOR") = 5
                    Case 16761024
                        drCal("COLOR") = 6
                    Case 12632319
                        drCal("COLOR") = 7
                    Case 255
                        drCal("COLOR") = 8
                    Case 65280
                        drCal("COLOR") = 9
                    Case 12632256
                        drCal("COLOR") = 10
                    Case 0
                        drCal("COLOR") = 11
                End Select

                ' Rows not marked executed use planned date, time and duration; executed rows use
                ' the execution fields instead.
                If NTSCStr(drCal("cap_status")) <> "E" Then
                    nOraTemp = NTSCDec(drCal("ca_oraprev"))
                    nOraTemp = ConvOra100Ora60(nOraTemp)
                    ' After conversion the integer part is taken as the hour and the two decimals
                    ' times 100 as the minute, so 9.30 gives 09:30.
                    dtMinTime = New Date(NTSCDate(drCal("ca_dataprev")).Year, NTSCDate(drCal("ca_dataprev")).Month, NTSCDate(drCal("ca_dataprev")).Day, NTSCInt(Math.Truncate(nOraTemp)), NTSCInt((nOraTemp - NTSCInt(Math.Truncate(nOraTemp))) * 100), 0)
                    drCal("DATAORASTART") = dtMinTime

                    nOraTemp = NTSCDec(drCal("ca_temppr"))
                    nOraTemp = ConvOra100Ora60(nOraTemp)
                    ' Duration uses the same split: 1.45 adds one hour and 45 minutes to the start
                    ' to give the stop time.
                    dtMinTime = dtMinTime.AddHours(NTSCInt(Math.Truncate(nOraTemp)))
                    dtMinTime = dtMinTime.AddMinutes((nOraTemp - NTSCInt(Math.Truncate(nOraTemp))) * 100)
                    drCal("DATAORASTOP") = dtMinTime


                Else
                    nOraTemp = NTSCDec(drCal("cap_oraes"))
                    nOraTemp = ConvOra100Ora60(nOraTemp)
                    dtMinTime = New Date(NTSCDate(drCal("cap_dataes")).Year, NTSCDate(drCal("cap_dataes")).Month, NTSCDate(drCal("cap_dataes")).Day, NTSCInt(Math.Truncate(nOraTemp)), NTSCInt((nOraTemp - NTSCInt(Math.Truncate(nOraTemp))) * 100), 0)
                    drCal("DATAORASTART") = dtMinTime

                    nOraTemp = NTSCDec(drCal("cap_tempes"))
                    nOraTemp = ConvOra100Ora60(nOraTemp)
                    dtMinTime = dtMinTime.AddHours(NTSCInt(Math.Truncate(nOraTemp)))
                    dtMinTime = dtMinTime.AddMinutes((nOraTemp - NTSCInt(Math.Truncate(nOraTemp))) * 100)
                    drCal("DATAORASTOP") = dtMinTime
                End If
            Next

            ' AcceptChanges marks the filled-in columns as unchanged, so the table the calendar
            ' receives has no pending edits.
            cePlan.PlaningTable = dtCal
            cePlan.PlaningTable.AcceptChanges()
        Catch ex As Exception
            strRet = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the form for a new calendar slot or for an existing entry, depending on the event
    ''' type.
    ''' </summary>
    Public Overridable Sub cePlan_SOLNONEXEditAppointmentFormShow(ByVal sender As System.Object, ByRef e As SOLNONEXEventArgs) Handles cePlan.NTSEditAppointmentFormShow
        Dim strRet As String
        Dim strDitta As String = ""
        Dim lCodCract As Integer = 0
        Dim lOpportun As Integer = 0
        Dim strParam() As String = Nothing
        Try
            Dim nOraTemp As Decimal

            If e.TipoEvento = "NEW" Then
                Dim strVetAppoggio() As String = e.Message.Split("|")
                ' A NEW message is "start|value|text"; the second part is passed as a decimal and
                ' the third as the operator-name argument of VisCract, with zero and empty used
                ' when there is only one part.
                If strVetAppoggio.Length > 1 Then
                    nOraTemp = NTSCDec(strVetAppoggio(1))
                    strDitta = strVetAppoggio(2)
                Else
                    nOraTemp = 0
                    strDitta = ""
                End If

                VisCract(0, 0, 0, oParent.DittaCorrente, NTSCDate(strVetAppoggio(0)), nOraTemp, strDitta)
            Else
                ' An edit message is "company;activity;second code", the same layout as KEY; a
                ' zero second code opens the activity form, anything else opens the call form.
                strParam = e.Message.Split(";")
                strDitta = strParam(0)
                lCodCract = NTSCInt(strParam(1))
                lOpportun = NTSCInt(strParam(2))
                If lOpportun = 0 Then
                    VisCract(lCodCract, 0, 0, strDitta, Nothing)
                Else
                    VisChiamata(strDitta, 0, lCodCract, lOpportun)
                End If
            End If

        Catch ex As Exception
            strRet = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shorter overload that passes zero for the decimal value and an empty operator name.
    ''' </summary>
    Public Overridable Function VisCract(ByVal lCodCract As Integer, ByVal lLead As Integer, ByVal lOpportun As Integer, ByVal strDitta As String, ByVal dtDataOraStart As Date) As Boolean
        Return VisCract(lCodCract, lLead, lOpportun, strDitta, dtDataOraStart, 0, "")
    End Function

    ''' <summary>
    ''' Opens the activity form with a fixed-layout parameter string; returns True once the form is
    ''' started and False when an error is handled.
    ''' </summary>
    Public Overridable Function VisCract(ByVal lCodCract As Integer, ByVal lLead As Integer, ByVal lOpportun As Integer, ByVal strDitta As String, ByVal dtDataOraStart As Date, ByVal dDurata As Decimal, ByVal strOpNome As String) As Boolean
        Dim oPar As New CLE__CLDP
        Dim strDataPre As String = "01011900"
        Dim strOraPre As String = "0000"

        Try
            Dim oOut As Object = Nothing
            ' A custom class may take over the call; when it handles it, its output is returned as
            ' the result and nothing below runs.
            If CheckInvokeCustomFunction(oParent.CustomClass, Me, Reflection.MethodInfo.GetCurrentMethod, New ArrayList(New Object() {lCodCract, lLead, lOpportun, strDitta, dtDataOraStart, dDurata, strOpNome}), oOut) Then Return CBool(oOut)

            If strDitta = "" Then strDitta = oParent.DittaCorrente

            ' Without a start date the form gets the placeholder date 01011900 and time 0000.
            If dtDataOraStart <> Nothing Then
                strDataPre = dtDataOraStart.ToString("ddMMyyyy")
                strOraPre = dtDataOraStart.ToString("HHmm")
            End If

            oPar.dPar1 = 0

            ' -1 is treated the same as 0 in the parameter string.
            If lCodCract = -1 Then
                lCodCract = 0
            End If

            ' Layout: activity, lead and opportunity each padded to nine digits, then ddMMyyyy
            ' date, HHmm time and the caller tag; activity 42 becomes "000000042".
            oPar.strParam = lCodCract.ToString("000000000") & ";" & lLead.ToString.PadLeft(9, "0") & ";" & lOpportun.ToString.PadLeft(9, "0") & ";" & strDataPre & ";" & strOraPre & ";" & "BNXXCMAI"
            oPar.strPar2 = strOpNome

            oMenu.RunChild("SytaVan", _
                           "FRMCRCRAC", _
                           oApp.Tr(Me, 128910251869275205, "Gestione Attività"), _
                           strDitta, _
                           "", _
                           "BNCRCRAC", oPar, "", True, True)

            Return True

        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Opens the call form for one call and activity; returns True when started and False when an
    ''' error is handled.
    ''' </summary>
    Public Overridable Function VisChiamata(ByVal strDitta As String, ByVal lCodlead As Integer, ByVal lAttivita As Integer, ByVal lCodchia As Integer) As Boolean
        Dim oPar As New CLE__CLDP
        Try
            ' Right of nine zeros plus the number keeps the last nine characters, so 123 becomes
            ' "000000123"; the second field is always nine zeros.
            oPar.strParam = "APAP;" & "".PadLeft(9, "0") & ";" & Microsoft.VisualBasic.Right("".PadLeft(9, "0") & lCodchia.ToString, 9) & ";" & Microsoft.VisualBasic.Right("".PadLeft(9, "0") & lAttivita.ToString, 9) & ";"

            oMenu.RunChild("SytaVan", _
                           "FRMCSGCHI", _
                           oApp.Tr(Me, 129743057616568092, "Gestione Chiamate"), _
                           strDitta, _
                           "", _
                           "BNCSGCHI", oPar, "", True, False)

            Return True
        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Function

    ''' <summary>
    ''' Builds a rule that moves future mail from the focused row's sender to the trash and sends it
    ''' to BloccaEmail after confirmation.
    ''' </summary>
    Public Overridable Sub tlbBloccaMitt_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBloccaMitt.ItemClick
        Dim strRegola As String = ""
        Dim drEmail As DataRow

        Try
            ' The received-mail grid is used when it has focus, otherwise the sent-mail grid,
            ' whose columns carry the emi_ prefix.
            If grvCmai.Focused Then
                drEmail = grvCmai.SOLNONEXGetCurrentDataRow
                If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129527077617431174, "Sei sicuro di voler spostare nel cestino le prossime e-mail che arriveranno da '|" & NTSCStr(drEmail("em_mitt")) & "|'?")) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                ' Rule layout: mail server, IND, sender, SPO, then the trash folder name with
                ' company and server in parentheses.
                strRegola = NTSCStr(drEmail("em_mailserver")) & "|IND|" & NTSCStr(drEmail("em_mitt")) & "|SPO|" & "Cestino" & " (Ditta:" & NTSCStr(drEmail("codditt")) & " - Mail:" & NTSCStr(drEmail("em_mailserver")) & ")"
                drEmail = Nothing
            Else
                drEmail = grvInvio.SOLNONEXGetCurrentDataRow
                If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129527061563154918, "Sei sicuro di voler spostare nel cestino le prossime e-mail che arriveranno da '|" & NTSCStr(drEmail("emi_mitt")) & "|'?")) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                strRegola = NTSCStr(drEmail("emi_mailserver")) & "|IND|" & NTSCStr(drEmail("emi_mitt")) & "|SPO|" & "Cestino" & " (Ditta:" & NTSCStr(drEmail("codditt")) & " - Mail:" & NTSCStr(drEmail("emi_mailserver")) & ")"
                drEmail = Nothing
            End If

            ' This runs only after a Yes, because any other answer leaves the method above.
            oCleCmai.BloccaEmail(strRegola)

        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    ''' <summary>
    ''' Same as sender blocking, but the rule targets the whole sender domain with a DOM entry.
    ''' </summary>
    Public Overridable Sub tlbBloccaDom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBloccaDom.ItemClick
        Dim strRegola As String = ""
        Dim drEmail As DataRow
        Dim arHost() As String
        Try
            If grvCmai.Focused Then
                drEmail = grvCmai.SOLNONEXGetCurrentDataRow
                ' The domain is the text after the last '@'; an address without '@' yields the
                ' whole string, which then follows the '@' in the rule.
                arHost = NTSCStr(drEmail("em_mitt")).Split("@")
                strRegola = NTSCStr(drEmail("em_mailserver")) & "|DOM|@" & arHost(arHost.Length - 1) & "|SPO|" & "Cestino" & " (Ditta:" & NTSCStr(drEmail("codditt")) & " - Mail:" & NTSCStr(drEmail("em_mailserver")) & ")"
                drEmail = Nothing
            Else
                drEmail = grvInvio.SOLNONEXGetCurrentDataRow
                arHost = NTSCStr(drEmail("emi_mitt")).Split("@")
                strRegola = NTSCStr(drEmail("emi_mailserver")) & "|DOM|@" & arHost(arHost.Length - 1) & "|SPO|" & "Cestino" & " (Ditta:" & NTSCStr(drEmail("codditt")) & " - Mail:" & NTSCStr(drEmail("emi_mailserver")) & ")"
                drEmail = Nothing
            End If

            ' Unlike the sender case, the rule is built first and confirmation is asked
            ' afterwards, with the domain shown in the question.
            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129527060305162015, "Sei sicuro di voler spostare nel cestino le prossime e-mail che arriveranno dal dominio '|" & arHost(arHost.Length - 1) & "|'?")) = Windows.Forms.DialogResult.Yes Then
                oCleCmai.BloccaEmail(strRegola)
            End If

        Catch ex As Exception
            Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
End Class
