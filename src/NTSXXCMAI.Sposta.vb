' Moves e-mails between folders, moves a folder to another place in the folder tree, and creates
' new folders under the selected tree node. The two move handlers open the modal FRMXXSCAR picker,
' seeded through a CLE__CLDP parameter object, and pass the folder, company and address chosen
' there to oCleCmai. New folder names come from an input box instead. Depending on bCmai, the
' e-mail move reads the EMAILS table shown in grvCmai or the EMAILSI table shown in grvInvio. The
' two folder handlers set oCleCmai.bStop to True while they run and clear it in Finally.
Option Strict Off
Option Explicit On


Imports System
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Repository

Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

    ''' <summary>
    ''' Moves the rows ticked in the active grid, or only the current row when none is ticked.
    ''' Before the picker opens, the row's mail server goes into strPar1. When a row is linked to
    ''' another record (a nonzero codoppo, codcrac, numord, vers or anno), its codditt goes into
    ''' strPar4; otherwise strPar4 stays "".
    ''' </summary>
    Public Overridable Sub tlbSposta_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSposta.ItemClick, tlbSpostaEmail.ItemClick
        Dim drCmai() As DataRow
        Dim drPosizione As DataRow
        Dim oFrmXXSCAR As FRMXXSCAR = Nothing

        Dim oCldp As New CLE__CLDP

        Try
            If bCmai = True Then
                If Me.grvCmai.RowCount = 0 Then Exit Sub
            Else
                If Me.grvInvio.RowCount = 0 Then Exit Sub
            End If

            ' Validation runs before the read-only check, so a pending edit in the focused control
            ' is handled even when the method then exits.
            Me.Validate()

            If bOnlyRead = True Then Exit Sub

            oCldp.strPar4 = ""

            If bCmai = True Then
                drCmai = dsCmai.Tables("EMAILS").Select("xx_sel = 'S'")
                If drCmai.Length = 0 Then
                    drPosizione = Me.grvCmai.NTSGetCurrentDataRow
                    If NTSCStr(drPosizione("eda_readonly")) = "S" Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089764766340775, "Impossibile spostare le e-mail di una cartella in sola lettura"))
                        Exit Sub
                    End If

                    ' For the single current row, a non-blank em_serie also counts as a link. The
                    ' multi-row filter further down tests only the numeric columns.
                    If NTSCInt(drPosizione("em_codoppo")) <> 0 Or NTSCInt(drPosizione("em_codcrac")) <> 0 Or NTSCInt(drPosizione("em_numord")) <> 0 _
                        Or NTSCInt(drPosizione("em_vers")) <> 0 Or NTSCInt(drPosizione("em_anno")) <> 0 Or NTSCStr(drPosizione("em_serie")).Trim <> "" Then
                        oCldp.strPar4 = NTSCStr(drPosizione("codditt"))
                    End If

                    oCldp.strPar1 = NTSCStr(drPosizione("em_mailserver"))
                Else
                    ' All ticked rows must share the first row's mail server. For example, with 3
                    ' rows ticked and only 2 on the first row's server, 2 <> 3 stops the move.
                    If dsCmai.Tables("EMAILS").Select("xx_sel = 'S' AND em_mailserver = " & CStrSQL(drCmai(0)("em_mailserver"))).Length <> drCmai.Length Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089896825767574, "Sono state selezionate le e-mail di indirizzi di posta diversi, impossibile continuare"))
                        Exit Sub
                    End If

                    oCldp.strPar1 = NTSCStr(drCmai(0)("em_mailserver"))

                    ' One ticked row in a read-only folder blocks the whole move.
                    If dsCmai.Tables("EMAILS").Select("xx_sel = 'S' AND eda_readonly = 'S'").Length <> 0 Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089764755402995, "Impossibile spostare le e-mail di una cartella in sola lettura"))
                        Exit Sub
                    End If

                    ' Only the first linked row's codditt is handed to the picker, even when
                    ' several ticked rows are linked.
                    drCmai = dsCmai.Tables("EMAILS").Select("xx_sel = 'S' AND (em_codoppo <> 0 OR em_codcrac <> 0 OR em_numord <> 0  OR em_vers <> 0 OR em_anno <> 0)")
                    If drCmai.Length <> 0 Then oCldp.strPar4 = NTSCStr(drCmai(0)("codditt"))
                End If
            Else
                ' The sent-mail branch repeats the same checks using the xxi_, emi_ and edai_
                ' columns of EMAILSI.
                drCmai = dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S'")
                If drCmai.Length = 0 Then
                    drPosizione = Me.grvInvio.NTSGetCurrentDataRow
                    If NTSCStr(drPosizione("edai_readonly")) = "S" Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089764824311009, "Impossibile spostare le e-mail di una cartella in sola lettura"))
                        Exit Sub
                    End If

                    If NTSCInt(drPosizione("emi_codoppo")) <> 0 Or NTSCInt(drPosizione("emi_codcrac")) <> 0 Or NTSCInt(drPosizione("emi_numord")) <> 0 _
                        Or NTSCInt(drPosizione("emi_vers")) <> 0 Or NTSCInt(drPosizione("emi_anno")) <> 0 Or NTSCStr(drPosizione("emi_serie")).Trim <> "" Then
                        oCldp.strPar4 = NTSCStr(drPosizione("codditt"))
                    End If

                    oCldp.strPar1 = NTSCStr(drPosizione("emi_mailserver"))
                Else
                    If dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S' AND emi_mailserver = " & CStrSQL(drCmai(0)("emi_mailserver"))).Length <> drCmai.Length Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089897314242586, "Sono state selezionate le e-mail di indirizzi di posta diversi, impossibile continuare"))
                        Exit Sub
                    End If

                    oCldp.strPar1 = NTSCStr(drCmai(0)("emi_mailserver"))

                    If dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S' AND edai_readonly = 'S'").Length <> 0 Then
                        oApp.MsgBoxErr(oApp.Tr(Me, 129089764901187977, "Impossibile spostare le e-mail di una cartella in sola lettura"))
                        Exit Sub
                    End If

                    drCmai = dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S' AND (emi_codoppo <> 0 OR emi_codcrac <> 0 OR emi_numord <> 0  OR emi_vers <> 0 OR emi_anno <> 0)")
                    If drCmai.Length <> 0 Then oCldp.strPar4 = NTSCStr(drCmai(0)("codditt"))
                End If
            End If

            ' The e-mail move always passes 0 here; the folder move passes the folder level
            ' instead.
            oCldp.dPar1 = 0

            oFrmXXSCAR = NTSNewFormModal("FRMXXSCAR")
            ' If Init fails, the method returns without showing the dialog, and Finally still
            ' disposes the form.
            If oFrmXXSCAR.Init(oMenu, oCldp, oParent.DittaCorrente, Nothing) = False Then Exit Sub
            oFrmXXSCAR.InitEntity(oCleCmai)

            oFrmXXSCAR.ShowDialog(Me)
            ' bOk is False when the picker was closed without a choice, so nothing is moved.
            If oFrmXXSCAR.bOk = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor


            ' The selection is read again because drCmai may still hold only the linked subset
            ' filtered above.
            If bCmai = True Then
                drCmai = dsCmai.Tables("EMAILS").Select("xx_sel = 'S'")
                drPosizione = Me.grvCmai.NTSGetCurrentDataRow
            Else
                drCmai = dsCmai.Tables("EMAILSI").Select("xxi_sel = 'S'")
                drPosizione = Me.grvInvio.NTSGetCurrentDataRow
            End If

            ' A single row is passed as drPosizione with Nothing for the row array; several rows
            ' go the other way round. Only the multi-row path asks for confirmation, with the
            ' count placed between the pipes of the message.
            If drCmai.Length = 0 Then
                If oCleCmai.SpostaEmailCartella(oFrmXXSCAR.strCartella, oFrmXXSCAR.strDitta, oFrmXXSCAR.strEmail, Nothing, drPosizione) = False Then Exit Sub
            Else
                If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128932483998901976, "Confermi lo spostamento di |" & drCmai.Length & "| email?")) = DialogResult.No Then Exit Sub

                If oCleCmai.SpostaEmailCartella(oFrmXXSCAR.strCartella, oFrmXXSCAR.strDitta, oFrmXXSCAR.strEmail, drCmai, Nothing) = False Then Exit Sub
            End If

            ' Re-running the tree's selection handler reloads the grid for the current folder.
            ' This happens only after SpostaEmailCartella succeeds.
            tvCartelle_AfterSelect(Me, New TreeViewEventArgs(Me.tvCartelle.SelectedNode))
        Catch Err As Exception
            ' Any exception is routed to GestError. Finally then disposes the picker and restores
            ' the cursor, also after the early exits.
            Dim strRitorno As String = GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If oFrmXXSCAR Is Nothing = False Then
                oFrmXXSCAR.Dispose()
            End If
            oFrmXXSCAR = Nothing

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected folder, and its subtree, to a folder chosen in the picker. The move runs
    ''' in oCleCmai first and then in tvCartelle. It is refused for IMAP accounts, structural nodes,
    ''' other users' folders and the standard mail folders.
    ''' </summary>
    Public Overridable Sub tlbSpostaCartella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSpostaCartella.ItemClick, tlbMovDir.ItemClick
        Dim oFrmXXSCAR As FRMXXSCAR = Nothing
        Dim n As Integer
        Dim i As Integer
        Dim intLivello As Integer
        Dim tnNode, tnParentNode As TreeNode
        Dim oCldp As New CLE__CLDP
        intLivello = 0


        Try
            Me.Validate()

            ' bStop stays True for the whole operation and is reset in Finally, even on early
            ' exits.
            oCleCmai.bStop = True

            ' strPar1 is passed to CercaIndirizzoDaOperat. It is then used as the account for the
            ' IMAP check, the picker and SpostaCartella, and as the node name where the tree walk
            ' below starts.
            oCleCmai.CercaIndirizzoDaOperat(strDittaInUso, strOperat, oCldp.strPar1)
            If oCleCmai.CheckAccountImap(strDittaInUso, oCldp.strPar1) = True Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129848529196464127, "Non è possibile spostare cartelle quando il sistema di comunicazione è IMAP. l'operazione deve essere fatta o direttamente sul server di posta o tramite l'utilizzo di altri client di posta"))
                Exit Sub
            End If

            Dim strCartellaTipo As String

            ' The node Tag decides the case. "Ditta", "Email" and "Operat" mark structural nodes,
            ' while "1" to "3" give the depth of the operator's own folders. Any other tag, such
            ' as the path strings the new-folder handler stores for other users' folders, is
            ' refused.
            strCartellaTipo = Me.tvCartelle.SelectedNode.Tag.ToString

            Select Case strCartellaTipo
                Case "Ditta", "Email", "Operat"
                    oApp.MsgBoxErr(oApp.Tr(Me, 128958534049301321, "Non è possibile spostare la cartella selezionata."))
                    Exit Sub

                Case "1", "2", "3"
                    intLivello = NTSCInt(strCartellaTipo)

                Case Else
                    oApp.MsgBoxErr(oApp.Tr(Me, 128958537271714975, "Non è possibile spostare le cartelle di altri utenti."))
                    Exit Sub
            End Select

            oCldp.dPar1 = intLivello
            oCldp.strPar2 = strDittaInUso
            oCldp.strPar3 = Me.tvCartelle.SelectedNode.Name

            ' The names are compared in lower case, so a standard folder cannot be moved whatever
            ' its capitalisation.
            If oCldp.strPar3.ToLower = "posta inviata" Or oCldp.strPar3.ToLower = "posta in arrivo" Or oCldp.strPar3.ToLower = "posta in uscita" Or oCldp.strPar3.ToLower = "bozze" Or oCldp.strPar3.ToLower = "posta inviata" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128958601734367136, "La cartella selezionata non può essere spostata."))
                Exit Sub
            End If

            oFrmXXSCAR = NTSNewFormModal("FRMXXSCAR")
            If oFrmXXSCAR.Init(oMenu, oCldp, oParent.DittaCorrente, Nothing) = False Then Exit Sub
            oFrmXXSCAR.InitEntity(oCleCmai)

            oFrmXXSCAR.ShowDialog(Me)

            If oFrmXXSCAR.bOk = False Then Exit Sub

            ' If the back-end move fails, the tree is left untouched.
            If oCleCmai.SpostaCartella(oCldp.strPar1, strDittaInUso, Me.tvCartelle.SelectedNode.Name, intLivello, oFrmXXSCAR.strCartella, oFrmXXSCAR.strDitta) = False Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128958639201225182, "Non è stato possibile spostare la cartella."))
                Exit Sub
            End If

            ' The node is cloned before the original is removed at the end, so its whole subtree
            ' can be re-attached at the destination.
            tnNode = Me.tvCartelle.SelectedNode.Clone
            Dim separatore As Char = "\"
            ' The destination path uses backslashes. For example, "Clienti\Ordini" gives two
            ' segments, and the walk ends two levels below the mailbox node.
            Dim arrDest() As String = oFrmXXSCAR.strCartella.Split(separatore)
            ' The walk starts at the mailbox's node (named by address) under the first root node, with each
            ' segment looked up by node Name.
            tnParentNode = Me.tvCartelle.Nodes(0).Nodes(oCldp.strPar1)

            i = 0

            ' Blank segments are skipped and not counted, so "\Clienti\" gives i = 1.
            For n = 0 To arrDest.Length - 1
                If arrDest(n).Trim <> "" Then                  ' se non trovo la cartella succede un casino
                    tnParentNode = tnParentNode.Nodes(arrDest(n))
                    i += 1
                End If
            Next

            ' The moved node's level is one more than the number of segments walked: two segments
            ' give Tag 3. The node is found again by Name, and AggiornaTagNodi receives it
            ' together with that same level.
            tnParentNode.Nodes.Add(tnNode.Clone)
            tnParentNode.Nodes(tnNode.Name).Tag = i + 1
            AggiornaTagNodi(tnParentNode.Nodes(tnNode.Name), i + 1)

            ' The original node is removed last, only after the copy has been placed.
            Me.tvCartelle.SelectedNode.Remove()

        Catch Err As Exception
            Dim strRitorno As String = GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            oCleCmai.bStop = False
            If oFrmXXSCAR Is Nothing = False Then
                oFrmXXSCAR.Dispose()
            End If
            oFrmXXSCAR = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Creates a subfolder under the selected node, first through oCleCmai and then as a new tree
    ''' node. For IMAP accounts, folders may be created only under "Archivio storico Business",
    ''' never under "Bozze Business", and reserved names are refused.
    ''' </summary>
    Public Overridable Sub tlbNuovaCartella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovaCartella.ItemClick, tlbNewDir.ItemClick
        Dim strNomeCartella As String = ""
        Dim strDitta_tvCartelle As String = ""
        Dim strEmail_tvCartelle As String = ""
        Dim tnNewNode As New TreeNode
        Dim tnParentNode As New TreeNode
        Dim cldp As New CLE__CLDP
        Dim bImap As Boolean = False

        Try

            oCleCmai.bStop = True

            ' A selected node with a parent is required, so a root node is ignored.
            If Me.tvCartelle.SelectedNode Is Nothing = True OrElse Me.tvCartelle.SelectedNode.Parent Is Nothing = True Then Exit Sub

            oCleCmai.CercaIndirizzoDaOperat(strDittaInUso, strOperat, cldp.strPar1)
            bImap = oCleCmai.CheckAccountImap(strDittaInUso, cldp.strPar1)

            If bImap = True Then
                ' TrovaPercorsoCartella returns the node's folder path. Both IMAP rules are
                ' case-insensitive substring tests on that path.
                If Me.TrovaPercorsoCartella(Me.tvCartelle.SelectedNode).IndexOf("Bozze Business", StringComparison.CurrentCultureIgnoreCase) > -1 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129862943462093158, "Non è possibile creare cartelle sotto la cartella 'Bozze Business'"))
                    Exit Sub
                End If
                If Me.TrovaPercorsoCartella(Me.tvCartelle.SelectedNode).IndexOf("Archivio storico Business", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 129848529239024217, "Non è possibile creare cartelle quando il sistema di comunicazione è IMAP. l'operazione deve essere fatta o direttamente sul server di posta o tramite l'utilizzo di altri client di posta. E' possibile crearle solo sotto alla cartella 'Archivio storico Business'"))
                    Exit Sub
                End If
            End If

            ' A level-3 node is refused here, so operator folders go no deeper than level 3.
            If Me.tvCartelle.SelectedNode.Tag.ToString = "3" AndAlso (Me.tvCartelle.SelectedNode.Tag.ToString <> "Ditta" OrElse Me.tvCartelle.SelectedNode.Parent.Tag.ToString <> "Operat") Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128931717802716125, "Impossibile creare una sottocartella nella posizione selezionata"))
                Exit Sub
            End If

            strNomeCartella = oApp.InputBoxNew(oApp.Tr(Me, 128931719141224904, "Nome nuova cartella"), "")
            If strNomeCartella.Trim = "" Then Exit Sub
            ' Backslash and slash are rejected because the backslash separates folder path
            ' segments, as in the picker paths and the other-user Tag strings.
            If strNomeCartella.IndexOfAny(New Char() {Chr(92), Chr(47)}) <> -1 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128958627611413064, "Il nome inserito contiene un carattere non valido."))
                Exit Sub
            End If

            ' For IMAP accounts, standard folder names in both languages are reserved; they are
            ' compared in lower case.
            If bImap = True Then
                Select Case strNomeCartella.ToLower
                    Case "archivio storico business", "bozze business", "inbox", "posta ricevuta", "posta in arrivo", "posta in uscita", "cestino", "trash", "posta eliminata", "bozze", "posta inviata", "send", "sent"
                        oApp.MsgBoxErr(oApp.Tr(Me, 130367529362241128, "Il nome |" & strNomeCartella & "| è riservato e non può essere utilizzato"))
                        Exit Sub
                End Select
            End If

            tnNewNode.Text = strNomeCartella
            ' Name equals Text, so the folder can later be found with Nodes(name), as the
            ' folder-move walk does.
            tnNewNode.Name = strNomeCartella

            Dim tnCurrentNode As TreeNode = Me.tvCartelle.SelectedNode
            Dim strCartellaTipo As String = tnCurrentNode.Tag.ToString

            ' NuovaCartella receives the new name plus the names of the ancestors up to the node
            ' above "Ditta". Each level adds one name, and the new node's Tag is one level deeper
            ' than its parent.
            Select Case strCartellaTipo
                Case "Ditta"
                    If oCleCmai.NuovaCartella(strNomeCartella, tnCurrentNode.Parent.Name, tnCurrentNode.Name, "", "") = False Then Exit Sub

                    tnNewNode.Tag = 1

                Case "1"

                    If oCleCmai.NuovaCartella(strNomeCartella, tnCurrentNode.Parent.Parent.Name, tnCurrentNode.Parent.Name, tnCurrentNode.Name, "") = False Then Exit Sub

                    tnNewNode.Tag = 2

                Case "2"

                    If oCleCmai.NuovaCartella(strNomeCartella, tnCurrentNode.Parent.Parent.Parent.Name, tnCurrentNode.Parent.Parent.Name, tnCurrentNode.Parent.Name, tnCurrentNode.Name) = False Then Exit Sub

                    tnNewNode.Tag = 3

                ' For another user's folder, the loop climbs to the root and collects the Text of
                ' the "Ditta" and "Email" ancestors. The new Tag is the parent's path plus the
                ' name; for example, "Archivio" and "Fatture" give "Archivio\Fatture".
                Case Else

                    tnParentNode = Me.tvCartelle.SelectedNode

                    Do While tnParentNode.Parent Is Nothing = False
                        tnParentNode = tnParentNode.Parent
                        If tnParentNode.Tag.ToString = "Ditta" Then strDitta_tvCartelle = tnParentNode.Text
                        If tnParentNode.Tag.ToString = "Email" Then strEmail_tvCartelle = tnParentNode.Text
                    Loop


                    If oCleCmai.NuovaCartellaAltri(strNomeCartella, Me.tvCartelle.SelectedNode.Tag.ToString, strEmail_tvCartelle, strDitta_tvCartelle) = False Then Exit Sub

                    tnNewNode.Tag = Me.tvCartelle.SelectedNode.Tag.ToString & "\" & strNomeCartella
            End Select

            tnCurrentNode = Nothing

            ' The node is added to the tree only after the back end has created the folder; every
            ' failure above exits first.
            tnNewNode.ImageKey = "BOX"
            tnNewNode.SelectedImageKey = "BOX"
            Me.tvCartelle.SelectedNode.Nodes.Add(tnNewNode)

        Catch Err As Exception
            Dim strRitorno As String = GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' bStop is cleared here even when the handler exits early or throws.
            oCleCmai.bStop = False
        End Try
    End Sub

End Class
