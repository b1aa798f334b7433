' Event handlers and public methods for a mail view with a folder tree, filter panels and two
' popup menus. The type combo's value decides which sub-panels are shown, and check boxes and
' panel visibility are kept in sync with other controls. Each ApplicaFiltro method looks up a code
' or takes a string, sets the label text and the toolbar check, and stores a filter type and code
' on oCleCmai. It then re-runs tvCartelle_AfterSelect for the selected node with bInCerca set, so
' the grid is reloaded under the new filter. Every handler catches its own exceptions and passes
' them to GestError instead of rethrowing.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class NTSXXCMAI
    Inherits SytaVan.NTSUserControl

    Public Overridable Sub cbTipork_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbTipork.SelectedValueChanged
        Try
            ' Only the listed codes change panel visibility; any other value leaves the panels as
            ' they were. The "-", "§", "*", "^", "'" and "=" branches do not touch edEm_vers,
            ' edEm_numrata, edConto or their labels, so those keep whatever state an earlier
            ' selection gave them.
            Select Case Me.cbTipork.SelectedValue
                ' An empty selection is turned into "-", the code whose branch hides all six
                ' panels.
                Case ""
                    cbTipork.SelectedValue = "-"
                ' This group and the next set exactly the same visibility: pnDoc is shown and the
                ' version, instalment and account fields are all hidden.
                Case "A", "B", "C", "D", "E", "F", "I", "J", "K", "L", "M", "N", "P", "S", "T", "U", "Z"
                    pnDoc.Visible = True
                    pnContr.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                    edEm_vers.Visible = False
                    edEm_numrata.Visible = False
                    edConto.Visible = False
                    lbXx_vers.Visible = False
                    lbXx_numrata.Visible = False
                    lbConto.Visible = False
                Case "#", "$", "H", "O", "Q", "R", "V", "X", "Y"
                    pnDoc.Visible = True
                    pnContr.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                    edEm_vers.Visible = False
                    edEm_numrata.Visible = False
                    edConto.Visible = False
                    lbXx_vers.Visible = False
                    lbXx_numrata.Visible = False
                    lbConto.Visible = False
                ' Same as the groups above, except that the version field and its label are shown.
                Case "!"
                    pnDoc.Visible = True
                    edEm_vers.Visible = True
                    lbXx_vers.Visible = True
                    pnContr.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                    edEm_numrata.Visible = False
                    edConto.Visible = False
                    lbXx_numrata.Visible = False
                    lbConto.Visible = False
                ' Same as the groups above, except that the instalment field and its label are
                ' shown.
                Case "@"
                    pnDoc.Visible = True
                    edEm_numrata.Visible = True
                    lbXx_numrata.Visible = True
                    pnContr.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                    edEm_vers.Visible = False
                    edConto.Visible = False
                    lbXx_vers.Visible = False
                    lbConto.Visible = False
                Case "-"
                    pnDoc.Visible = False
                    pnContr.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                Case "§"
                    pnContr.Visible = True
                    pnDoc.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                Case "*"
                    pnChiam.Visible = True
                    pnContr.Visible = False
                    pnDoc.Visible = False
                    pnOpportun.Visible = False
                    pnAttivit.Visible = False
                    pnCampagna.Visible = False
                Case "^"
                    pnAttivit.Visible = True
                    pnContr.Visible = False
                    pnDoc.Visible = False
                    pnOpportun.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                Case "'"
                    pnOpportun.Visible = True
                    pnContr.Visible = False
                    pnDoc.Visible = False
                    pnAttivit.Visible = False
                    pnChiam.Visible = False
                    pnCampagna.Visible = False
                Case "="
                    pnCampagna.Visible = True
                    pnContr.Visible = False
                    pnDoc.Visible = False
                    pnAttivit.Visible = False
                    pnOpportun.Visible = False
                    pnChiam.Visible = False
            End Select
        Catch excp As Exception
            ' The returned text is not used; the error is only reported and logged, and the
            ' handler returns normally.
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub ckNoCartDoc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckNoCartDoc.CheckedChanged
        Try
            ' ckNoCartelle mirrors this box one way, so its own CheckedChanged logic also runs
            ' when this box is clicked.
            ckNoCartelle.Checked = ckNoCartDoc.Checked
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    ''' <summary>
    ''' One-shot timer: it sets bLetta and stops itself, so it fires at most once each time it is
    ''' started.
    ''' </summary>
    Public Overridable Sub tmLetta_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmLetta.Tick
        Try
            bLetta = True
            tmLetta.Stop()
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub pnEmail_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnEmail.Resize
        Try
            ' Enforces a minimum height of 320. Setting Height here raises Resize again, but the
            ' second call finds the height at 320 and stops.
            If (pnEmail.Height < 320) Then
                pnEmail.Height = 320
            End If
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub pnFiltro_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnFiltro.VisibleChanged
        Try
            ' The check box is shown exactly when the filter panel is shown.
            ckNoCartDoc.Visible = pnFiltro.Visible
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub pnFiltroDoc_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnFiltroDoc.VisibleChanged
        Try
            ' cmdApplica and the document filter panel are never visible together.
            cmdApplica.Visible = Not pnFiltroDoc.Visible
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub ApplicaFiltroEmail(ByVal strFiltro As String)
        Try
            ' A blank or whitespace-only filter returns at once. Exit Sub inside Try still runs
            ' the Finally block, so the folder is reloaded with the existing filter.
            If strFiltro.Trim = "" Then Exit Sub
            tlbFiltro.Checked = True
            lbEmailFiltro.Text = strFiltro
            oCleCmai.strTipoFiltro = "email"
            oCleCmai.ComponiFiltroSingolo(strFiltro)
            strEmailFiltro = strFiltro
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' This runs on every exit path, including early exits and exceptions. It replays the
            ' tree selection so the folder contents are reloaded. bInCerca is set first so the
            ' AfterSelect handler can tell the call comes from a filter.
            If tvCartelle.SelectedNode Is Nothing = False Then
                bInCerca = True
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            End If
        End Try
    End Sub

    Public Overridable Sub ApplicaFiltroLead(ByVal lLead As Int32, ByVal strDitta As String)
        Dim oDtTemp As New DataTable
        Dim oDtLead As New DataTable
        Try
            ' A lead code of 0 exits without a lookup, but the Finally block still refreshes the
            ' folder.
            If lLead = 0 Then Exit Sub
            ' The e-mail filter is cleared before the lookup, so a lead that has no e-mail leaves
            ' no earlier address active.
            strEmailFiltro = ""
            ' If the lead is not found in LEADS for the given company, the label is reset and an
            ' error is shown. strTipoFiltro and strCod on oCleCmai are not changed.
            If oMenu.ValCodiceDb(CLN__STD.NTSCStr(lLead), strDitta, "LEADS", "N", "", oDtLead, "", "", "") = False Then
                lbEmailFiltro.Text = oApp.Tr(Me, 128994837932860210, "tutti")
                oApp.MsgBoxErr(oApp.Tr(Me, 128994829261151289, "Lead inesistente"))
                Exit Sub
            End If
            If CLN__STD.NTSCStr(oDtLead.Rows(0)("le_email")) <> "" Then strEmailFiltro = CLN__STD.NTSCStr(oDtLead.Rows(0)("le_email"))
            tlbFiltro.Checked = True
            lbEmailFiltro.Text = CLN__STD.NTSCStr(oDtLead.Rows(0)("le_descr1")) & oApp.Tr(Me, 128994837225346678, " sulla ditta ") & strDitta
            ' When LeadInOrganig returns False, the label and the toolbar check are already set,
            ' but the filter type and code on oCleCmai keep their previous values.
            If oCleCmai.LeadInOrganig(strDitta, lLead, oDtTemp) = False Then
                Exit Sub
            End If
            oCleCmai.strTipoFiltro = "lead"
            ' The key is the lead code and the company code joined by a pipe. For example, lead 15
            ' in company D1 gives "15|D1".
            oCleCmai.strCod = CLN__STD.NTSCStr(oDtLead.Rows(0)("le_codlead")) & "|" & CLN__STD.NTSCStr(oDtLead.Rows(0)("codditt"))
            oCleCmai.ComponiFiltroMultiploLead(oDtLead, oDtTemp)
            strDittaFiltro = strDitta
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If tvCartelle.SelectedNode Is Nothing = False Then
                bInCerca = True
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as ApplicaFiltroLead, but looks the account up in ANAGRACF and uses
    ''' ContoInOrganig and ComponiFiltroMultiploConto.
    ''' </summary>
    Public Overridable Sub ApplicaFiltroConto(ByVal lConto As Int32, ByVal strDitta As String)
        Dim oDt As New DataTable
        Dim oDtTemp As New DataTable
        Try
            If lConto = 0 Then Exit Sub
            strEmailFiltro = ""
            If oMenu.ValCodiceDb(CLN__STD.NTSCStr(lConto), strDitta, "ANAGRACF", "N", "", oDt, "", "", "") = False Then
                lbEmailFiltro.Text = oApp.Tr(Me, 129561460479375000, "tutti")
                oApp.MsgBoxErr(oApp.Tr(Me, 129561460594531250, "Conto inesistente"))
                Exit Sub
            End If
            If CLN__STD.NTSCStr(oDt.Rows(0)("an_email")) <> "" Then strEmailFiltro = CLN__STD.NTSCStr(oDt.Rows(0)("an_email"))
            tlbFiltro.Checked = True
            lbEmailFiltro.Text = CLN__STD.NTSCStr(oDt.Rows(0)("an_descr1")) & oApp.Tr(Me, 129040650004141309, " sulla ditta ") & strDitta
            If oCleCmai.ContoInOrganig(strDitta, lConto, oDtTemp) = False Then
                Exit Sub
            End If
            oCleCmai.strTipoFiltro = "conto"
            ' Built the same way as the lead key. For example, account 1001 in company D1 gives
            ' "1001|D1".
            oCleCmai.strCod = CLN__STD.NTSCStr(oDt.Rows(0)("an_conto")) & "|" & CLN__STD.NTSCStr(oDt.Rows(0)("codditt"))
            oCleCmai.ComponiFiltroMultiploConto(oDt, oDtTemp)
            strDittaFiltro = strDitta
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If tvCartelle.SelectedNode Is Nothing = False Then
                bInCerca = True
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            End If
        End Try
    End Sub

    Public Overridable Sub ApplicaFiltroOperat(ByVal strOperat As String)
        Dim oDt As New DataTable
        Dim strDesc As String = ""
        Try
            If strOperat.Trim = "" Then Exit Sub
            strEmailFiltro = ""
            ' Operators are looked up with "..." in place of a company code.
            If oMenu.ValCodiceDb(strOperat, "...", "OPERAT", "S", "", oDt, "", "", "") = False Then
                lbEmailFiltro.Text = oApp.Tr(Me, 129040649973516309, "tutti")
                oApp.MsgBoxErr(oApp.Tr(Me, 129040649991328809, "Operatore inesistente"))
                Exit Sub
            End If
            tlbFiltro.Checked = True
            ' If both description fields are empty, strDesc is a single space; it trims to "", so
            ' the label shows the operator code alone. Codes ABC, Sales and Desk give "ABC - Sales
            ' Desk".
            strDesc = CLN__STD.NTSCStr(oDt.Rows(0)("OpDescont")) & " " & CLN__STD.NTSCStr(oDt.Rows(0)("OpDescont2"))
            lbEmailFiltro.Text = strOperat & CLN__STD.NTSCStr(IIf(strDesc.Trim = "", "", " - " & strDesc))
            ' For operators only the type and code are stored on oCleCmai; no ComponiFiltro method
            ' is called here before the refresh in Finally.
            oCleCmai.strTipoFiltro = "operatore"
            oCleCmai.strCod = strOperat
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If tvCartelle.SelectedNode Is Nothing = False Then
                bInCerca = True
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Strips a trailing count in parentheses together with the character just before it. For
    ''' "Inbox (12)" the "(" is at index 6, Remove(5) keeps the first five characters, and the
    ''' result is "Inbox".
    ''' </summary>
    Public Overridable Function RemoveEmailCount(ByVal strIn As String) As String
        Dim iPos As Integer
        Try
            iPos = strIn.LastIndexOf("("c)
            ' A string with no "(" (index -1), or with "(" as its first character (index 0), is
            ' returned unchanged. The check against 0 also keeps iPos - 1 from going negative.
            If iPos > 0 Then
                RemoveEmailCount = strIn.Remove(iPos - 1)
            Else
                RemoveEmailCount = strIn
            End If
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            RemoveEmailCount = strIn
        End Try
    End Function
    ''' <summary>
    ''' The folder and mail-server columns of both views are shown only when ckNoCartelle is
    ''' checked.
    ''' </summary>
    Public Overridable Function VisualizzaColonne() As Boolean
        Try
            em_cartella.Visible = ckNoCartelle.Checked
            em_mailserver.Visible = ckNoCartelle.Checked
            emi_cartella.Visible = ckNoCartelle.Checked
            emi_mailserver.Visible = ckNoCartelle.Checked
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


#Region " NTSMenuContextEmail "
    ''' <summary>
    ''' Wraps mnuPopEmail so a caller can supply the sub-menu that becomes the mail grid's popup
    ''' menu.
    ''' </summary>
    Public Property NTSMenuContextEmail() As NTSBarSubItem
        Get
            Return mnuPopEmail.NTSSubMenuItem
        End Get
        Set(ByVal Value As NTSBarSubItem)
            mnuPopEmail.NTSSubMenuItem = Value
            ' The popup takes its bar manager from the supplied item, and clearing the item also
            ' clears the manager.
            If Value Is Nothing = False Then
                mnuPopEmail.Manager = Value.Manager
            Else
                mnuPopEmail.Manager = Nothing
            End If
            ' A default name is assigned only when none is set, so a name given earlier is kept.
            If mnuPopEmail.Name = "" Then
                mnuPopEmail.Name = "NTSContextMenuEmail"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Opens the popup at the current screen position of the mouse pointer.
    ''' </summary>
    Public Sub NTSShowContextMenuEmail()
        If mnuPopEmail Is Nothing = False Then
            mnuPopEmail.ShowPopup(System.Windows.Forms.Cursor.Position)
        End If
    End Sub
#End Region
    Public Overridable Sub Email_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Only a right click opens the context menu; other buttons are ignored.
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                NTSShowContextMenuEmail()
            End If
        Catch excp As Exception
            Dim StrInfo As String = CLN__STD.GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#Region " NTSMenuContextCartella "
    ''' <summary>
    ''' Works like NTSMenuContextEmail, but for the folder tree's popup menu mnuPopCartella.
    ''' </summary>
    Public Property NTSMenuContextCartella() As NTSBarSubItem
        Get
            Return mnuPopCartella.NTSSubMenuItem
        End Get
        Set(ByVal Value As NTSBarSubItem)
            mnuPopCartella.NTSSubMenuItem = Value
            If Value Is Nothing = False Then
                mnuPopCartella.Manager = Value.Manager
            Else
                mnuPopCartella.Manager = Nothing
            End If
            If mnuPopCartella.Name = "" Then
                mnuPopCartella.Name = "NTSContextMenuCartella"
            End If
        End Set
    End Property
    ''' <summary>
    ''' Opens the folder popup at the mouse pointer, in the same way as NTSShowContextMenuEmail.
    ''' </summary>
    Public Sub NTSShowContextMenuCartella()
        If mnuPopCartella Is Nothing = False Then
            mnuPopCartella.ShowPopup(System.Windows.Forms.Cursor.Position)
        End If
    End Sub
#End Region

End Class
