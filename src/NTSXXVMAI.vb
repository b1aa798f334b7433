Imports DevExpress.XtraBars
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports SytaVan.CLN__STD

''' <summary>
''' Viewer of one e-mail (ceXxvmai in NTSXXCMAI, or alone in a window): shows the message lIdEmail
''' of company strDitta through the entity shared with the list (SetXxcmai): sender, recipients,
''' date, subject, the text (HTML as plain text: no browser engine runs under Mono) and the
''' attachments, which open with a double click and are saved with sfdAllegato.
''' </summary>
Public Class NTSXXVMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Entity handed over by SetXxcmai; while it is Nothing, Apri clears the view and loads nothing.
  ''' </summary>
  Public oCleCmai As CLEXXCMAI
  Public oCallParams As CLE__CLDP
  Public strTitolo As String = ""
  ''' <summary>
  ''' Zero means no message: Apri leaves the view empty, and tlbStampa_ItemClick does nothing.
  ''' </summary>
  Public lIdEmail As Integer = 0
  ''' <summary>
  ''' Passed as the company to the compose window that ChiediNotificaLettura opens.
  ''' </summary>
  Public strDitta As String = ""

  ' Menus and save dialog handed over by the designer of the hosting control.
  Public NTSMenuContextContatti As NTSBarSubItem
  Public NTSMenuContextFile As NTSBarSubItem
  Public NTSMenuContextRiferimenti As NTSBarSubItem
  ''' <summary>
  ''' When it is not handed over, SalvaAllegato creates it the first time it is needed.
  ''' </summary>
  Public sfdAllegato As NTSSaveFileDialog

  Public WithEvents pnTutto As NTSPanel
  Public WithEvents edIntestazione As TextBox
  Public WithEvents edTesto As TextBox
  Public WithEvents lstAllegati As ListBox
  Public WithEvents mnuAllegati As ContextMenuStrip

  ' The message shown (table of emails, one row) and its attachments (eal_nome, eal_file).
  Public dttEmail As DataTable
  ''' <summary>
  ''' Its rows are in the same order as the names in lstAllegati, so FileAllegato can use the list's
  ''' SelectedIndex as a row index.
  ''' </summary>
  Public dttAllegati As DataTable

  Sub New()
    MyBase.New()
    pnTutto = New NTSPanel
    edIntestazione = New TextBox
    edTesto = New TextBox
    lstAllegati = New ListBox
    mnuAllegati = New ContextMenuStrip

    edIntestazione.Dock = DockStyle.Top
    edIntestazione.Multiline = True
    edIntestazione.ReadOnly = True
    edIntestazione.BorderStyle = BorderStyle.None
    edIntestazione.TabStop = False
    edIntestazione.Height = 80
    edTesto.Dock = DockStyle.Fill
    edTesto.Multiline = True
    edTesto.ReadOnly = True
    edTesto.ScrollBars = ScrollBars.Both
    edTesto.BackColor = Color.White
    edTesto.TabStop = False
    lstAllegati.Dock = DockStyle.Bottom
    lstAllegati.Height = 48
    lstAllegati.Visible = False
    lstAllegati.ContextMenuStrip = mnuAllegati
    ' Both entries act on the attachment selected in the list and do nothing when none is
    ' selected.
    mnuAllegati.Items.Add("Apri", Nothing, Sub() ApriAllegato())
    mnuAllegati.Items.Add("Salva con nome...", Nothing, Sub() SalvaAllegato())

    pnTutto.Dock = DockStyle.Fill
    ' The Fill control is added first because WinForms docks controls in reverse z-order. The
    ' header and the attachment list, added after it, take the top and bottom edges first, and
    ' edTesto gets the space left between them instead of being covered.
    pnTutto.Controls.Add(edTesto)
    pnTutto.Controls.Add(lstAllegati)
    pnTutto.Controls.Add(edIntestazione)
    Me.Controls.Add(pnTutto)
  End Sub

  ''' <summary>
  ''' oApp, taken here from the menu, is used below for translations and error reporting, so this
  ''' has to run before Apri or the attachment commands.
  ''' </summary>
  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal Titolo As String, ByVal ChildChiamante As String, ByRef Param As CLE__CLDP)
    oMenu = Menu
    oApp = oMenu.oApp
    strTitolo = Titolo
    oCallParams = Param
  End Sub

  Public Overridable Sub SetXxcmai(ByRef cleCmai As CLEXXCMAI)
    oCleCmai = cleCmai
  End Sub

  ''' <summary>
  ''' The view is cleared before anything is checked, so a missing entity, an id of 0 or a failed
  ''' ApriEmail leaves it empty rather than showing the previous message.
  ''' </summary>
  Public Overridable Sub Apri()
    Try
      edIntestazione.Text = ""
      edTesto.Text = ""
      lstAllegati.Items.Clear()
      lstAllegati.Visible = False
      If lIdEmail = 0 OrElse oCleCmai Is Nothing Then Exit Sub
      If Not oCleCmai.ApriEmail(lIdEmail, dttEmail, dttAllegati) Then Exit Sub

      ' Only the first row of dttEmail is read.
      Dim dr As DataRow = dttEmail.Rows(0)
      Dim strMitt As String = NTSCStr(dr("em_mitt"))
      ' A display name N with address A becomes "N <A>". An empty display name, or one equal to
      ' the address, leaves the address alone.
      If NTSCStr(dr("em_nomemitt")) <> "" AndAlso NTSCStr(dr("em_nomemitt")) <> strMitt Then strMitt = NTSCStr(dr("em_nomemitt")) & " <" & strMitt & ">"
      ' Recipient lists separated by ";" gain a space after each semicolon. A DBNull date leaves
      ' only the label.
      edIntestazione.Text = String.Join(vbCrLf, oApp.Tr(Me, 0, "Da: ") & strMitt, oApp.Tr(Me, 0, "A: ") & NTSCStr(dr("em_dest")).Replace(";", "; "),
        oApp.Tr(Me, 0, "Cc: ") & NTSCStr(dr("em_cc")).Replace(";", "; "),
        oApp.Tr(Me, 0, "Data: ") & If(dr("em_dtorsent") Is DBNull.Value, "", CDate(dr("em_dtorsent")).ToString("dd/MM/yyyy HH:mm")),
        oApp.Tr(Me, 0, "Oggetto: ") & NTSCStr(dr("em_oggetto")))
      edTesto.Text = TestoSemplice(NTSCStr(dr("em_testo")))
      For Each drAll As DataRow In dttAllegati.Rows
        lstAllegati.Items.Add(NTSCStr(drAll("eal_nome")))
      Next
      ' The list takes space at the bottom only when there is at least one attachment.
      lstAllegati.Visible = lstAllegati.Items.Count > 0
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ' HTML as plain text: no head, style or script; line breaks at <br> and at the end of blocks.
  Private Shared Function TestoSemplice(ByVal strTesto As String) As String
    ' Only text that contains one of these tags is treated as HTML. Other text only has its line
    ' endings normalised.
    If Regex.IsMatch(strTesto, "<(html|body|br|p|div|table)\b", RegexOptions.IgnoreCase) Then
      ' The \1 back-reference ties each element to its own closing tag, and Singleline lets the
      ' match span lines, so the whole block and its content are dropped.
      strTesto = Regex.Replace(strTesto, "<(head|style|script)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
      ' Source line breaks, with the whitespace around them, collapse to one space as a browser
      ' would show them. Breaks come back only from the tags below.
      strTesto = Regex.Replace(strTesto, "\s*\r?\n\s*", " ")
      ' For example, "<p>Hi</p><br>x" becomes "Hi", two line feeds, then "x".
      strTesto = Regex.Replace(strTesto, "<br\s*/?>|</(p|div|tr|li|h\d)>", vbLf, RegexOptions.IgnoreCase)
      ' Entities are decoded after the tags are stripped, so "&lt;b&gt;" survives as the literal
      ' text "<b>" instead of being removed as a tag.
      strTesto = WebUtility.HtmlDecode(Regex.Replace(strTesto, "<[^>]*>", ""))
    End If
    ' Lone LF and CRLF both become CRLF, the break a multiline TextBox shows as a new line.
    Return Regex.Replace(strTesto, "\r?\n", vbCrLf)
  End Function

  Public Overridable Sub lstAllegati_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstAllegati.DoubleClick
    ApriAllegato()
  End Sub

  ' File of the attachment picked in the list ("" when none).
  Private Function FileAllegato() As String
    ' Returns "" when nothing is selected, when no attachments are loaded, or when the index has
    ' no matching row.
    If lstAllegati.SelectedIndex < 0 OrElse dttAllegati Is Nothing OrElse lstAllegati.SelectedIndex >= dttAllegati.Rows.Count Then Return ""
    Return NTSCStr(dttAllegati.Rows(lstAllegati.SelectedIndex)("eal_file"))
  End Function

  Public Overridable Sub ApriAllegato()
    Try
      ' The file is opened with the program associated with it by the system.
      If FileAllegato() <> "" Then Process.Start(FileAllegato())
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  Public Overridable Sub SalvaAllegato()
    Try
      If FileAllegato() = "" Then Exit Sub
      If sfdAllegato Is Nothing Then sfdAllegato = New NTSSaveFileDialog
      ' The suggested name is the name shown in the list (eal_nome), not the stored file path.
      sfdAllegato.FileName = NTSCStr(lstAllegati.SelectedItem)
      ' The third argument True overwrites an existing target file.
      If sfdAllegato.ShowDialog() = DialogResult.OK Then File.Copy(FileAllegato(), sfdAllegato.FileName, True)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ' The sender of the message shown asked for a read receipt: on Yes the compose window gets it.
  Public Overridable Sub ChiediNotificaLettura()
    Try
      If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 0, "Il mittente ha richiesto una notifica di lettura. Inviarla?")) <> DialogResult.Yes Then Exit Sub
      Dim cDataIns As New CLE__CLDP
      ' The compose window receives the message id in dPar1, its mail server in strPar2 (when a
      ' message is loaded) and the mode in strParam.
      cDataIns.dPar1 = lIdEmail
      If dttEmail IsNot Nothing AndAlso dttEmail.Rows.Count > 0 Then cDataIns.strPar2 = NTSCStr(dttEmail.Rows(0)("em_mailserver"))
      cDataIns.strParam = "NotificaLettura"
      oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 0, "Composizione e-mail"), strDitta, "", "BNEMWMAI", cDataIns, "", False, False)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ' "Stampa a video": the message shown as A4 pages (100 dots per inch) in a window.
  Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
    Try
      ' An empty header means no message has been loaded yet.
      If lIdEmail = 0 OrElse edIntestazione.Text = "" Then Exit Sub
      Dim strStampa As String = edIntestazione.Text & vbCrLf
      If lstAllegati.Items.Count > 0 Then strStampa &= oApp.Tr(Me, 0, "Allegati: ") & String.Join("; ", lstAllegati.Items.Cast(Of Object)) & vbCrLf
      strStampa &= vbCrLf & edTesto.Text

      Dim frm As New Form With {.Text = oApp.Tr(Me, 0, "Stampa a video"), .Size = New Size(880, 900), .StartPosition = FormStartPosition.CenterScreen}
      Dim pnPagine As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.DimGray}
      frm.Controls.Add(pnPagine)
      Using fnt As New Font(FontFamily.GenericSansSerif, 10), sf As New StringFormat(StringFormatFlags.LineLimit)
        Dim nInizio As Integer = 0
        Do
          ' 827 x 1169 pixels is A4 (8.27 x 11.69 inches) at 100 dots per inch. The 50-pixel
          ' margins leave a text area of 727 x 1069.
          Dim bmp As New Bitmap(827, 1169)
          Dim nCaratteri, nRighe As Integer
          Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Dim strResto As String = strStampa.Substring(nInizio)
            ' With LineLimit, nCaratteri counts only the characters on lines that fit whole in the
            ' area. The next page starts from that point.
            g.MeasureString(strResto, fnt, New SizeF(727, 1069), sf, nCaratteri, nRighe)
            ' At least one character is taken per page, so the loop always advances and ends even
            ' when nothing fits.
            nCaratteri = Math.Max(nCaratteri, 1)
            g.DrawString(strResto.Substring(0, nCaratteri), fnt, Brushes.Black, New RectangleF(50, 50, 727, 1069), sf)
          End Using
          pnPagine.Controls.Add(New PictureBox With {.Image = bmp, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
          nInizio += nCaratteri
        Loop While nInizio < strStampa.Length
      End Using
      frm.Show()
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
