' Toolbar commands for a mail-browsing user control. Folder delete and rename read the selected
' tree node's Tag (levels "1" to "3") and walk its Parent chain to get the account name and up to
' three folder names for oCleCmai. The view toggles reload the folder tree or switch the refresh
' timer, and save their state through oMenu.SaveSettingBus. The bulk-select and reply/forward
' commands act on whichever grid bCmai selects, received (grvCmai) or sent (grvInvio). Reply,
' reply-all and forward first mark an unread message as read, then pass its id and mail server in
' a CLE__CLDP to the FRMEMWMAI compose window.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms
Imports SytaVan.CLN__STD
Imports SytaVan.CLN_SQLSTRINGS
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__ERR
Imports SytaVan.CLE__FRWK
Imports SytaVan.COSTANTS
Imports SytaVan.CLN__CNFG
Imports SytaVan.NTSXXCMAI

Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

#Region "Dichiarazioni"

#End Region

#Region "Toolbar"

    ''' <summary>
    ''' Deletes the selected folder and its subfolders after the IMAP restriction, a confirmation
    ''' and a protected-name check. The tree node is removed only when oCleCmai.CancellaCartella
    ''' returns True.
    ''' </summary>
    Public Overridable Sub tlbCancellaCartella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancellaCartella.ItemClick, tlbDelDir.ItemClick
        Dim strNomeCartella As String = ""
        Dim intPos As Integer = 0

        Dim cDataDel As New CLE__CLDP

        Try
            ' bStop stays True for the whole deletion. The Finally block resets it on every exit
            ' path, including the early Exit Sub branches and exceptions.
            oCleCmai.bStop = True
            ' The address found for the operator is read back from cDataDel.strPar1 by the IMAP
            ' check on the next step.
            oCleCmai.CercaIndirizzoDaOperat(strDittaInUso, strOperat, cDataDel.strPar1)

            If oCleCmai.CheckAccountImap(strDittaInUso, cDataDel.strPar1) Then
                ' For IMAP accounts, deletion is allowed only when the node's path built by
                ' TrovaPercorsoCartella contains "Archivio storico Business\". The IndexOf match
                ' is case-sensitive and needs the trailing backslash.
                If TrovaPercorsoCartella(tvCartelle.SelectedNode).IndexOf("Archivio storico Business\") = -1 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129848529289868313, "Non è possibile cancellare cartelle quando il sistema di comunicazione è IMAP. l'operazione deve essere fatta o direttamente sul server di posta o tramite l'utilizzo di altri client di posta. E' possibile eseguire cancellazioni solo sotto alla cartella 'Archivio storico Business'"))
                    Exit Sub
                End If
            End If

            ' The default button is No, so pressing Enter cancels the deletion.
            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128931821717256656, "ATTENZIONE!" & vbCrLf & "Confermare la cancellazione della cartella, delle sottocartelle e di tutte le e-mail contenute?")) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim nodo As Windows.Forms.TreeNode = tvCartelle.SelectedNode

            ' The Tag gives the folder's depth under the account node. It decides how many Parent
            ' hops reach the account: two for level 1, three for level 2, four for level 3.
            Select Case nodo.Tag.ToString
                Case "1"
                    strNomeCartella = tvCartelle.SelectedNode.Text.ToLower
                    ' A level-1 caption may end with a count in parentheses, which is stripped
                    ' before the comparison. For example, "posta in arrivo (12)" has its "(" at
                    ' index 16, so Substring(0, 16).Trim gives "posta in arrivo".
                    If strNomeCartella.Substring(strNomeCartella.Length() - 1, 1) = ")" Then
                        intPos = strNomeCartella.Length() - 1
                        While strNomeCartella.Substring(intPos, 1) <> "("
                            intPos -= 1
                        End While
                        strNomeCartella = strNomeCartella.Substring(0, intPos).Trim
                    End If

                    ' Both sides are lowercased, so the system folders (sent, inbox, outbox,
                    ' trash, drafts) are protected regardless of case. Only level-1 folders are
                    ' checked against these names.
                    If strNomeCartella = strPostaInviata.ToLower _
                        Or strNomeCartella = strPostaInArrivo.ToLower _
                        Or strNomeCartella = strPostaInUscita.ToLower _
                        Or strNomeCartella = strCestino.ToLower _
                        Or strNomeCartella = strBozze.ToLower Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 128931825683532239, "Non è possibile cancellare la cartella selezionata"))
                        Exit Sub
                    Else

                        ' Arguments are the account node name, the company, then the folder names
                        ' from the top level down. Levels below the selected node are passed as
                        ' empty strings.
                        If Not oCleCmai.CancellaCartella(nodo.Parent.Parent.Name, strDittaInUso, nodo.Name, "", "") Then
                            Exit Sub
                        End If
                    End If

                Case "2"
                    ' Level 2: the parent is the first-level folder and the node itself is the
                    ' second-level one.
                    If Not oCleCmai.CancellaCartella(nodo.Parent.Parent.Parent.Name, strDittaInUso, nodo.Parent.Name, nodo.Name, "") Then
                        Exit Sub
                    End If

                Case "3"
                    ' Level 3: grandparent, parent and node fill all three folder slots.
                    If Not oCleCmai.CancellaCartella(nodo.Parent.Parent.Parent.Parent.Name, strDittaInUso, nodo.Parent.Parent.Name, nodo.Parent.Name, nodo.Name) Then
                        Exit Sub
                    End If

                Case Else
                    oApp.MsgBoxErr(oApp.Tr(Me, 128931823927922806, "Impossibile cancellare la cartella selezionata."))
                    Exit Sub

            End Select
            ' The node is removed only when the matching CancellaCartella call succeeded, because
            ' every failing branch exits before this line.
            tvCartelle.SelectedNode.Remove()
            nodo = Nothing

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            oCleCmai.bStop = False
        End Try

    End Sub

    ''' <summary>
    ''' Renames the selected folder under the same IMAP restriction as deletion. The node's Name and
    ''' Text are updated only after oCleCmai.RinominaCartella succeeds.
    ''' </summary>
    Public Overridable Sub tlbRinominaCartella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRinominaCartella.ItemClick, tlbRinominaCart.ItemClick
        Dim strNomeNew As String = ""
        Dim cDataRen As New CLE__CLDP

        Try
            oCleCmai.CercaIndirizzoDaOperat(strDittaInUso, strOperat, cDataRen.strPar1)

            ' Same rule as deletion: IMAP folders can be renamed only beneath "Archivio storico
            ' Business\".
            If oCleCmai.CheckAccountImap(strDittaInUso, cDataRen.strPar1) Then
                If TrovaPercorsoCartella(tvCartelle.SelectedNode).IndexOf("Archivio storico Business\") = -1 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129848529330876391, "Non è possibile rinominare cartelle quando il sistema di comunicazione è IMAP. l'operazione deve essere fatta o direttamente sul server di posta o tramite l'utilizzo di altri client di posta. E' possibile eseguire rinomine solo di cartelle sottostanti ad 'Archivio storico Business'"))
                    Exit Sub
                End If
            End If

            ' The input box starts with the current node Name, so confirming unchanged text still
            ' calls RinominaCartella with the same name.
            strNomeNew = oApp.InputBoxNew(oApp.Tr(Me, 129161571140193159, "Selezionare il nuovo nome da dare alla cartella ") & tvCartelle.SelectedNode.Name, tvCartelle.SelectedNode.Name)

            ' An empty result is treated as a cancel and leaves the tree untouched.
            If strNomeNew = "" Then Exit Sub

            Dim nodo As Windows.Forms.TreeNode = tvCartelle.SelectedNode

            Select Case nodo.Tag.ToString
                Case "1"
                    ' This comparison uses the node Name, not the caption, so no "(n)" suffix
                    ' needs stripping here, unlike the delete check.
                    If tvCartelle.SelectedNode.Name.ToLower = strPostaInviata.ToLower _
                        Or tvCartelle.SelectedNode.Name.ToLower = strPostaInArrivo.ToLower _
                        Or tvCartelle.SelectedNode.Name.ToLower = strPostaInUscita.ToLower _
                        Or tvCartelle.SelectedNode.Name.ToLower = strCestino.ToLower _
                        Or tvCartelle.SelectedNode.Name.ToLower = strBozze.ToLower Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129161601900561169, "Non è possibile rinominare la cartella selezionata"))
                        Exit Sub
                    Else
                        ' The new name comes before the existing folder path, which is passed
                        ' top-down with empty strings for the unused levels.
                        If Not oCleCmai.RinominaCartella(nodo.Parent.Parent.Name, strDittaInUso, strNomeNew, nodo.Name, "", "") Then
                            Exit Sub
                        End If
                        ' Text is set to the bare new name, so any count suffix shown in the
                        ' caption disappears until the tree is reloaded.
                        tvCartelle.SelectedNode.Name = strNomeNew
                        tvCartelle.SelectedNode.Text = strNomeNew
                    End If

                Case "2"
                    If Not oCleCmai.RinominaCartella(nodo.Parent.Parent.Parent.Name, strDittaInUso, strNomeNew, nodo.Parent.Name, nodo.Name, "") Then
                        Exit Sub
                    End If
                    tvCartelle.SelectedNode.Name = strNomeNew
                    tvCartelle.SelectedNode.Text = strNomeNew

                Case "3"
                    If Not oCleCmai.RinominaCartella(nodo.Parent.Parent.Parent.Parent.Name, strDittaInUso, strNomeNew, nodo.Parent.Parent.Name, nodo.Parent.Name, nodo.Name) Then
                        Exit Sub
                    End If
                    tvCartelle.SelectedNode.Name = strNomeNew
                    tvCartelle.SelectedNode.Text = strNomeNew

                Case Else
                    oApp.MsgBoxErr(oApp.Tr(Me, 129161601908217517, "Impossibile rinominare la cartella selezionata."))
                    Exit Sub

            End Select
            nodo = Nothing

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the folder tree for one company or for all of them, then tries to reselect the node
    ''' that was selected before the reload.
    ''' </summary>
    Public Overridable Sub tlbMultiDitta_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbMultiDitta.CheckedChanged
        Dim nodo As TreeNode = Nothing
        Dim nodi() As TreeNode
        Dim strFilter As String = ""

        Try
            ' While bSalta is True, changes to the toggle do nothing.
            If bSalta Then Exit Sub

            If Not tvCartelle.SelectedNode Is Nothing Then
                nodo = tvCartelle.SelectedNode
            End If

            ' An explicit strDittaFiltro takes precedence. Otherwise a checked toggle gives an
            ' empty filter (all companies) and an unchecked one limits the tree to
            ' oParent.DittaCorrente.
            If strDittaFiltro = "" Then
                If tlbMultiDitta.Checked = True Then
                    strFilter = ""
                Else
                    strFilter = oParent.DittaCorrente
                End If
            Else
                strFilter = strDittaFiltro
            End If

            If oMenu Is Nothing Then
                Exit Sub
            End If

            ' When CaricaCartelle fails, the whole panel is hidden and the setting is not saved.
            If Not CaricaCartelle(strFilter, strOperat) Then
                pnTutto.Visible = False
                Exit Sub
            End If

            'trovare il nodo in tvCartelle che corrisponde a quello selezionato in precedenza
            If nodo IsNot Nothing Then
                ' Find searches the rebuilt tree recursively by the old node Name. A match is
                ' accepted when both nodes are roots or their parents share a name. The loop never
                ' breaks, so the last accepted match becomes the selection.
                nodi = tvCartelle.Nodes.Find(nodo.Name, True)
                Dim i As Integer
                For i = 0 To nodi.Length - 1
                    If (nodi(i).Parent Is Nothing And nodo.Parent Is Nothing) OrElse (nodi(i).Parent IsNot Nothing AndAlso nodo.Parent IsNot Nothing AndAlso nodi(i).Parent.Name = nodo.Parent.Name) Then
                        tvCartelle.SelectedNode = nodi(i)
                    End If
                Next i
            End If

            ' The toggle state is saved as "-1" for checked and "0" for unchecked.
            oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "MultiDitta", IIf(tlbMultiDitta.Checked = True, "-1", "0").ToString, " ", "NS.", "NS.", "...")

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' The refresh timer runs exactly while the toggle is checked, and the state is saved in the
    ''' same "-1"/"0" form as the multi-company setting.
    ''' </summary>
    Public Overridable Sub tlbAggiorna_CheckedChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAggiorna.CheckedChanged

        Try
            tmAggiorna.Enabled = tlbAggiorna.Checked
            oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "Aggiorna", IIf(tlbAggiorna.Checked = True, "-1", "0").ToString, " ", "NS.", "NS.", "...")
        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the selection column to "S" on every row the active view reports, writing straight into
    ''' each row's underlying DataRow. bCmai picks the xx_sel or xxi_sel column.
    ''' </summary>
    Public Overridable Sub tlbSelezionaTutto_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSelezionaTutto.ItemClick, tlbSeleziona.ItemClick
        Dim row As Integer = 0

        Try
            If bCmai Then
                For row = 0 To grvCmai.RowCount - 1
                    grvCmai.GetDataRow(row)("xx_sel") = "S"
                Next
            Else
                For row = 0 To grvInvio.RowCount - 1
                    grvInvio.GetDataRow(row)("xxi_sel") = "S"
                Next
            End If
        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of select-all: the same rows and columns are set to "N".
    ''' </summary>
    Public Overridable Sub tlbDeselezionaTutto_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDeselezionaTutto.ItemClick, tlbDeseleziona.ItemClick
        Dim row As Integer = 0

        Try
            If bCmai Then
                For row = 0 To grvCmai.RowCount - 1
                    grvCmai.GetDataRow(row)("xx_sel") = "N"
                Next
            Else
                For row = 0 To grvInvio.RowCount - 1
                    grvInvio.GetDataRow(row)("xxi_sel") = "N"
                Next
            End If

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the compose window in reply mode for the current message of the active grid. Nothing
    ''' happens when that grid has no rows.
    ''' </summary>
    Public Overridable Sub tlbRispondi_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRispondi.ItemClick, tlbRisp.ItemClick
        Dim cDataIns As New CLE__CLDP
        Dim strBody As String = ""

        Try
            If bCmai Then
                If grvCmai.RowCount = 0 Then Exit Sub
                ' An unread message ("N") is marked read through tlbLetta_ItemClick before
                ' anything else. Because the bOnlyRead check comes later, the message is marked
                ' read even when composing is then skipped.
                If NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                ' The message id goes in dPar1 and its mail server in strPar2, read from the em_
                ' columns or the emi_ columns depending on the active grid.
                cDataIns.dPar1 = NTSCInt(grvCmai.NTSGetCurrentDataRow()("em_id"))
                cDataIns.strPar2 = NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_mailserver"))
            Else
                If grvInvio.RowCount = 0 Then Exit Sub
                If NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                cDataIns.dPar1 = NTSCInt(grvInvio.NTSGetCurrentDataRow()("emi_id"))
                cDataIns.strPar2 = NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_mailserver"))
            End If

            If bOnlyRead Then Exit Sub

            ' All five flags are set the same way by every compose command in this region.
            cDataIns.bPar1 = True
            cDataIns.bPar2 = True
            cDataIns.bPar3 = True
            cDataIns.bPar4 = True
            cDataIns.bPar5 = True
            ' strParam tells FRMEMWMAI which compose mode to use. Here it is "Rispondi"; the other
            ' commands use "RispTutti" and "Inoltro".
            cDataIns.strParam = "Rispondi"

            ' The child runs under strDittaInUso, or under the parent's current company when
            ' strDittaInUso is blank.
            oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 128964659618063981, "Composizione e-mail"), CLN__STD.NTSCStr(IIf(strDittaInUso.Trim = "", oParent.DittaCorrente, strDittaInUso)), "", "BNEMWMAI", cDataIns, "", False, False)

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as reply, but opens the compose window in "RispTutti" mode.
    ''' </summary>
    Public Overridable Sub tlbRispondiATutti_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRispondiATutti.ItemClick, tlbRispTutti.ItemClick
        Dim cDataIns As New CLE__CLDP

        Try
            If bCmai Then
                If grvCmai.RowCount = 0 Then Exit Sub
                If NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                cDataIns.dPar1 = NTSCInt(grvCmai.NTSGetCurrentDataRow()("em_id"))
                cDataIns.strPar2 = NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_mailserver"))
            Else
                If grvInvio.RowCount = 0 Then Exit Sub
                If NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                cDataIns.dPar1 = NTSCInt(grvInvio.NTSGetCurrentDataRow()("emi_id"))
                cDataIns.strPar2 = NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_mailserver"))
            End If

            If bOnlyRead Then Exit Sub

            cDataIns.bPar1 = True
            cDataIns.bPar2 = True
            cDataIns.bPar3 = True
            cDataIns.bPar4 = True
            cDataIns.bPar5 = True
            cDataIns.strParam = "RispTutti"
            oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 128964659637598231, "Composizione e-mail"), CLN__STD.NTSCStr(IIf(strDittaInUso.Trim = "", oParent.DittaCorrente, strDittaInUso)), "", "BNEMWMAI", cDataIns, "", False, False)

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as reply, but opens the compose window in "Inoltro" mode to forward the current
    ''' message.
    ''' </summary>
    Public Overridable Sub tlbInoltra_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbInoltra.ItemClick, tlbInoltr.ItemClick
        Dim cDataIns As New CLE__CLDP

        Try
            If bCmai Then
                If grvCmai.RowCount = 0 Then Exit Sub
                If NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                cDataIns.dPar1 = NTSCInt(grvCmai.NTSGetCurrentDataRow()("em_id"))
                cDataIns.strPar2 = NTSCStr(grvCmai.NTSGetCurrentDataRow()("em_mailserver"))
            Else
                If grvInvio.RowCount = 0 Then Exit Sub
                If NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_letta")) = "N" Then
                    tlbLetta_ItemClick(sender, e)
                End If
                cDataIns.dPar1 = NTSCInt(grvInvio.NTSGetCurrentDataRow()("emi_id"))
                cDataIns.strPar2 = NTSCStr(grvInvio.NTSGetCurrentDataRow()("emi_mailserver"))
            End If

            If bOnlyRead Then Exit Sub

            cDataIns.bPar1 = True
            cDataIns.bPar2 = True
            cDataIns.bPar3 = True
            cDataIns.bPar4 = True
            cDataIns.bPar5 = True
            cDataIns.strParam = "Inoltro"
            oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 128964659680729855, "Composizione e-mail"), CLN__STD.NTSCStr(IIf(strDittaInUso.Trim = "", oParent.DittaCorrente, strDittaInUso)), "", "BNEMWMAI", cDataIns, "", False, False)

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a blank compose window. It needs no grid row, so none is read and no message is marked
    ''' read.
    ''' </summary>
    Public Overridable Sub tlbComponi_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbComponi.ItemClick
        Dim cDataIns As New CLE__CLDP

        Try
            cDataIns.bPar1 = True
            cDataIns.bPar2 = True
            cDataIns.bPar3 = True
            cDataIns.bPar4 = True
            cDataIns.bPar5 = True
            ' Unlike the reply commands, strPar2 carries the company code here rather than a mail
            ' server.
            cDataIns.strPar2 = strDittaInUso
            ' strPar3 is filled only when an address filter is active; otherwise it keeps the
            ' value CLE__CLDP starts with.
            If strEmailFiltro <> "" Then cDataIns.strPar3 = strEmailFiltro

            oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 128964659719798355, "Composizione e-mail"), CLN__STD.NTSCStr(IIf(strDittaInUso.Trim = "", oParent.DittaCorrente, strDittaInUso)), "", "BNEMWMAI", cDataIns, "", False, False)

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the signature form modally for the current company and hands it the same oCleCmai
    ''' entity this control uses.
    ''' </summary>
    Public Overridable Sub tlbFirma_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFirma.ItemClick
        Dim frmChild As FRMXXFIRM = Nothing

        Try
            frmChild = NTSNewFormModal("FRMXXFIRM")
            ' When Init fails, the form is not shown, but the Finally block still disposes it.
            If Not frmChild.Init(oMenu, Nothing, oParent.DittaCorrente, Nothing) Then Exit Sub
            frmChild.InitEntity(oCleCmai)
            frmChild.ShowDialog()

        Catch ex As Exception
            Dim strError As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        Finally
            If frmChild IsNot Nothing Then
                frmChild.Dispose()
            End If
            frmChild = Nothing
        End Try

    End Sub

#End Region

End Class
