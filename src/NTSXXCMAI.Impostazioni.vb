Imports SytaVan.CLN__STD

' NTSXXCMAI: the grid menu's unblock items, the inverse of tlbBloccaMitt/tlbBloccaDom.
Partial Public Class NTSXXCMAI

  Public Overridable Sub tlbSbloccaMitt_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSbloccaMitt.ItemClick
    SbloccaEmail("IND")
  End Sub

  Public Overridable Sub tlbSbloccaDom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSbloccaDom.ItemClick
    SbloccaEmail("DOM")
  End Sub

  ''' <summary>
  ''' After asking, takes away the rule that blocking the sender (strCond "IND") or his domain ("DOM")
  ''' adds for the current mail of the list in view: its mailbox, the sender or the domain ("@dom" or
  ''' "dom"), moved to "Cestino".
  ''' </summary>
  Public Overridable Sub SbloccaEmail(ByVal strCond As String)
    Dim dsRego As New DataSet
    Dim dttCmb As New DataTable
    Try
      Dim strP As String = If(bCmai, "", "i")
      Dim dr As DataRow = If(bCmai, grvCmai, grvInvio).NTSGetCurrentDataRow
      If dr Is Nothing Then Exit Sub
      Dim strEmail As String = NTSCStr(dr("em" & strP & "_mailserver"))
      Dim strVal As String = NTSCStr(dr("em" & strP & "_mitt")).Trim
      If strCond = "DOM" Then
        strVal = strVal.Substring(strVal.LastIndexOf("@"c) + 1)
        If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 0, "Sei sicuro di non voler più spostare nel cestino le e-mail che arriveranno dal dominio '|" & strVal & "|'?")) <> DialogResult.Yes Then Exit Sub
      Else
        If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 0, "Sei sicuro di non voler più spostare nel cestino le e-mail che arriveranno da '|" & strVal & "|'?")) <> DialogResult.Yes Then Exit Sub
      End If

      If Not oCleCmai.ApriRegole(dsRego, dttCmb) Then Exit Sub
      For Each drRego As DataRow In dsRego.Tables("REGOLE").Select()
        Dim strCartella As String = NTSCStr(drRego("re_valazione")).Trim
        If strCartella.LastIndexOf(" (") > 0 Then strCartella = strCartella.Substring(0, strCartella.LastIndexOf(" ("))
        If String.Equals(NTSCStr(drRego("re_email")), strEmail, StringComparison.OrdinalIgnoreCase) AndAlso NTSCStr(drRego("re_cond")).Trim.ToUpper = strCond AndAlso
           String.Equals(NTSCStr(drRego("re_valcond")).Trim.TrimStart("@"c), strVal, StringComparison.OrdinalIgnoreCase) AndAlso
           NTSCStr(drRego("re_azione")).Trim.ToUpper = "SPO" AndAlso strCartella.Trim.Equals("Cestino", StringComparison.OrdinalIgnoreCase) Then drRego.Delete()
      Next
      oCleCmai.SalvaRegole()

    Catch ex As Exception
      Dim strRet As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
