Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' "Prossime attività": the operator's planned activities from today to a month ahead, in
  ''' grAttivit ("attivit" = date, time, subject and lead), each row in the colour of its type.
  ''' </summary>
  Public Overridable Sub CaricaAttivita()
    Dim dtt As New DataTable
    Try
      If oCleCmai Is Nothing Then Exit Sub
      If Not oCleCmai.GetDataAgenda(IIf(tlbMultiDitta.Checked, "", oParent.DittaCorrente).ToString, Today.ToShortDateString, Today.AddMonths(1).ToShortDateString,
                                    oApp.User.Nome, False, True, False, dtt) Then Exit Sub
      dtt.Columns.Add("attivit", GetType(String))
      dtt.Columns.Add("colore", GetType(Integer))
      dtt.Columns.Add("backcolor_row", GetType(Integer))
      For Each dr As DataRow In dtt.Rows
        Dim nOra As Decimal = ConvOra100Ora60(NTSCDec(dr("ca_oraprev")))
        Dim strAttivit As String = NTSCDate(dr("ca_dataprev")).ToShortDateString & " " & Math.Truncate(nOra).ToString("00") & ":" &
                                   ((nOra - Math.Truncate(nOra)) * 100).ToString("00") & " " & NTSCStr(dr("ca_oggetto"))
        If NTSCInt(dr("le_codlead")) <> 0 Then strAttivit &= " (" & NTSCStr(dr("le_descr1")) & ")"
        dr("attivit") = strAttivit
        dr("colore") = NTSCInt(dr("tb_color"))
        ' RGB of the OLE colour (black = no colour).
        dr("backcolor_row") = ColorTranslator.FromOle(NTSCInt(dr("tb_color"))).ToArgb() And &HFFFFFF
      Next
      dtt.AcceptChanges()
      grAttivit.DataSource = dtt
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
