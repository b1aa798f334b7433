' Handles the toolbar and splitter events of an e-mail user control. These events switch between
' the mail panel and the calendar panel, open modal dialogs for sharing, rules, send/receive and
' options, and show or hide the filter and search panels. They also pick how many recent months of
' messages are listed. The dialogs and the period buttons work on the shared oCleCmai object: the
' dialogs receive it through InitEntity, and the period buttons write lUltimiMesi on it before
' reloading the selected folder through tvCartelle_AfterSelect. The period choice and the splitter
' positions are saved with oMenu.SaveSettingBus under "BSXXCMAI"/"RECENT". Every handler catches
' its own exceptions and passes them to GestError, so nothing escapes to the toolbar.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

    '****************************************************
    'Eventi
    '****************************************************


    Public Overridable Sub tlbConfigura_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbConfigura.ItemClick
        ' Opens the child form "FRMEMCSER" through oMenu.RunChild for the parent's current
        ' company, passing a CLE__CLDP parameter object.
        Try

            Dim oClePar As New CLE__CLDP
            ' The logged-in user's name travels to the child form in strPar1; no other field of
            ' the parameter object is set here.
            oClePar.strPar1 = oApp.User.Nome
            oMenu.RunChild("SytaVan", "FRMEMCSER", "", Me.oParent.DittaCorrente, "", "BNEMCSER", oClePar, "", True, True)

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    ''' <summary>
    ''' Both filter panels and the four folder and mail-server fields all follow the toggle's
    ''' checked state, so they appear and disappear together.
    ''' </summary>
    Public Overridable Sub tlbFiltro_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFiltro.CheckedChanged
        Try
            pnFiltro.Visible = tlbFiltro.Checked
            pnFiltroDoc.Visible = tlbFiltro.Checked
            'Tolgo eventuali filtri inseriti!
            If Not (tlbFiltro.Checked) Then
                ' Unchecking also runs the two remove-filter handlers, so hiding the panels does
                ' not leave their filters in effect with no visible control to clear them. Both
                ' calls pass Nothing as event arguments, so those handlers must not read e.
                cmdRimuoviFiltro_Click(Me, Nothing)
            End If
            If Not (tlbFiltro.Checked) Then
                cmdRimuoviDoc_Click(Me, Nothing)
            End If
            em_cartella.Visible = tlbFiltro.Checked
            em_mailserver.Visible = tlbFiltro.Checked
            emi_cartella.Visible = tlbFiltro.Checked
            emi_mailserver.Visible = tlbFiltro.Checked

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub

    Public Overridable Sub tlbFiltroDoc_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFiltroDoc.CheckedChanged
        Try

    
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    ''' <summary>
    ''' Showing the panel changes nothing else. Hiding it also resets dcCmai.Filter to "", so the
    ''' list is not left restricted by a search the user can no longer see.
    ''' </summary>
    Public Overridable Sub tlbRicerca_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRicerca.CheckedChanged
        Try
            If tlbRicerca.Checked Then
                pnRicerca.Visible = True
            Else
                pnRicerca.Visible = False
                dcCmai.Filter = ""
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

            ' Printing is delegated to ceXxvmai's own print handler, with this control as sender
            ' and no event arguments.
            Me.ceXxvmai.tlbStampa_ItemClick(Me, Nothing)

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    ''' <summary>
    ''' Switches to the calendar view. It hides the mail buttons, including tlbCalendario itself,
    ''' then shows tlbPosta and tlbStrumCalen, swaps pnCmai for pnPlan and loads the calendar.
    ''' tlbPosta_ItemClick does the reverse, so a button added to one list needs matching handling
    ''' in the other.
    ''' </summary>
    Public Overridable Sub tlbCalendario_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCalendario.ItemClick
        Try
            Me.tlbCalendario.Visible = False
            Me.tlbComponi.Visible = False
            Me.tlbCancella.Visible = False
            Me.tlbSposta.Visible = False
            Me.tlbRispondi.Visible = False
            Me.tlbRispondiATutti.Visible = False
            Me.tlbInoltra.Visible = False
            Me.tlbNoLetta.Visible = False
            Me.tlbStrumenti.Visible = False
            Me.tlbStampa.Visible = False
            Me.tlbInviaRicevi.Visible = False
            ' Buttons are shown through oParent.GctlSetVisEnab, while the buttons above are hidden
            ' by setting Visible directly.
            Me.oParent.GctlSetVisEnab(Me.tlbPosta, True)
            Me.oParent.GctlSetVisEnab(Me.tlbStrumCalen, True)

            pnCmai.Visible = False
            pnPlan.Visible = True
            ' cePlan.GetData runs each time the calendar view is entered, after pnPlan is made
            ' visible, so the calendar is reloaded on every switch.
            cePlan.GetData()


        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbCondivCalen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCondivCalen.ItemClick
        Dim ObjFrm As FRMXXACCC = Nothing
        Try
            ' The sharing dialog gets the shared oCleCmai only after Init succeeds. If Init
            ' returns False the method exits without showing it, and Finally still disposes the
            ' form.
            ObjFrm = CType(Me.NTSNewFormModal("FRMXXACCC"), FRMXXACCC)
            If Not ObjFrm.Init(oMenu, Nothing, Me.oParent.DittaCorrente, Nothing) Then Exit Sub
            ObjFrm.InitEntity(oCleCmai)
            ObjFrm.ShowDialog()
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        Finally
            If Not (ObjFrm Is Nothing) Then ObjFrm.Dispose()
            ObjFrm = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns to the mail view by undoing tlbCalendario_ItemClick. The mail buttons and
    ''' tlbCalendario are restored through GctlSetVisEnab, the calendar buttons are hidden, and
    ''' pnCmai replaces pnPlan. Unlike the calendar switch, nothing is reloaded here.
    ''' </summary>
    Public Overridable Sub tlbPosta_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPosta.ItemClick
        Try
            Me.oParent.GctlSetVisEnab(Me.tlbComponi, True)
            Me.oParent.GctlSetVisEnab(Me.tlbCancella, True)
            Me.oParent.GctlSetVisEnab(Me.tlbSposta, True)
            Me.oParent.GctlSetVisEnab(Me.tlbRispondi, True)
            Me.oParent.GctlSetVisEnab(Me.tlbRispondiATutti, True)
            Me.oParent.GctlSetVisEnab(Me.tlbInoltra, True)
            Me.oParent.GctlSetVisEnab(Me.tlbNoLetta, True)
            Me.oParent.GctlSetVisEnab(Me.tlbStampa, True)
            Me.oParent.GctlSetVisEnab(Me.tlbStrumenti, True)

            Me.oParent.GctlSetVisEnab(Me.tlbCalendario, True)
            Me.oParent.GctlSetVisEnab(Me.tlbInviaRicevi, True)
            Me.tlbStrumCalen.Visible = False
            Me.tlbPosta.Visible = False
            pnCmai.Visible = True
            pnPlan.Visible = False
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbRegole_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRegole.ItemClick
        Dim ObjFrm As FRMXXREGO = Nothing
        Try
            ' Same pattern as the sharing dialog. Here ShowDialog receives Me, so this control is
            ' the dialog's owner.
            ObjFrm = CType(Me.NTSNewFormModal("FRMXXREGO"), FRMXXREGO)
            If Not ObjFrm.Init(oMenu, Nothing, Me.oParent.DittaCorrente, Nothing) Then Exit Sub
            ObjFrm.InitEntity(oCleCmai)
            ObjFrm.ShowDialog(Me)
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        Finally
            If Not (ObjFrm Is Nothing) Then ObjFrm.Dispose()
            ObjFrm = Nothing
        End Try
    End Sub

    Public Overridable Sub tlbInviaRicevi_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbInviaRicevi.ItemClick
        Dim ObjFrm As FRMXXINRI = Nothing
        Dim strDitta As String
        Try
            ' The send/receive dialog is created and initialised first. It is shown only when
            ' tvCartelle has at least one node; with an empty tree the method exits before
            ' ShowDialog, and Finally disposes the form.
            ObjFrm = CType(Me.NTSNewFormModal("FRMXXINRI"), FRMXXINRI)
            If Not ObjFrm.Init(oMenu, Nothing, Me.oParent.DittaCorrente, Nothing) Then Exit Sub
            ObjFrm.InitEntity(oCleCmai)
            If Me.tvCartelle.Nodes.Count = 0 Then Exit Sub
            ObjFrm.ShowDialog()


            ' Chooses the company passed to CaricaCartelle. A non-empty strDittaFiltro always
            ' wins. Otherwise, an empty string is passed when tlbMultiDitta is checked, else the
            ' parent's current company. Example: strDittaFiltro = "" and tlbMultiDitta unchecked
            ' gives DittaCorrente.
            strDitta = ""
            If strDittaFiltro = "" Then
                If tlbMultiDitta.Checked Then
                    strDitta = ""
                Else
                    strDitta = Me.oParent.DittaCorrente
                End If
            Else
                strDitta = Me.strDittaFiltro
            End If
            ' After the dialog closes, the folder tree is rebuilt for that company and strOperat.
            ' The tmAggiorna_Tick handler is then invoked directly, so the refresh happens at once
            ' rather than on its next tick.
            CaricaCartelle(strDitta, strOperat)
            tmAggiorna_Tick(Me, Nothing)
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))

        Finally
            If Not (ObjFrm Is Nothing) Then ObjFrm.Dispose()
            ObjFrm = Nothing
        End Try
    End Sub
    Public Overridable Sub tlbOpzioni_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbOpzioni.ItemClick
        Dim ObjFrm As FRMXXOPZI = Nothing
        Dim strAnteprima As String
        Try
            ' Opens the options dialog with the shared oCleCmai, then re-reads the preview
            ' setting, because the dialog may have changed it.
            ObjFrm = CType(Me.NTSNewFormModal("FRMXXOPZI"), FRMXXOPZI)
            If Not ObjFrm.Init(oMenu, Nothing, Me.oParent.DittaCorrente, Nothing) Then Exit Sub
            ObjFrm.InitEntity(oCleCmai)
            ObjFrm.ShowDialog()
            'Ricavo il valore dell'anteprima letta
            strAnteprima = oMenu.GetSettingBus("BSXXCMAI", "OPZIONIUT", ".", "DefaultAnteprimaLetta", " ", " ", " ")
            ' The per-user "OPZIONIUT" value is read with a single space as its default, so a
            ' space means no per-user value. In that case the general "OPZIONI" value is used,
            ' defaulting to "-1", and CBool("-1") gives True. Example: no user value and no
            ' general value gives True; a user value of "0" gives False.
            If strAnteprima = " " Then
                bLettaAnteprima = CBool(oMenu.GetSettingBus("BSXXCMAI", "OPZIONI", ".", "DefaultAnteprimaLetta", "-1", " ", "-1"))
            Else
                bLettaAnteprima = CBool(strAnteprima)
            End If
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))

        Finally
            If Not (ObjFrm Is Nothing) Then ObjFrm.Dispose()
            ObjFrm = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Period buttons: seven handlers, each with the same steps and a different month count (1, 2,
    ''' 3, 6, 12, 24, 9999). When checked, it sets oCleCmai.lUltimiMesi, unchecks the other six,
    ''' reloads the selected folder, saves the count under "SoloFinoA" and updates the tlbInfoDate
    ''' caption.
    ''' </summary>
    Public Overridable Sub tlb1Mese_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb1Mese.CheckedChanged
        Try
            ' Unchecking the other buttons raises their own CheckedChanged handlers. This guard
            ' makes those calls do nothing, so only one reload and one save happen per click.
            If tlb1Mese.Checked Then
                ' The count must be set before tvCartelle_AfterSelect runs, since the reload is
                ' what applies the new period.
                oCleCmai.lUltimiMesi = 1
                tlb2Mesi.Checked = False
                tlb3Mesi.Checked = False
                tlb6Mesi.Checked = False
                tlbAnno.Checked = False
                tlbAnno2.Checked = False
                tlbTutte.Checked = False
                ' Reloads by calling the tree's AfterSelect handler with event arguments built
                ' from the current SelectedNode, as if the user had selected that folder again.
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                ' All seven buttons write the same "SoloFinoA" key with the count as a string, so
                ' the last choice made is the one stored.
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "1", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519930688023, "E-mail dell'ultimo mese")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlb2Mesi_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb2Mesi.CheckedChanged
        Try
            If tlb2Mesi.Checked Then
                ' Same steps as tlb1Mese with a count of 2; only the button it leaves checked
                ' differs.
                oCleCmai.lUltimiMesi = 2
                tlb1Mese.Checked = False
                tlb3Mesi.Checked = False
                tlb6Mesi.Checked = False
                tlbAnno.Checked = False
                tlbAnno2.Checked = False
                tlbTutte.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "2", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519903895960, "E-mail degli ultimi 2 mesi")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlb3Mesi_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb3Mesi.CheckedChanged
        Try
            If tlb3Mesi.Checked Then
                ' Same steps with a count of 3.
                oCleCmai.lUltimiMesi = 3
                tlb2Mesi.Checked = False
                tlb1Mese.Checked = False
                tlb6Mesi.Checked = False
                tlbAnno.Checked = False
                tlbAnno2.Checked = False
                tlbTutte.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "3", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519879131912, "E-mail degli ultimi 3 mesi")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlb6Mesi_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlb6Mesi.CheckedChanged
        Try
            If tlb6Mesi.Checked Then
                ' Same steps with a count of 6.
                oCleCmai.lUltimiMesi = 6
                tlb2Mesi.Checked = False
                tlb3Mesi.Checked = False
                tlb1Mese.Checked = False
                tlbAnno.Checked = False
                tlbAnno2.Checked = False
                tlbTutte.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "6", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519845979848, "E-mail degli ultimi 6 mesi")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbAnno_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAnno.CheckedChanged
        Try
            If tlbAnno.Checked Then
                ' Same steps with a count of 12, shown as the last year.
                oCleCmai.lUltimiMesi = 12
                tlb2Mesi.Checked = False
                tlb3Mesi.Checked = False
                tlb6Mesi.Checked = False
                tlb1Mese.Checked = False
                tlbAnno2.Checked = False
                tlbTutte.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "12", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519810183775, "E-mail dell'ultimo anno")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbAnno2_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAnno2.CheckedChanged
        Try
            If tlbAnno2.Checked Then
                ' Same steps with a count of 24, shown as the last two years.
                oCleCmai.lUltimiMesi = 24
                tlb2Mesi.Checked = False
                tlb3Mesi.Checked = False
                tlb6Mesi.Checked = False
                tlb1Mese.Checked = False
                tlbAnno.Checked = False
                tlbTutte.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "24", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519784899719, "E-mail degli ultimi 2 anni")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
    Public Overridable Sub tlbTutte_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbTutte.CheckedChanged
        Try
            If tlbTutte.Checked Then
                ' 9999 is the count stored for the "Tutte le e-mail" choice; the reload and save
                ' steps are the same as for the other periods.
                oCleCmai.lUltimiMesi = 9999
                tlb1Mese.Checked = False
                tlb2Mesi.Checked = False
                tlb3Mesi.Checked = False
                tlb6Mesi.Checked = False
                tlbAnno.Checked = False
                tlbAnno2.Checked = False
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
                oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "9999", " ", "NS.", "NS.", "...")
                tlbInfoDate.Caption = oApp.Tr(Me, 129840519760203671, "Tutte le e-mail")
            End If

        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub

    Public Overridable Sub slMiddle_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles slMiddle.SplitterMoved
        Try
            ' Saves the middle splitter's vertical position (Location.Y), converted with NTSCStr,
            ' under "SplitterMiddle" each time it is moved.
            oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SplitterMiddle", NTSCStr(slMiddle.Location.Y), " ", "NS.", "NS.", "...")
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub

    Public Overridable Sub slLeft_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles slLeft.SplitterMoved
        Try
            ' Saves the left splitter's horizontal position (Location.X) under "SplitterLeft", so
            ' each splitter stores only the coordinate along which it moves.
            oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "SplitterLeft", NTSCStr(slLeft.Location.X), " ", "NS.", "NS.", "...")
        Catch ex As Exception
            Dim strErr As String
            strErr = (GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True))
        End Try
    End Sub
End Class
