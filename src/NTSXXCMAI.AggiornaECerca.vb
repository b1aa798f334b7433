#Region "Imports"

Imports System.Data.SqlTypes
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__STD
Imports SytaVan.CLE__APP
Imports System.Windows.Forms

#End Region

Partial Public Class NTSXXCMAI
    Inherits NTSUserControl

#Region "Eventi"

    ''' <summary>
    ''' Aggiornamento dei messaggi e-mail
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overridable Sub tmAggiorna_Tick(sender As Object, e As System.EventArgs) Handles tmAggiorna.Tick

        Dim lNuove, lTotale As Integer
        Dim arNewMail As New ArrayList
        Dim lCount As Integer
        Dim bCambiato As Boolean = False
        Dim dttReadIn As DataTable = Nothing
        Dim nodeMia, nodeCurrent As TreeNode
        Dim strNameMailDir, strNameMainDir, strKeyMainDir, strMessaggio As String
        strMessaggio = ""

        Try
            ' The timer is stopped while a tick is handled, so a slow refresh cannot overlap the
            ' next tick; the Finally block restarts it on every exit, including the early Returns
            ' and any exception.
            tmAggiorna.Stop()
            ' lTimerCount counts ticks. The full check for new mail runs only on the 20th tick, or
            ' when the handler is called directly with e Nothing, as happens on the first load.
            lTimerCount = lTimerCount + 1

            'Eseguo il controllo delle nuove e-mail
            If Not tvCartelle.SelectedNode Is Nothing Then
                If lTimerCount = 20 OrElse e Is Nothing Then
                    'devo ricaricare la posta anche la prima volta che carica la maschera!

                    'aggiorno la cartella della posta in arrivo
                    nodeMia = tvCartelle.SelectedNode
                    ' The refresh runs only with tlbAggiorna checked, and only when the selected
                    ' node is a folder; the structure nodes tagged Ditta, Email or Operat are
                    ' skipped.
                    If tlbAggiorna.Checked And NTSCStr(nodeMia.Tag) <> "Ditta" _
                                                And NTSCStr(nodeMia.Tag) <> "Email" _
                                                And NTSCStr(nodeMia.Tag) <> "Operat" Then
                        ' With no tables loaded there is nothing to refresh, so the unread
                        ' counting below is skipped as well.
                        If dsCmai.Tables.Count = 0 Then Return

                        ' Own folders carry their level ("1".."3") in Tag. The folder path joins
                        ' the node names from level 1 down with "\", and the mailbox is the node
                        ' just above level 1. For example, folder c under b under a gives
                        ' strNameMailDir "a\b\c", and the third ancestor's Name becomes
                        ' strNameMainDir.
                        Select Case nodeMia.Tag.ToString
                            Case "1"
                                strNameMailDir = nodeMia.Name
                                strNameMainDir = nodeMia.Parent.Name
                                strKeyMainDir = nodeMia.Parent.Parent.Name
                            Case "2"
                                strNameMailDir = nodeMia.Parent.Name & "\" & nodeMia.Name
                                strNameMainDir = nodeMia.Parent.Parent.Name
                                strKeyMainDir = nodeMia.Parent.Parent.Parent.Name
                            Case "3"
                                strNameMailDir = nodeMia.Parent.Parent.Name & "\" & nodeMia.Parent.Name & "\" & nodeMia.Name
                                strNameMainDir = nodeMia.Parent.Parent.Parent.Name
                                strKeyMainDir = nodeMia.Parent.Parent.Parent.Parent.Name
                            ' Shared folders keep their path in the owner's mailbox in Tag. The
                            ' mailbox and the key node are found by walking up to the nearest
                            ' ancestors tagged Ditta and Email.
                            Case Else
                                strNameMailDir = NTSCStr(nodeMia.Tag)
                                nodeCurrent = tvCartelle.SelectedNode
                                Do While nodeCurrent.Tag.ToString <> "Ditta"
                                    nodeCurrent = nodeCurrent.Parent
                                Loop
                                strNameMainDir = nodeCurrent.Name
                                nodeCurrent = tvCartelle.SelectedNode
                                Do While nodeCurrent.Tag.ToString <> "Email"
                                    nodeCurrent = nodeCurrent.Parent
                                Loop
                                strKeyMainDir = nodeCurrent.Name
                        End Select

                        ' For each address in arListaEmail, this counts the inbox messages newer
                        ' than the last notification time, passed in round-trip format. arNewMail
                        ' keeps each count at the same index as its address, so the message loop
                        ' below can pair them.
                        For lCount = 0 To arListaEmail.Count - 1
                            ' A failed count abandons the whole tick; Finally still restarts the
                            ' timer.
                            If Not oCleCmai.ContaPostaInArrivo(NTSCStr(arListaEmail(lCount)), "Posta in arrivo", lNuove, dtLastUpdatePostaInArrivo.ToString("o")) Then Return

                            arNewMail.Add(lNuove)
                            lTotale = lTotale + lNuove
                        Next

                        ' A notification is shown only when at least one mailbox has new mail. The
                        ' tooltip text is chosen by whether one message or several arrived.
                        If lTotale <> 0 Then
                            Dim i, lUserEmail As Integer
                            If lTotale = 1 Then
                                NotifyIcon1.Text = oApp.Tr(Me, 128994659398003149, "È arrivata una nuova e-mail")
                            Else
                                NotifyIcon1.Text = oApp.Tr(Me, 128994701289466675, "Sono arrivate |" & lTotale & "| nuove e-mail")
                            End If

                            ' The balloon body lists only the addresses whose own count is
                            ' non-zero, one per line, as "address: count".
                            strMessaggio = oApp.Tr(Me, 128994700837108450, "Le nuove e-mail sono arrivate sugli indirizzi:")
                            For lUserEmail = 0 To arListaEmail.Count - 1
                                If NTSCInt(arNewMail(lUserEmail)) <> 0 Then
                                    strMessaggio = strMessaggio & vbCrLf & NTSCStr(arListaEmail(lUserEmail)) & ": " & NTSCStr(arNewMail(lUserEmail))
                                End If
                            Next

                            ' The previous icon is disposed before a new one is loaded from the
                            ' image folder, so that each notification does not leave an icon
                            ' handle behind.
                            If NotifyIcon1.Icon IsNot Nothing Then NotifyIcon1.Icon.Dispose()
                            NotifyIcon1.Icon = New Drawing.Icon(oApp.ChildImageDir & "\email.ico")
                            NotifyIcon1.Visible = True
                            NotifyIcon1.ShowBalloonTip(120, NotifyIcon1.Text, strMessaggio, System.Windows.Forms.ToolTipIcon.Info)
                            ' A missing or unplayable sound file is ignored, so that it cannot
                            ' stop the refresh.
                            Try
                                My.Computer.Audio.Play(oApp.ChildImageDir & "\notify.wav")
                            Catch ex As Exception

                            End Try

                            ' The timestamp moves forward only when new mail was found, so the
                            ' next count measures from this notification.
                            dtLastUpdatePostaInArrivo = Now
                        End If

                        'Aggiorno le email nella tabella temporanea
                        If Not oCleCmai.AggiornaNuoveEmail("", strNameMainDir, strNameMailDir, bCmai) Then Return
                    End If


                    ' After a full check, the activity list is reloaded and the tick counter
                    ' starts again from zero.
                    nodeMia = Nothing

                    CaricaAttivita()
                    lTimerCount = 0
                Else
                    'Solo se sono in bozze o posta in uscita lo faccio comunque
                    If tvCartelle.SelectedNode.Name.ToLower = "bozze business" OrElse tvCartelle.SelectedNode.Name.ToLower = "posta in uscita" Then
                        strNameMailDir = tvCartelle.SelectedNode.Name
                        strNameMainDir = tvCartelle.SelectedNode.Parent.Name
                        If Not oCleCmai.AggiornaNuoveEmail("", strNameMainDir, strNameMailDir, bCmai) Then Return
                    End If
                End If
            End If

            ' The unread counts of all folders are reloaded on every tick, whatever branch ran
            ' above.
            oCleCmai.ContaTutteEmailDaLeggere(dttCount)

            Dim sb As New System.Text.StringBuilder
            ' The counts table is serialized together with its schema, and the MD5 of that text is
            ' compared with the hash from the previous tick. When nothing changed, the tree walk
            ' and the repaint are skipped.
            dttCount.WriteXml(New System.IO.StringWriter(sb), XmlWriteMode.WriteSchema)
            Dim strMD5 As String = CalcolaMD5(sb.ToString)

            If strMD5 = strMD5EmailLette Then Return

            strMD5EmailLette = strMD5

            tvCartelle.SuspendLayout()
            ' AggiornaCartelle is applied to each root node with the fresh counts, and it sets
            ' bCambiato. The tree is repainted only when something changed.
            For lCount = 0 To tvCartelle.Nodes.Count - 1
                AggiornaCartelle(tvCartelle.Nodes(lCount), bCambiato, dttCount)
            Next
            If bCambiato Then tvCartelle.Update()

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            tvCartelle.ResumeLayout()
            tmAggiorna.Start()
        End Try

    End Sub

    Public Overridable Sub cmdApplica_Click(sender As System.Object, e As System.EventArgs) Handles cmdApplica.Click

        Try
            ' The e-mail filter is cleared first. If cbTipoFiltro holds none of the four values,
            ' the list stays without a contact filter.
            oCleCmai.strFiltroEmail = ""
            Select Case cbTipoFiltro.SelectedValue
                Case "E-mail"
                    ApplicaFiltroEmail(edFiltroEmail.Text)
                Case "Lead"
                    ' The lead and account filters take the number typed in the field, converted
                    ' with NTSCInt, together with the value chosen in their combo.
                    ApplicaFiltroLead(NTSCInt(edFiltroLead.Text), cbFiltroLead.SelectedValue)
                Case "Conto"
                    ApplicaFiltroConto(NTSCInt(edFiltroConto.Text), cbFiltroConto.SelectedValue)
                Case "Operatore"
                    ApplicaFiltroOperat(edFiltroOperat.Text)
            End Select

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdRimuoviFiltro_Click(sender As System.Object, e As System.EventArgs) Handles cmdRimuoviFiltro.Click
        Try

            ' Every contact filter value is reset, both in the entity and on screen. The lead and
            ' account fields go back to "0".
            bInCerca = False
            oCleCmai.strFiltroEmail = ""
            oCleCmai.strTipoFiltro = ""
            oCleCmai.strCod = ""
            edFiltroEmail.Text = ""
            edFiltroLead.Text = "0"
            edFiltroConto.Text = "0"
            edFiltroOperat.Text = ""

            strEmailFiltro = ""

            lbEmailFiltro.Text = oApp.Tr(Me, 128993990458593750, "tutti")
            ' With the document filter panel hidden, the selected folder is reloaded as if it had
            ' just been selected. Otherwise the reload goes through cmdApplicaDoc_Click, so the
            ' document filter still in place is applied again.
            If Not pnFiltroDoc.Visible Then
                If tvCartelle.SelectedNode Is Nothing Then Return

                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            Else
                cmdApplicaDoc_Click(Me, Nothing)
            End If

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdApplicaDoc_Click(sender As System.Object, e As System.EventArgs) Handles cmdApplicaDoc.Click

        Try
            ' When the contact filter panel is visible, its filter is applied first, so that both
            ' filters act together.
            If pnFiltro.Visible Then cmdApplica_Click(Me, Nothing)

            ' The document keys are copied from the fields to the entity, with numbers converted
            ' by NTSCInt, before the folder is reloaded with them.
            oCleCmai.strTipoRk = cbTipork.SelectedValue
            oCleCmai.strSerie = edEm_serie.Text
            oCleCmai.lAnno = NTSCInt(edEm_anno.Text)
            oCleCmai.lNum = NTSCInt(edEm_numord.Text)
            oCleCmai.lVers = NTSCInt(edEm_vers.Text)
            oCleCmai.lRata = NTSCInt(edEm_numrata.Text)
            oCleCmai.lAtt = NTSCInt(edEm_codcrac.Text)
            oCleCmai.lChia = NTSCInt(edEm_codchia.Text)
            oCleCmai.lContr = NTSCInt(edEm_numcontr.Text)
            oCleCmai.lOppo = NTSCInt(edEm_codoppo.Text)
            oCleCmai.lCampagna = NTSCInt(edCampagna.Text)
            oCleCmai.lConto = NTSCInt(edConto.Text)

            If tvCartelle.SelectedNode Is Nothing Then Return

            ' bInCerca marks the reload as a filtered search; the remove handlers set it back to
            ' False.
            bInCerca = True
            tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub cmdRimuoviDoc_Click(sender As System.Object, e As System.EventArgs) Handles cmdRimuoviDoc.Click
        Try
            bInCerca = False

            cbTipork.SelectedValue = "-"
            edEm_anno.Text = "0"
            edEm_codchia.Text = "0"
            edEm_codcrac.Text = "0"
            edEm_codoppo.Text = "0"
            edEm_numcontr.Text = "0"
            edEm_numord.Text = "0"
            edEm_numrata.Text = "0"
            ' The series is reset to a single space, on screen and in the entity alike, while the
            ' numeric keys go back to 0 and the document type to "-".
            edEm_serie.Text = " "
            edEm_vers.Text = "0"
            oCleCmai.strTipoRk = ""
            oCleCmai.strSerie = " "
            oCleCmai.lAnno = 0
            oCleCmai.lNum = 0
            oCleCmai.lVers = 0
            oCleCmai.lRata = 0
            oCleCmai.lAtt = 0
            oCleCmai.lChia = 0
            oCleCmai.lContr = 0
            oCleCmai.lOppo = 0

            ' Whichever panel is visible, the selected folder is reloaded so that the cleared
            ' document filter takes effect.
            If Not pnFiltro.Visible Then
                If tvCartelle.SelectedNode Is Nothing Then Return

                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            Else
                If tvCartelle.SelectedNode Is Nothing Then Return
                tvCartelle_AfterSelect(Me, New System.Windows.Forms.TreeViewEventArgs(tvCartelle.SelectedNode))
            End If

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub NotifyIcon1_BalloonTipClosed(sender As Object, e As System.EventArgs) Handles NotifyIcon1.BalloonTipClosed
        Try
            ' The tray icon is hidden once the balloon closes, and it becomes visible again only
            ' at the next notification.
            NotifyIcon1.Visible = False
        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub cbTipoFiltro_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbTipoFiltro.SelectedValueChanged

        Dim strError As String
        Try
            ' Only the panel for the chosen filter kind stays visible. cmdApplica_Click reads the
            ' same four values to decide which filter to apply.
            Select Case cbTipoFiltro.SelectedValue
                Case "E-mail"
                    pnFiltroEmail.Visible = True
                    pnFiltroLead.Visible = False
                    pnFiltroConto.Visible = False
                    pnFiltroOperat.Visible = False
                Case "Lead"
                    pnFiltroLead.Visible = True
                    pnFiltroEmail.Visible = False
                    pnFiltroConto.Visible = False
                    pnFiltroOperat.Visible = False
                Case "Conto"
                    pnFiltroConto.Visible = True
                    pnFiltroLead.Visible = False
                    pnFiltroEmail.Visible = False
                    pnFiltroOperat.Visible = False
                Case "Operatore"
                    pnFiltroConto.Visible = False
                    pnFiltroLead.Visible = False
                    pnFiltroEmail.Visible = False
                    pnFiltroOperat.Visible = True
            End Select

        Catch ex As Exception
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub ckNoCartelle_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ckNoCartelle.CheckedChanged
        Try
            ' Hiding the folder tree also hides its splitter. The entity is told through
            ' bNoCartelle, the grid columns are set again, and the choice is mirrored on
            ' ckNoCartDoc.
            pnTreeview.Visible = Not ckNoCartelle.Checked
            slLeft.Visible = Not ckNoCartelle.Checked

            oCleCmai.bNoCartelle = ckNoCartelle.Checked

            VisualizzaColonne()

            ckNoCartDoc.Checked = ckNoCartelle.Checked

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


#End Region


    Public Overridable Sub cmdCerca_Click(sender As System.Object, e As System.EventArgs) Handles cmdCerca.Click

        Dim strFiltro As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A blank search clears the filters of both grids. Exit Try still runs Finally, so the
            ' cursor is restored.
            If edRicerca.Text.Trim = "" Then
                dcCmai.Filter = ""
                dcInvio.Filter = ""
                Exit Try
            End If

            ' RicercaVeloce builds the row filter in strFiltro from the text and the three
            ' checkboxes. The same filter is reused for the sent-mail grid by renaming the column
            ' prefixes, so that for example "em_x" becomes "emi_x" and "xx_x" becomes "xxi_x".
            oCleCmai.RicercaVeloce(edRicerca.Text, ckOggetto.Checked, ckMessaggio.Checked, ckNomeAllegato.Checked, strFiltro, bCmai)
            dcCmai.Filter = strFiltro
            dcInvio.Filter = strFiltro.Replace("em_", "emi_").Replace("xx_", "xxi_")

            ' Only the grid on display has its focused-row details refreshed and is checked for
            ' rows. A message is shown when the filter leaves it empty.
            If grInvio.Visible Then
                Call grvInvio_NTSFocusedRowChanged(grvInvio, Nothing)
                If grvInvio.RowCount = 0 Then oApp.MsgBoxInfo(oApp.Tr(Me, 129657320849661434, "Non sono stati trovati dati con queste caratteristiche"))

            Else
                Call grvCmai_NTSFocusedRowChanged(grvCmai, Nothing)

                If grvCmai.RowCount = 0 Then oApp.MsgBoxInfo(oApp.Tr(Me, 129657321265283774, "Non sono stati trovati dati con queste caratteristiche"))
            End If


        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Public Overridable Sub edRicerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles edRicerca.KeyDown
        Try
            ' Pressing Enter in the search box runs the same search as the button.
            If e.KeyCode = Keys.Enter Then
                cmdCerca_Click(Me, Nothing)
            End If

        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles cmdAnnulla.Click
        Try

            ' Both grid filters are cleared, and the details of the focused row in the visible
            ' grid are shown again.
            dcCmai.Filter = ""
            dcInvio.Filter = ""
            If grInvio.Visible Then
                Call grvInvio_NTSFocusedRowChanged(grvInvio, Nothing)
            Else
                Call grvCmai_NTSFocusedRowChanged(grvCmai, Nothing)
            End If


        Catch ex As Exception
            Dim strError As String
            strError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

End Class
