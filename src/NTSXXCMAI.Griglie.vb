' Handles picking a mail folder in the tree and the row events of the two mail grids. Selecting a
' node clears the EMAILS and EMAILSI tables, shows either the received grid (grCmai on EMAILS) or
' the sending grid (grInvio on EMAILSI), has oCleCmai fill the table, binds it and sets the
' toolbar from the folder's ImageKey. Both grids forward their events to shared Griglia_* routines
' with a column prefix: "" for EMAILS columns (em_id, xx_sel) and "i" for EMAILSI columns (emi_id,
' xxi_sel). The routines share lSelectionStart, which BeforeLeaveRow sets and FocusedRowChanged
' uses for Shift range selection, plus bLetta for marking mails read and bTvChanged, which lets a
' tree change skip one grid refresh.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports System.Data.OleDb
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns

Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

    ''' <summary>
    ''' Loads the mails of the selected tree node, either from the search folder list (bInCerca) or
    ''' from the node's place under its company, then binds the right grid and sets read-only state.
    ''' Any exception goes to GestError, and the Finally block resumes tree layout on every exit,
    ''' early Exit Sub included.
    ''' </summary>
    Public Overridable Sub tvCartelle_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvCartelle.AfterSelect
        Dim nodeTmp As New TreeNode, strPadre As String = ""
        Dim bRes As Boolean = False
        Dim strEmail As String = ""

        Dim arrPath() As String
        Dim dtCartelle As New DataTable
        Dim intPos As Integer = 0
        Dim strPath As String
        Dim arrPart() As String = Nothing

        Try
            ' The preview panel starts hidden and is shown again only if the newly bound grid has
            ' rows.
            ceXxvmai.pnTutto.Visible = False

            If e.Node Is Nothing Then Exit Sub
            Try
                ' If reading oParent.bInClosing throws, the error is ignored and loading goes on.
                If oParent.bInClosing Then Exit Sub
            Catch ex As Exception
            End Try

            strDittaInUso = ""
            e.Node.BackColor = Drawing.Color.LightBlue
            If dsCmai.Tables.Contains("EMAILS") Then dsCmai.Tables("EMAILS").Clear()
            If dsCmai.Tables.Contains("EMAILSI") Then dsCmai.Tables("EMAILSI").Clear()

            ' Company, operator and account nodes ("Ditta", "Operat", "Email") load nothing
            ' outside search mode; they are only highlighted, and a company also records its name
            ' in strDittaInUso.
            If e.Node.Tag.ToString = "Ditta" Or e.Node.Tag.ToString = "Operat" Or e.Node.Tag.ToString = "Email" Then
                If e.Node.Tag.ToString = "Ditta" Then strDittaInUso = e.Node.Text
                If Not bInCerca Then
                    Exit Sub
                End If
            End If

            ' Only the folders named "Posta inviata", "Posta in uscita" and "Bozze" use the
            ' sending grid; bCmai then decides which table, grid and columns the rest of the
            ' method uses.
            If Not (e.Node.Name = "Posta inviata" _
                OrElse e.Node.Name = "Posta in uscita" _
                OrElse e.Node.Name = "Bozze") Then
                grCmai.Visible = True
                grInvio.Visible = False
                bCmai = True
            Else
                grCmai.Visible = False
                grInvio.Visible = True
                bCmai = False
            End If

            ' In search mode CercaSottocartelle collects folder rows into dtCartelle and
            ' CaricaEmailDaCerca loads from them; with ckNoCartDoc checked dtCartelle stays empty
            ' and is passed as it is.
            If bInCerca Then
                If Not ckNoCartDoc.Checked Then
                    Select Case e.Node.Tag.ToString
                        Case "Email"
                            For Each nodo As TreeNode In e.Node.Nodes
                                CercaSottocartelle(e.Node, dtCartelle, nodo.Text.Trim, e.Node.Text.Trim)
                            Next
                        Case "Operat"
                            For Each nodo As TreeNode In e.Node.Nodes
                                strEmail = nodo.Text.Trim.Split(New String() {" - "}, StringSplitOptions.RemoveEmptyEntries)(0)
                                CercaSottocartelle(nodo, dtCartelle, "", strEmail)
                            Next
                        Case "Ditta"
                            ' A company under an operator node passes its own address text, while
                            ' a company under an account passes its name and the account text.
                            If e.Node.Parent.Tag.ToString = "Operat" Then
                                strEmail = e.Node.Text.Trim.Split(New String() {" - "}, StringSplitOptions.RemoveEmptyEntries)(0)
                                CercaSottocartelle(e.Node, dtCartelle, "", strEmail)
                            Else
                                CercaSottocartelle(e.Node, dtCartelle, e.Node.Text.Trim, e.Node.Parent.Text.Trim)
                            End If
                        Case Else
                            ' For any other folder only the path segments containing "@" are
                            ' treated as accounts, and each one found triggers a separate
                            ' CercaSottocartelle call.
                            arrPath = TrovaPercorsoCartella(e.Node).Split("\"c)
                            For Each strPath In arrPath
                                If Not strPath.Contains("@") Then
                                    Continue For
                                End If
                                strEmail = strPath.Trim.Split(New String() {" - "}, StringSplitOptions.RemoveEmptyEntries)(0)
                                CercaSottocartelle(e.Node, dtCartelle, "", strEmail)
                            Next
                    End Select
                End If
                ' On failure the method leaves before binding, so the panel stays hidden and the
                ' toolbar keeps its previous state.
                If Not oCleCmai.CaricaEmailDaCerca(dtCartelle, dsCmai, bCmai) Then Exit Sub
            Else

                ' Tags "1", "2" and "3" give the folder depth below the company node. CaricaEmail
                ' gets the company's address, the Name of the node above the company, and up to
                ' three folder names from outer to inner, with "" for unused levels. For example,
                ' a tag "2" node "Sub" under "Inbox" under company "X" passes "Inbox", "Sub", "".
                Select Case e.Node.Tag.ToString
                    Case "1"
                        strDittaInUso = e.Node.Parent.Text
                        If Not oCleCmai.CaricaEmail(oCleCmai.RitornaEmailDaEmailDitta(e.Node.Parent.Text), e.Node.Parent.Parent.Name, dsCmai, bCmai, e.Node.Name, "", "") Then Exit Sub
                    Case "2"
                        strDittaInUso = e.Node.Parent.Parent.Text
                        If Not oCleCmai.CaricaEmail(oCleCmai.RitornaEmailDaEmailDitta(e.Node.Parent.Parent.Text), e.Node.Parent.Parent.Parent.Name, dsCmai, bCmai, e.Node.Parent.Name, e.Node.Name, "") Then Exit Sub
                    Case "3"
                        strDittaInUso = e.Node.Parent.Parent.Parent.Text
                        If Not oCleCmai.CaricaEmail(oCleCmai.RitornaEmailDaEmailDitta(e.Node.Parent.Parent.Parent.Text), e.Node.Parent.Parent.Parent.Parent.Name, dsCmai, bCmai, e.Node.Parent.Parent.Name, e.Node.Parent.Name, e.Node.Name) Then Exit Sub
                    ' Other tags climb to the nearest "Ditta" and "Email" ancestors, so both must
                    ' exist above the node; here strDittaInUso takes the company node's Name
                    ' rather than its Text.
                    Case Else
                        nodeTmp = e.Node
                        While nodeTmp.Tag.ToString <> "Ditta"
                            nodeTmp = nodeTmp.Parent
                        End While
                        strDittaInUso = nodeTmp.Name

                        nodeTmp = e.Node
                        While nodeTmp.Tag.ToString <> "Email"
                            nodeTmp = nodeTmp.Parent
                        End While
                        strPadre = nodeTmp.Name
                        If Not oCleCmai.CaricaEmailDaPercorso(strDittaInUso, NTSCStr(e.Node.Tag), strPadre, dsCmai, bCmai) Then Exit Sub
                End Select

            End If
            ' Accepting the freshly loaded rows makes them the unchanged baseline before the grid
            ' is bound.
            dsCmai.AcceptChanges()

            If bCmai Then
                ' Rows whose read flag is "N" are drawn bold, and rows whose selection flag is "S"
                ' get a blue background.
                Dim csEmailLetta As New StyleFormatCondition(FormatConditionEnum.Equal, em_letta, Nothing, "N")
                csEmailLetta.ApplyToRow = True
                csEmailLetta.Appearance.Font = New Font(csEmailLetta.Appearance.Font, FontStyle.Bold)
                grvCmai.FormatConditions.Add(csEmailLetta)


                Dim csSel As New StyleFormatCondition(FormatConditionEnum.Equal, xx_sel, Nothing, "S")
                csSel.ApplyToRow = True
                csSel.Appearance.BackColor = Drawing.Color.DodgerBlue
                grvCmai.FormatConditions.Add(csSel)

                ' A new BindingSource binds the grid to the table just refilled above.
                dcCmai = New BindingSource
                dcCmai.DataSource = dsCmai.Tables("EMAILS")

                grCmai.DataSource = dcCmai
                If grvCmai.RowCount <> 0 Then
                    ceXxvmai.pnTutto.Visible = True
                End If

            Else

                Dim csEmailLetta As New StyleFormatCondition(FormatConditionEnum.Equal, emi_letta, Nothing, "N")
                csEmailLetta.ApplyToRow = True
                csEmailLetta.Appearance.Font = New Font(csEmailLetta.Appearance.Font, FontStyle.Bold)
                grvInvio.FormatConditions.Add(csEmailLetta)

                Dim csSel As New StyleFormatCondition(FormatConditionEnum.Equal, xxi_sel, Nothing, "S")
                csSel.ApplyToRow = True
                csSel.Appearance.BackColor = Drawing.Color.DodgerBlue
                grvInvio.FormatConditions.Add(csSel)


                dcInvio = New BindingSource
                dcInvio.DataSource = dsCmai.Tables("EMAILSI")

                grInvio.DataSource = dcInvio
                If grvInvio.RowCount <> 0 Then
                    ceXxvmai.pnTutto.Visible = True
                End If

            End If

            oCleCmai.bStop = False

            ' ImageKey "REA" marks a read-only folder: every mail action button is disabled and
            ' bOnlyRead is set; any other folder enables them all again.
            If tvCartelle.SelectedNode.ImageKey = "REA" Then
                tlbRispondi.Enabled = False
                tlbRispondiATutti.Enabled = False
                tlbInoltra.Enabled = False
                tlbNoLetta.Enabled = False
                tlbSposta.Enabled = False
                tlbCancella.Enabled = False
                tlbApri.Enabled = False
                tlbRisp.Enabled = False
                tlbRispTutti.Enabled = False
                tlbInoltr.Enabled = False
                tlbComeDaLeggere.Enabled = False
                tlbCancEmail.Enabled = False
                tlbSpostaEmail.Enabled = False
                tlbLetta.Enabled = False
                bOnlyRead = True
            Else
                tlbRispondi.Enabled = True
                tlbRispondiATutti.Enabled = True
                tlbInoltra.Enabled = True
                tlbNoLetta.Enabled = True
                tlbSposta.Enabled = True
                tlbCancella.Enabled = True
                tlbApri.Enabled = True
                tlbRisp.Enabled = True
                tlbRispTutti.Enabled = True
                tlbInoltr.Enabled = True
                tlbComeDaLeggere.Enabled = True
                tlbCancEmail.Enabled = True
                tlbSpostaEmail.Enabled = True
                tlbLetta.Enabled = True
                bOnlyRead = False
            End If


            ' The inbox refresh time is stamped only for a first-level folder (tag "1") whose text
            ' equals strPostaInArrivo.
            If tvCartelle.SelectedNode.Text = strPostaInArrivo AndAlso tvCartelle.SelectedNode.Tag.ToString = "1" Then dtLastUpdatePostaInArrivo = Now

            ' Tells the next Griglia_BeforeLeaveRow to skip its grid refresh once, since the grid
            ' was just rebound.
            bTvChanged = True

        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            tvCartelle.ResumeLayout()
        End Try

    End Sub


    ''' <summary>
    ''' Each grid handler passes its own view and prefix; "i" turns column names such as em_id into
    ''' emi_id for the sending grid.
    ''' </summary>
    Public Overridable Sub grvInvio_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvInvio.NTSFocusedRowChanged
        Try
            Griglia_NTSFocusedRowChanged(grvInvio, "i")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvInvio_BeforeLeaveRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvInvio.BeforeLeaveRow
        Try
            Griglia_BeforeLeaveRow(grvInvio, "i")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvInvio_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grvInvio.DoubleClick
        Try
            Griglia_DoubleClick(grvInvio, "i")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' The mouse handlers also pass the table bound to that grid.
    ''' </summary>
    Public Overridable Sub grInvio_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grInvio.MouseMove
        Try
            Griglia_MouseMove(grvInvio, dsCmai.Tables("EMAILSI"), "i", e)
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvCmai_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvCmai.NTSFocusedRowChanged
        Try
            Griglia_NTSFocusedRowChanged(grvCmai, "")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvCmai_BeforeLeaveRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCmai.BeforeLeaveRow
        Try
            Griglia_BeforeLeaveRow(grvCmai, "")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvCmai_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grvCmai.DoubleClick
        Try
            Griglia_DoubleClick(grvCmai, "")
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Alt+Shift+G passes the focused mail's em_mailserver and em_idmsgserver to ScaricaID,
    ''' and does nothing when no row is focused.
    ''' </summary>
    Public Overridable Sub grvCmai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grvCmai.KeyDown
        Try
            If e.KeyCode = Keys.G And e.Alt And e.Control And e.Shift Then 'ALT+CTRL+SHIFT+G
                If grvCmai.NTSGetCurrentDataRow Is Nothing Then Exit Sub
                oCleCmai.ScaricaID(NTSCStr(grvCmai.NTSGetCurrentDataRow("em_mailserver")), NTSCStr(grvCmai.NTSGetCurrentDataRow("em_idmsgserver")))
            End If
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grCmai_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grCmai.MouseMove
        Try
            Griglia_MouseMove(grvCmai, dsCmai.Tables("EMAILS"), "", e)
        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub grvAttivit_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles grvAttivit.CustomDrawCell
        Try

        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on focus change in either grid: it extends a Shift range selection, sets read-only
    ''' buttons per row when ckNoCartelle is checked, and opens the newly focused mail in ceXxvmai.
    ''' </summary>
    Public Overridable Sub Griglia_NTSFocusedRowChanged(ByVal grvGrid As NTSGridView, ByVal strPrefix As String)
        Try
            If oMenu Is Nothing Then Exit Sub

            'se non ci sono righe esco
            If grvGrid.RowCount = 0 Then
                ceXxvmai.pnTutto.Visible = False
                Exit Sub
            End If

            If grvGrid.NTSGetCurrentDataRow Is Nothing Then Exit Sub

            ' Nothing is done while oCleCmai is updating (bInAgg).
            If oCleCmai.bInAgg Then Exit Sub

            Dim lStep As Integer

            ' When the focused column is the selection column itself, the focused row is left out
            ' of the range. With anchor 2 and focus 5 the loop marks rows 2 to 4 in that case, and
            ' rows 2 to 5 otherwise; going back, with anchor 5 and focus 2 it marks rows 3 to 5 in
            ' that case, and rows 2 to 5 otherwise.
            If grvGrid.FocusedColumn.Name = "xx" & strPrefix & "_sel" Then
                lStep = -1
            Else
                lStep = 0
            End If

            ' With Shift held, every row between lSelectionStart (the row last left, set in
            ' Griglia_BeforeLeaveRow) and the focused row gets "S" in its selection column; rows
            ' are only marked, never cleared here.
            If My.Computer.Keyboard.ShiftKeyDown Then

                'torno indietro
                If lSelectionStart > grvGrid.FocusedRowHandle Then

                    For i As Integer = grvGrid.FocusedRowHandle - lStep To lSelectionStart

                        grvGrid.SetRowCellValue(i, "xx" & strPrefix & "_sel", "S")

                    Next

                Else

                    'vado avanti
                    For i As Integer = lSelectionStart To grvGrid.FocusedRowHandle + lStep

                        grvGrid.SetRowCellValue(i, "xx" & strPrefix & "_sel", "S")

                    Next

                End If
            End If

            ' Toolbar and preview updates are skipped while the preview is hidden.
            If Not ceXxvmai.Visible Then Exit Sub


            ' With ckNoCartelle checked, read-only comes from each row's eda_readonly or
            ' edai_readonly flag instead of the folder's ImageKey, and only six buttons are
            ' toggled.
            If ckNoCartelle.Checked Then

                If NTSCStr(grvGrid.NTSGetCurrentDataRow("eda" & strPrefix & "_readonly")) = "S" Then
                    tlbRispondi.Enabled = False
                    tlbRispondiATutti.Enabled = False
                    tlbInoltra.Enabled = False
                    tlbNoLetta.Enabled = False
                    tlbSposta.Enabled = False
                    tlbCancella.Enabled = False
                    bOnlyRead = True
                Else
                    tlbRispondi.Enabled = True
                    tlbRispondiATutti.Enabled = True
                    tlbInoltra.Enabled = True
                    tlbNoLetta.Enabled = True
                    tlbSposta.Enabled = True
                    tlbCancella.Enabled = True
                    bOnlyRead = False
                End If
            End If

            ' The preview is reloaded only when the focused mail id differs from the one already
            ' open. bLetta is cleared, so leaving this row marks it read only if bLetta is set
            ' again before then. For an unread row tmLetta is started when bLettaAnteprima is on.
            If ceXxvmai.lIdEmail <> NTSCInt(grvGrid.NTSGetCurrentDataRow("em" & strPrefix & "_id")) Then

                bLetta = False

                If Not grvGrid.NTSGetCurrentDataRow Is Nothing Then
                    'Leggo dopo tmLetta.Interval
                    If NTSCStr(grvGrid.NTSGetCurrentDataRow("em" & strPrefix & "_letta")) = "N" And bLettaAnteprima Then
                        tmLetta.Start()
                    End If
                End If

                dsCmai.AcceptChanges()

                ' Id and company code must be set before Apri is called.
                ceXxvmai.lIdEmail = NTSCInt(grvGrid.NTSGetCurrentDataRow("em" & strPrefix & "_id"))
                ceXxvmai.strDitta = NTSCStr(grvGrid.NTSGetCurrentDataRow("codditt"))


                ceXxvmai.Apri()

            End If


            dsCmai.AcceptChanges()

        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Runs before focus leaves a row: it saves the row as the Shift-selection anchor and, when
    ''' bLetta is set, marks that mail read and updates its folder node in the tree.
    ''' </summary>
    Public Overridable Sub Griglia_BeforeLeaveRow(ByVal grvGrid As NTSGridView, ByVal strPrefix As String)
        Dim nEmailDaLeggere As Integer = 0
        Dim r As DataRow

        Try
            ' An empty grid or a missing current row clears bLetta, so nothing is marked read.
            If grvGrid.RowCount = 0 Then bLetta = False
            If grvGrid.NTSGetCurrentDataRow Is Nothing Then bLetta = False

            ' Saved before anything else, so the anchor is stored even if a later step fails.
            lSelectionStart = grvGrid.FocusedRowHandle

            ' The read flag is written to the data row only after AggiornaLetta succeeds, so the
            ' grid never shows "S" for a mail the update did not mark.
            If bLetta And Not oCleCmai.bInAgg Then

                r = grvGrid.NTSGetCurrentDataRow
                If NTSCStr(r("em" & strPrefix & "_letta")) = "N" Then
                    If oCleCmai.AggiornaLetta(NTSCStr(r("codditt")), NTSCInt(r("em" & strPrefix & "_id")), "S") Then
                        r("em" & strPrefix & "_letta") = "S"
                    End If
                End If

                ' The unread count covers the row's company, folder and mail server. If counting
                ' fails the method leaves with bLetta still set and without the refresh below.
                If Not oCleCmai.ContaEmailDaLeggere(NTSCStr(r("codditt")), NTSCStr(r("em" & strPrefix & "_cartella")), NTSCStr(r("em" & strPrefix & "_mailserver")), nEmailDaLeggere) Then Exit Sub

                If Not tvCartelle.SelectedNode Is Nothing Then

                    ' The selected folder stays bold while unread mails remain and turns regular
                    ' at zero; in both cases its text goes through RemoveEmailCount.
                    If nEmailDaLeggere <> 0 Then
                        tvCartelle.SelectedNode.NodeFont = New Font(Me.Font, FontStyle.Bold)
                        tvCartelle.SelectedNode.Text = RemoveEmailCount(tvCartelle.SelectedNode.Text)
                    Else
                        tvCartelle.SelectedNode.NodeFont = New Font(Me.Font, FontStyle.Regular)
                        tvCartelle.SelectedNode.Text = RemoveEmailCount(tvCartelle.SelectedNode.Text)
                    End If
                End If

                bLetta = False
            End If

            dsCmai.AcceptChanges()

            ' After a tree change the first row leave only clears bTvChanged; later ones refresh
            ' whichever grid raised the event.
            If bTvChanged Then
                bTvChanged = False
            ElseIf grvGrid Is grvCmai Then
                grCmai.Refresh()
            Else
                grInvio.Refresh()
            End If

        Catch ex As Exception
            Dim strError As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


End Class
