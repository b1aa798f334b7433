Imports SytaVan.CLN__STD
Imports System.IO
Imports System.Text
Partial Public Class NTSXXCMAI
    Inherits SytaVan.NTSUserControl

#Region " Variabili di classe "

#End Region

#Region " Metodi "

    ''' <summary>
    ''' Fills three combo boxes. The filter-type combo gets a fixed list, the lead and account
    ''' combos get the companies that CercaDitte finds for the logged-in user, and the document-type
    ''' combo gets codes that depend on the current company's module flags. Returns False when
    ''' CercaDitte fails. After an exception it reports through GestError and ends without a Return,
    ''' so the function yields False.
    ''' </summary>
    Public Overridable Function CaricaCombo() As Boolean
        Try
            Dim dVal As New DataTable
            Dim dLead As New DataTable
            Dim dTipork As New DataTable

            ' cod and val hold the same text, so the selected value equals the label shown.
            dVal.Columns.Add("cod", GetType(String))
            dVal.Columns.Add("val", GetType(String))

            dVal.Rows.Add(New Object() {"E-mail", "E-mail"})
            dVal.Rows.Add(New Object() {"Lead", "Lead"})
            dVal.Rows.Add(New Object() {"Conto", "Conto"})
            dVal.Rows.Add(New Object() {"Operatore", "Operatore"})

            dVal.AcceptChanges()

            cbTipoFiltro.DataSource = dVal
            cbTipoFiltro.ValueMember = "cod"
            cbTipoFiltro.DisplayMember = "val"

            'Carico i lead
            If Not oCleCmai.CercaDitte(oApp.User.Nome, dLead) Then
                Return False
            Else
                ' The conto combo is bound to a Copy of the table, not the same instance. Two
                ' controls bound to one DataTable share a currency manager, so selecting a row in
                ' one would move the other.
                cbFiltroLead.DataSource = dLead
                cbFiltroLead.ValueMember = "codditt"
                cbFiltroLead.DisplayMember = "codditt"

                cbFiltroConto.DataSource = dLead.Copy
                cbFiltroConto.ValueMember = "codditt"
                cbFiltroConto.DisplayMember = "codditt"
            End If

            ' Columns are created as val then cod, so every Rows.Add below passes the label first
            ' and the code second.
            dTipork.Columns.Add("val")
            dTipork.Columns.Add("cod")

            ' This row is added in every case, even when no module flag below is set.
            dTipork.Rows.Add("-- Non assegnato --", "-")

            ' The integer result of And is nonzero only when bit 32 is set, and VB then treats it
            ' as True. Rows whose code is "" are section headings among the real codes.
            If oMenu.ModuliSupDittaDitt(oParent.DittaCorrente) And 32 Then
                dTipork.Rows.Add("-- Documenti --", "")
                dTipork.Rows.Add("Fatture Imm. emesse", "A")
                dTipork.Rows.Add("D.D.T. emessi", "B")
                dTipork.Rows.Add("Corrispettivi emessi", "C")
                dTipork.Rows.Add("Fatture Diff. emesse", "D")
                dTipork.Rows.Add("Note di Addebito emesse", "E")
                dTipork.Rows.Add("Ric.Fiscale Emessa", "F")
                dTipork.Rows.Add("Riemissione Ric.Fiscali", "I")
                dTipork.Rows.Add("Note Accr. ricevute", "J")
                dTipork.Rows.Add("Fatture Diff. ricevute", "K")
                dTipork.Rows.Add("Fatture Imm. ricevute", "L")
                dTipork.Rows.Add("D.D.T. ricevuti", "M")
                dTipork.Rows.Add("Note Accr. emesse", "N")
                dTipork.Rows.Add("Fatt.Ric.Fisc.Differita", "P")
                dTipork.Rows.Add("Fatt.Ric.Fisc. Emessa", "S")
                dTipork.Rows.Add("Carico da produz.", "T")
                dTipork.Rows.Add("Scarico a produz.", "U")
                dTipork.Rows.Add("Bolle di mov. interna", "Z")
                dTipork.Rows.Add("-- Ordini --", "")
                dTipork.Rows.Add("Impegno di commessa", "#")
                dTipork.Rows.Add("Ord.for.aperto", "$")
                dTipork.Rows.Add("Ordine di produzione", "H")
                dTipork.Rows.Add("Ordine fornitore", "O")
                dTipork.Rows.Add("Preventivo", "Q")
                dTipork.Rows.Add("Impegno cliente", "R")
                dTipork.Rows.Add("Imp.cli.aperto", "V")
                dTipork.Rows.Add("Impegno Trasferimento", "X")
                dTipork.Rows.Add("Impegno di produzione", "Y")
                dTipork.Rows.Add("-- Altro --", "")
                dTipork.Rows.Add("Scadenza", "@")
            End If

            ' Tests the same bit, but in the extended module flags.
            If oMenu.ModuliExtDittaDitt(oParent.DittaCorrente) And 32 Then
                dTipork.Rows.Add("Offerta", "!")
                dTipork.Rows.Add("Attività", "^")
                dTipork.Rows.Add("Opportunità", "'")
                dTipork.Rows.Add("Campagna", "=")
            End If

            ' The CS entries need both the extended bit 32 and bAbilitaCs. CBool turns the masked
            ' integer into a Boolean before the logical And.
            If CBool(oMenu.ModuliExtDittaDitt(oParent.DittaCorrente) And 32) And bAbilitaCs Then
                dTipork.Rows.Add("Contratti (CS)", "§")
                dTipork.Rows.Add("Chiamate (CS)", "*")
            End If

            cbTipork.DataSource = dTipork
            cbTipork.ValueMember = "cod"
            cbTipork.DisplayMember = "val"

            Return True
        Catch ex As Exception
            Dim strMsgError As String

            strMsgError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Overload for the current company: passes an empty strDitta to the two-argument
    ''' CaricaCartelle and returns its result.
    ''' </summary>
    Public Overridable Function CaricaCartelle(ByVal strInd As String) As Boolean
        Try
            Return CaricaCartelle("", strInd)
        Catch ex As Exception
            Dim strMsgError As String

            strMsgError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the folder tree only when the folder data has changed. It loads the folders into a
    ''' DataSet, hashes the DataSet's XML, and returns True at once if the hash matches the last
    ''' built tree. Otherwise it puts the operator node at the root, with one "Ditta" child per
    ''' distinct own mail server. It then adds a top-level "Email" node per distinct server of other
    ''' operators' shared folders, fills both with CompletaCartelleProprie and
    ''' CompletaCartelleAltri, and selects the inbox.
    ''' </summary>
    Public Overridable Function CaricaCartelle(ByVal strDitta As String, ByVal strInd As String) As Boolean
        Try
            Dim dsTable As DataSet = New DataSet
            Dim drEmai() As DataRow
            Dim dTable As DataTable = New DataTable
            Dim arListaEmailAltriOper As New ArrayList

            Dim nodeRoot As New TreeNode
            Dim i As Integer = 0
            Dim strDittOrig As String = ""
            Dim strbTable As StringBuilder
            Dim strMD5 As String

            ' The folder records are regenerated only when the server is not IMAP.
            ' CercaIndirizzoDaOperat supplies strDittOrig, which GeneraCartelle then needs.
            If Not oCleCmai.IsMailServerImap(strDitta, strInd, New DataTable) Then
                If Not oCleCmai.CercaIndirizzoDaOperat(strDitta, strInd, strDittOrig) Then
                    Return False
                End If
                If Not oCleCmai.GeneraCartelle(strDitta, strDittOrig) Then
                    Return False
                End If
            End If

            If Not oCleCmai.CaricaCartelle(strDitta, strInd, dsTable) Then
                Return False
            End If

            strbTable = New StringBuilder
            ' The schema is written too, so a change in columns changes the hash as well as a
            ' change in values.
            dsTable.WriteXml(New StringWriter(strbTable), XmlWriteMode.WriteSchema)

            strMD5 = CalcolaMD5(strbTable.ToString)

            ' strMD5Cartelle keeps the hash of the last built tree. When it matches, the existing
            ' nodes and the current selection stay untouched. Every failure path below resets it
            ' to "" so that the next call rebuilds.
            If strMD5 = strMD5Cartelle Then
                Return True
            Else
                strMD5Cartelle = strMD5
            End If

            ' The stored hash of the read mail is dropped whenever the tree is rebuilt.
            strMD5EmailLette = ""

            ' Every exit after this point, including the failure returns and the outer Catch,
            ' calls ResumeLayout to match this call.
            tvCartelle.SuspendLayout()
            tvCartelle.Nodes.Clear()

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'aggiungo gli elementi nei rispettivi nodi dell'albero
            '
            'inserisco il nodo radice
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            nodeRoot.Name = strOperat
            ' Name is strOperat so that the later lookups tvCartelle.Nodes(strOperat) find this
            ' root by key.
            nodeRoot.Text = strOperat
            nodeRoot.Tag = "Operat"
            nodeRoot.ImageKey = "OPE"
            nodeRoot.SelectedImageKey = "OPE"
            tvCartelle.Nodes.Add(nodeRoot)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'inserisco i nodi principali
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If dsTable.Tables("EMAILDIR").Rows.Count > 0 Then

                With dsTable.Tables("EMAILDIR")

                    Dim nodeDitta As New TreeNode
                    nodeDitta.Text = NTSCStr(.Rows(0)("ed_mailserver"))

                    'Se il codice della ditta non è nullo lo metto nella label
                    If NTSCStr(.Rows(0)("codditt")) <> "" Then nodeDitta.Text &= " - " & NTSCStr(.Rows(0)("codditt"))

                    ' Name is the bare server while Text may carry " - codditt". Key lookups
                    ' therefore work on the server alone.
                    nodeDitta.Name = NTSCStr(.Rows(0)("ed_mailserver"))
                    nodeDitta.Tag = "Ditta"
                    nodeDitta.ImageKey = "AZI"
                    nodeDitta.SelectedImageKey = "AZI"
                    tvCartelle.Nodes(strOperat).Nodes.Add(nodeDitta)

                    ' drEmai takes the rows of every other server. Each loop pass creates a node
                    ' for one server and keeps the rest. With rows A,A,B,C,B: the first node is A,
                    ' the loop adds B (leaving C), then C (leaving none) and stops. Nodes follow
                    ' the order of first appearance.
                    drEmai = .Select("ed_mailserver <> " & CStrSQL(.Rows(0)("ed_mailserver")))

                    ' arListaEmail is not cleared here, so servers from earlier loads stay in it.
                    ' Contains keeps each server in the list once.
                    If Not arListaEmail.Contains(NTSCStr(.Rows(0)("ed_mailserver"))) Then
                        arListaEmail.Add(NTSCStr(.Rows(0)("ed_mailserver")))
                    End If
                End With


                While drEmai.Length <> 0

                    ' ImportRow copies only the values of the columns declared here into the new
                    ' table.
                    dTable = New DataTable
                    dTable.Columns.Add("codditt")
                    dTable.Columns.Add("ed_mailserver")
                    dTable.Columns.Add("ed_cartella")
                    dTable.Columns.Add("ed_liv1")
                    dTable.Columns.Add("ed_liv2")
                    dTable.Columns.Add("ed_liv3")

                    For i = 0 To drEmai.Length - 1
                        dTable.ImportRow(drEmai(i))
                    Next

                    Dim nodeDitta As New TreeNode
                    nodeDitta.Text = NTSCStr(dTable.Rows(0)("ed_mailserver"))

                    'Se il codice della ditta non è nullo lo metto nella label
                    If NTSCStr(dTable.Rows(0)("codditt")) <> "" Then nodeDitta.Text &= " - " & NTSCStr(dTable.Rows(0)("codditt"))

                    nodeDitta.Name = NTSCStr(dTable.Rows(0)("ed_mailserver"))
                    nodeDitta.Tag = "Ditta"
                    nodeDitta.ImageKey = "AZI"
                    nodeDitta.SelectedImageKey = "AZI"
                    tvCartelle.Nodes(strOperat).Nodes.Add(nodeDitta)

                    drEmai = dTable.Select("ed_mailserver <> " & CStrSQL(dTable.Rows(0)("ed_mailserver")))

                    If Not arListaEmail.Contains(NTSCStr(dTable.Rows(0)("ed_mailserver"))) Then
                        arListaEmail.Add(NTSCStr(dTable.Rows(0)("ed_mailserver")))
                    End If
                End While

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'completo le cartelle dell'utente
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                'completo le cartelle dell'utente per la ditta corrente
                For i = 0 To tvCartelle.Nodes(strOperat).Nodes.Count - 1
                    ' Each mailbox node is completed from level 1 with empty parent folder names.
                    ' A failure aborts the whole build and returns False.
                    If Not CompletaCartelleProprie(1, tvCartelle.Nodes(strOperat).Nodes(i), dsTable.Tables("EMAILDIR"), "", "", "", "") Then
                        strMD5Cartelle = ""
                        tvCartelle.ResumeLayout()
                        Return False
                    End If
                Next

                'COMPLETO LE CARTELLE DI TUTTI GLI ALTRI
                If dsTable.Tables("EMAILDAC").Rows.Count <> 0 Then
                    ' Shared folders of other operators get top-level "Email" nodes next to the
                    ' operator root, not under it.
                    With dsTable.Tables("EMAILDAC")
                        Dim nodeEmail As New TreeNode
                        nodeEmail.Name = NTSCStr(.Rows(0)("eda_mailserver"))
                        nodeEmail.Text = NTSCStr(.Rows(0)("eda_mailserver"))
                        nodeEmail.Tag = "Email"
                        nodeEmail.ImageKey = "EMA"
                        nodeEmail.SelectedImageKey = "EMA"
                        tvCartelle.Nodes.Add(nodeEmail)

                        drEmai = .Select("eda_mailserver <> " & CStrSQL(.Rows(0)("eda_mailserver")))
                        ' This list is local to the call, and each server name enters it once
                        ' because the Select drops that server's rows.
                        arListaEmailAltriOper.Add(.Rows(0)("eda_mailserver"))
                    End With

                    While drEmai.Length <> 0

                        dTable = New DataTable
                        dTable.Columns.Add("codditt")
                        dTable.Columns.Add("eda_mailserver")
                        dTable.Columns.Add("eda_cartella")
                        dTable.Columns.Add("eda_operat")
                        dTable.Columns.Add("eda_readonly")
                        dTable.Columns.Add("ed_liv1")
                        dTable.Columns.Add("ed_liv2")
                        dTable.Columns.Add("ed_liv3")
                        ' This table also carries the ed_ columns, so rows imported from EMAILDAC
                        ' keep those values.
                        dTable.Columns.Add("ed_mailserver")

                        For i = 0 To drEmai.Length - 1
                            dTable.ImportRow(drEmai(i))
                        Next

                        Dim nodeEmail As New TreeNode
                        nodeEmail.Name = NTSCStr(dTable.Rows(0)("eda_mailserver"))
                        nodeEmail.Text = NTSCStr(dTable.Rows(0)("eda_mailserver"))
                        nodeEmail.Tag = "Email"
                        nodeEmail.ImageKey = "EMA"
                        nodeEmail.SelectedImageKey = "EMA"
                        tvCartelle.Nodes.Add(nodeEmail)

                        drEmai = dTable.Select("eda_mailserver <> " & CStrSQL(dTable.Rows(0)("eda_mailserver")))

                        arListaEmailAltriOper.Add(dTable.Rows(0)("eda_mailserver"))
                    End While

                    ' CompletaCartelleAltri gets every EMAILDAC row plus the server names in node
                    ' order.
                    If Not CompletaCartelleAltri(dsTable.Tables("EMAILDAC"), arListaEmailAltriOper) Then
                        strMD5Cartelle = ""
                        tvCartelle.ResumeLayout()
                        Return False
                    End If
                End If
            End If

            ' When EMAILDIR had no rows, Nodes(0).Nodes(0) throws. The empty Catch skips the
            ' selection, and the method still returns True.
            Try
                tvCartelle.Nodes(0).Expand()
                tvCartelle.Nodes(0).Nodes(0).Expand()
                ' Selection order is the strPostaInArrivo folder, then "INBOX", then the first
                ' mailbox node itself. Find with False searches direct children only, by Name.
                If tvCartelle.Nodes(0).Nodes(0).Nodes.Find(strPostaInArrivo, False).Length <> 0 Then
                    tvCartelle.SelectedNode = tvCartelle.Nodes(0).Nodes(0).Nodes(strPostaInArrivo)
                ElseIf tvCartelle.Nodes(0).Nodes(0).Nodes.Find("INBOX", False).Length <> 0 Then
                    tvCartelle.SelectedNode = tvCartelle.Nodes(0).Nodes(0).Nodes("INBOX")
                Else
                    tvCartelle.SelectedNode = tvCartelle.Nodes(0).Nodes(0)
                End If
            Catch ex As Exception
            End Try
            tvCartelle.ResumeLayout()

            Return True

        Catch ex As Exception
            Dim strMsgError As String

            ' Clearing the hash makes the next call rebuild the tree instead of trusting a
            ' half-built one.
            strMD5Cartelle = ""
            tvCartelle.ResumeLayout()
            strMsgError = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

#End Region

End Class
