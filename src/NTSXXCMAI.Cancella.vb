' Handles both delete toolbar buttons of the mail control. It first finds the trash folder path
' for the account that owns the folder selected in tvCartelle. It then either erases the chosen
' e-mails for good through oCleCmai.CancellaEmail or moves them into that folder through
' oCleCmai.SpostaEmailCartella. Received mail (table EMAILS, grid grvCmai) and outgoing mail
' (table EMAILSI, grid grvInvio) follow parallel branches chosen by bCmai. In each branch,
' check-marked rows are processed together, or the focused row alone when none is checked. Whether
' a row is erased or moved depends on the selected tree folder, or, with ckNoCartelle checked, on
' the row's own folder column; handled rows are deleted from dsCmai and accepted at the end.
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__CLI
Imports SytaVan.CLE__FRN
Imports SytaVan.CLE__IND
Imports SytaVan.CLE__DOC
Imports SytaVan.CLEEDOCU
Imports SytaVan.CLNDPSYS
Imports SytaVan.CLN__CNF
Imports SytaVan.CLE__APP
Imports SytaVan.CLNUTIL
Imports SytaVan.CLE_STATEM
Imports SytaVan.CLE__NOME
Imports SytaVan.CLE__CMAI
Imports SytaVan.CLNPLMAIL
Imports system.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Partial Public Class NTSXXCMAI
	Inherits NTSUserControl

    ''' <summary>
    ''' Both tlbCancella and tlbCancEmail run exactly this logic, and sender is never read, so the
    ''' two buttons behave the same.
    ''' </summary>
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick, tlbCancEmail.ItemClick
        ' Passed as True to every CancellaEmail call below; nothing in this method changes it.
        Dim blnEliminaLaRigaSeAncoraAlServer As Boolean = True
        Dim SelRows() As DataRow
        Dim rowPosta As DataRow
        Dim intCont As Integer
        Dim intCont1 As Integer
        ' Starts as strCestino, but every path that reaches the mail operations overwrites it,
        ' either with the Name of a TRA node or with the parsed trash path.
        Dim strCartella As String = strCestino
        Dim intStato As Integer = 0
        Dim blnFindCartellaInDb As Boolean = False
        Dim Nodo As TreeNode = Nothing

        Try

            Nodo = tvCartelle.SelectedNode
            ' A node whose ImageKey is "TRA" is itself taken as the target. Its Name is used as
            ' is, without the path parsing below, and later the same ImageKey forces permanent
            ' deletion instead of a move.
            If Nodo.ImageKey = "TRA" Then
                strCartella = tvCartelle.SelectedNode.Name
            Else
                ' Climbs to the nearest ancestor tagged "Ditta", or stops at the root when no such
                ' ancestor exists. In that case the root's own tag decides the next check.
                Do Until Nodo.Tag.ToString = "Ditta"
                    If Nodo.Parent Is Nothing Then
                        Exit Do
                    End If
                    Nodo = Nodo.Parent
                Loop
                ' Reaching a root tagged "Operat" means no trash can be resolved, so the user is
                ' told to drag the mail into the trash by hand.
                If Nodo.Tag.ToString = "Operat" Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129848484649965180, "ATTENZIONE: non è possibile cancellare l'e-mail in quanto non è stato trovato il 'Cestino'. Eventualmente trascinare l'e-mail direttamente nel cestino"))
                    Exit Sub
                End If
                ' When the Ditta node's parent is tagged "Email", the trash belongs to a mail
                ' account. CercaCestinoAltri is tried first, then CercaCestinoDaAccount with the
                ' account node's text, whose forward slashes become backslashes. The two results
                ' get different prefixes because the split below always drops the first two
                ' elements.
                If NTSCStr(Nodo.Parent.Tag) = "Email" Then
                    strCartella = CercaCestinoAltri(Nodo)
                    If strCartella = "" Then
                        strCartella = oCleCmai.CercaCestinoDaAccount(Nodo.Parent.Text)
                        strCartella = "\\" & strCartella.Replace("/", "\")
                    Else
                        strCartella = "\" & strCartella
                    End If
                Else
                    strCartella = CercaCestino(Nodo)
                End If
                ' An empty result from any of the lookups stops here, before any mail is touched.
                If strCartella = "" Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129848473514692978, "ATTENZIONE: non è possibile cancellare l'e-mail in quanto non è stato trovato il 'Cestino'. Eventualmente trascinare l'e-mail direttamente nel cestino"))
                    Exit Sub
                End If
                ' Worked example: "\\Account\Posta\Cestino (3)" splits into "", "", "Account",
                ' "Posta", "Cestino (3)". The loop from index 2 rebuilds "Account\Posta\Cestino
                ' (3)\" and Trim removes the outer backslash. So the "\\" prefix keeps every
                ' segment, the single "\" drops the first segment of a CercaCestinoAltri result,
                ' and a CercaCestino result loses its first two elements.
                Dim Cartelle() As String = strCartella.Split("\"c)
                strCartella = ""
                For intCont = 2 To Cartelle.Length - 1
                    strCartella = strCartella & Cartelle(intCont) & "\"
                Next
                strCartella = strCartella.Trim("\"c)
                ' A trailing bracketed suffix is cut off by scanning back from the end to the
                ' nearest "(". This turns "Account\Posta\Cestino (3)" into
                ' "Account\Posta\Cestino", so it can be compared with the node Tag and the
                ' em_cartella/emi_cartella values below.
                If strCartella.Substring(strCartella.Length - 1) = ")" Then
                    intCont = strCartella.Length - 1
                    Do
                        intCont = intCont - 1
                        If strCartella.Substring(intCont, 1) = "(" Then
                            strCartella = strCartella.Substring(0, intCont).Trim
                            Exit Do
                        End If
                    Loop
                End If
            End If
            ' The trash lookup above runs even when the grid is empty, so its error message can
            ' appear before this silent exit.
            If bCmai Then
                If grvCmai.RowCount = 0 Then Exit Sub
            Else
                If grvInvio.RowCount = 0 Then Exit Sub
            End If
            ' In read-only mode the method leaves silently, after the lookups and before any
            ' prompt.
            If bOnlyRead Then Exit Sub
            ' Validate commits any pending grid edit, so a tick the user has just placed in xx_sel
            ' or xxi_sel is already in the table when Select reads it.
            Me.Validate()
            If bCmai Then
                ' Check-marked rows (xx_sel = 'S') take precedence; only when none is marked is
                ' the focused row processed alone.
                SelRows = dsCmai.Tables("EMAILS").Select("xx_sel = 'S'")
                If SelRows.Length = 0 Then
                    ' In folder view the selected tree node decides. Mail is erased permanently
                    ' when the node is TRA, when its Tag equals the trash path (the trash itself
                    ' is open), or when its path contains one of the three listed folder names.
                    ' Any other folder has its mail moved to the trash.
                    If Not ckNoCartelle.Checked Then
                        If (tvCartelle.SelectedNode.ImageKey = "TRA") _
                            Or (NTSCStr(tvCartelle.SelectedNode.Tag) = strCartella) _
                            Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("archivio storico business") > -1 _
                            Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("posta in uscita") > -1 _
                            Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("bozze business") > -1 Then
                            ' The default button is No, so pressing Enter leaves the mail
                            ' untouched.
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128931596389869291, "Eliminare definitivamente l'email '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_oggetto")) & "|' di '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            ' On failure the method exits before the grid row is removed and
                            ' before AcceptChanges runs.
                            If Not oCleCmai.CancellaEmail(NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_mailserver")), NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_idmsgserver")), NTSCInt(grvCmai.NTSGetCurrentDataRow.Item("em_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                Exit Sub
                            End If
                        Else
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128974161075000000, "Spostare nel cestino l'email '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_oggetto")) & "|' di '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then Exit Sub
                            If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("codditt")), "", Nothing, grvCmai.NTSGetCurrentDataRow()) Then
                                Exit Sub
                            End If
                        End If
                    Else
                        ' Without folder view a single generic confirmation is asked first. The
                        ' row's em_cartella then decides the action, using the same equality and
                        ' folder-name tests as the tree check.
                        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129077560706093750, "Cancellare l'email '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_oggetto")) & "|' di '|" & NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then Exit Sub
                        If (NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_cartella")) = strCartella) _
                            Or NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_cartella")).ToLower.IndexOf("archivio storico business") > -1 _
                            Or NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_cartella")).ToLower.IndexOf("posta in uscita") > -1 _
                            Or NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_cartella")).ToLower.IndexOf("bozze business") > -1 Then
                            If Not oCleCmai.CancellaEmail(NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_mailserver")), NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("em_idmsgserver")), NTSCInt(grvCmai.NTSGetCurrentDataRow.Item("em_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                Exit Sub
                            End If
                        Else
                            If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(grvCmai.NTSGetCurrentDataRow.Item("codditt")), "", Nothing, grvCmai.NTSGetCurrentDataRow()) Then
                                Exit Sub
                            End If
                        End If
                    End If
                    ' The row is removed from the table only after the mail call succeeded. The
                    ' saved handle is put back so focus stays at the same grid position after the
                    ' delete, and BeginUpdate/EndUpdate hold repaints while this happens.
                    grvCmai.BeginUpdate()
                    intCont = grvCmai.FocusedRowHandle
                    grvCmai.NTSGetCurrentDataRow.Delete()
                    grvCmai.FocusedRowHandle = intCont
                    grvCmai.EndUpdate()
                Else
                    If Not ckNoCartelle.Checked Then
                        If (tvCartelle.SelectedNode.ImageKey = "TRA") _
                           Or (NTSCStr(tvCartelle.SelectedNode.Tag) = strCartella) _
                           Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("archivio storico business") > -1 _
                           Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("posta in uscita") > -1 _
                           Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("bozze business") > -1 Then
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128974163100468750, "Eliminare definitivamente le email selezionate tramite la spunta?" & vbCrLf & "Verranno cancellate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            grvCmai.BeginUpdate()
                            intCont = grvCmai.FocusedRowHandle
                            ' Rows are handled one at a time. The first failure ends the loop,
                            ' leaving the failing row and every later one in the table, while the
                            ' earlier ones are already deleted.
                            For Each rowPosta In SelRows
                                If Not oCleCmai.CancellaEmail(NTSCStr(rowPosta.Item("em_mailserver")), NTSCStr(rowPosta.Item("em_idmsgserver")), NTSCInt(rowPosta.Item("em_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                    Exit For
                                End If
                                rowPosta.Delete()
                            Next
                            grvCmai.FocusedRowHandle = intCont
                            grvCmai.EndUpdate()
                        Else
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129077560822968750, "Spostare nel cestino le email selezionate tramite la spunta?" & vbCrLf & "Verranno spostate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            grvCmai.BeginUpdate()
                            intCont = grvCmai.FocusedRowHandle
                            ' Same one-by-one pattern for moving: a failed move stops the loop,
                            ' and only rows moved before it are removed from the grid.
                            For Each rowPosta In SelRows
                                If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(rowPosta.Item("codditt")), "", Nothing, rowPosta) Then
                                    Exit For
                                End If
                                rowPosta.Delete()
                            Next
                            grvCmai.FocusedRowHandle = intCont
                            grvCmai.EndUpdate()
                        End If
                    Else
                        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129077560806875000, "Cancellare le email selezionate tramite la spunta?" & vbCrLf & "Verranno cancellate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then Exit Sub
                        grvCmai.BeginUpdate()
                        intCont = grvCmai.FocusedRowHandle
                        For Each rowPosta In SelRows
                            ' The erase-or-move choice is made per row from em_cartella, so one
                            ' marked selection can be partly erased and partly moved in a single
                            ' pass.
                            If (NTSCStr(rowPosta.Item("em_cartella")) = strCartella) _
                               Or NTSCStr(rowPosta.Item("em_cartella")).ToLower.IndexOf("archivio storico business") > -1 _
                               Or NTSCStr(rowPosta.Item("em_cartella")).ToLower.IndexOf("posta in uscita") > -1 _
                               Or NTSCStr(rowPosta.Item("em_cartella")).ToLower.IndexOf("bozze business") > -1 Then
                                If Not oCleCmai.CancellaEmail(NTSCStr(rowPosta.Item("em_mailserver")), NTSCStr(rowPosta.Item("em_idmsgserver")), NTSCInt(rowPosta.Item("em_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                    Exit For
                                End If
                            Else
                                If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(rowPosta.Item("codditt")), "", Nothing, rowPosta) Then
                                    Exit For
                                End If
                            End If
                            rowPosta.Delete()
                        Next
                        grvCmai.FocusedRowHandle = intCont
                        grvCmai.EndUpdate()
                    End If
                End If
                ' The focused-row handler is called directly, so whatever it does is redone for
                ' the row now at the restored focus position.
                grvCmai_NTSFocusedRowChanged(Me, Nothing)
            Else
                ' Outgoing mail uses EMAILSI with emi_ columns and the xxi_sel tick. Its
                ' permanent-delete test is narrower: only a TRA node or a folder path containing
                ' "posta in uscita" erases mail.
                SelRows = dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S'")
                If SelRows.Length = 0 Then
                    If Not ckNoCartelle.Checked Then
                        If (tvCartelle.SelectedNode.ImageKey = "TRA") _
                            Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("posta in uscita") > -1 Then
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623455625000, "Eliminare definitivamente l'email '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_oggetto")) & "|' di '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            ' As in the received branch, a failed call exits before the row is
                            ' removed and before AcceptChanges.
                            If Not oCleCmai.CancellaEmail(NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_mailserver")), NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_idmsgserver")), NTSCInt(grvInvio.NTSGetCurrentDataRow.Item("emi_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                Exit Sub
                            End If
                        Else
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623466406250, "Spostare nel cestino l'email '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_oggetto")) & "|' di '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then Exit Sub
                            If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("codditt")), "", Nothing, grvInvio.NTSGetCurrentDataRow()) Then
                                Exit Sub
                            End If
                        End If
                    Else
                        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623474687500, "Cancellare l'email '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_oggetto")) & "|' di '|" & NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_mitt")) & "|'")) = Windows.Forms.DialogResult.No Then Exit Sub
                        ' Without folder view an outgoing row is erased only if its emi_cartella
                        ' already equals the trash path; any other row is moved there.
                        If (NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_cartella")) = strCartella) Then
                            If Not oCleCmai.CancellaEmail(NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_mailserver")), NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("emi_idmsgserver")), NTSCInt(grvInvio.NTSGetCurrentDataRow.Item("emi_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                Exit Sub
                            End If
                        Else
                            If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(grvInvio.NTSGetCurrentDataRow.Item("codditt")), "", Nothing, grvInvio.NTSGetCurrentDataRow()) Then
                                Exit Sub
                            End If
                        End If
                    End If
                    ' The same focus-preserving removal as for grvCmai, applied to the outgoing
                    ' grid once the single-row call succeeded.
                    grvInvio.BeginUpdate()
                    intCont = grvInvio.FocusedRowHandle
                    grvInvio.NTSGetCurrentDataRow.Delete()
                    grvInvio.FocusedRowHandle = intCont
                    grvInvio.EndUpdate()
                Else
                    If Not ckNoCartelle.Checked Then
                        If (tvCartelle.SelectedNode.ImageKey = "TRA") _
                           Or TrovaPercorsoCartella(tvCartelle.SelectedNode).ToLower.IndexOf("posta in uscita") > -1 Then
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623493906250, "Eliminare definitivamente le email selezionate tramite la spunta?" & vbCrLf & "Verranno cancellate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            grvInvio.BeginUpdate()
                            intCont = grvInvio.FocusedRowHandle
                            ' The first failed deletion ends the loop, with the same partial
                            ' result as in the received branch.
                            For Each rowPosta In SelRows
                                If Not oCleCmai.CancellaEmail(NTSCStr(rowPosta.Item("emi_mailserver")), NTSCStr(rowPosta.Item("emi_idmsgserver")), NTSCInt(rowPosta.Item("emi_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                    Exit For
                                End If
                                rowPosta.Delete()
                            Next
                            grvInvio.FocusedRowHandle = intCont
                            grvInvio.EndUpdate()
                        Else
                            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623502187500, "Spostare nel cestino le email selezionate tramite la spunta?" & vbCrLf & "Verranno spostate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then
                                Exit Sub
                            End If
                            grvInvio.BeginUpdate()
                            intCont = grvInvio.FocusedRowHandle
                            ' A failed move stops the loop; rows already moved stay deleted from
                            ' the table, and the rest remain visible.
                            For Each rowPosta In SelRows
                                If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(rowPosta.Item("codditt")), "", Nothing, rowPosta) Then
                                    Exit For
                                End If
                                rowPosta.Delete()
                            Next
                            grvInvio.FocusedRowHandle = intCont
                            grvInvio.EndUpdate()
                        End If
                    Else
                        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129083623512500000, "Cancellare le email selezionate tramite la spunta?" & vbCrLf & "Verranno cancellate |" & SelRows.Length & "| email")) = Windows.Forms.DialogResult.No Then Exit Sub
                        grvInvio.BeginUpdate()
                        intCont = grvInvio.FocusedRowHandle
                        For Each rowPosta In SelRows
                            ' For outgoing mail the per-row test is only equality with the trash
                            ' path; the folder-name checks used for received mail do not apply.
                            If NTSCStr(rowPosta.Item("emi_cartella")) = strCartella Then
                                If Not oCleCmai.CancellaEmail(NTSCStr(rowPosta.Item("emi_mailserver")), NTSCStr(rowPosta.Item("emi_idmsgserver")), NTSCInt(rowPosta.Item("emi_id")), blnEliminaLaRigaSeAncoraAlServer) Then
                                    Exit For
                                End If
                            Else
                                If Not oCleCmai.SpostaEmailCartella(strCartella, NTSCStr(rowPosta.Item("codditt")), "", Nothing, rowPosta) Then
                                    Exit For
                                End If
                            End If
                            rowPosta.Delete()
                        Next
                        grvInvio.FocusedRowHandle = intCont
                        grvInvio.EndUpdate()
                    End If
                End If
                ' The focused-row handler of the outgoing grid is rerun so its work follows the
                ' row now under the restored focus.
                grvInvio_NTSFocusedRowChanged(Me, Nothing)
            End If
            ' Rows removed above stay in the tables in Deleted state until this point.
            ' AcceptChanges drops them and clears every pending change in dsCmai; it is reached
            ' after an Exit For, but not after any Exit Sub.
            dsCmai.AcceptChanges()
        Catch ex As Exception
            ' Any exception from the lookups, the path scanning, the dialogs or the mail calls is
            ' reported through GestError. In that case AcceptChanges is skipped, so rows already
            ' deleted stay in Deleted state.
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
