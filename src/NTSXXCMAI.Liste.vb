Imports SytaVan.CLN__STD
Imports DevExpress.XtraBars

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Names of the nodes from the top node down to nodo, joined by "\": own folders give
  ''' "operator\mailbox\folder\sub", shared folders "ownerMailbox\mailbox\folder". Names carry no
  ''' unread counter.
  ''' </summary>
  Public Overridable Function TrovaPercorsoCartella(ByVal nodo As TreeNode) As String
    Dim strPercorso As String = ""
    Try
      While Not nodo Is Nothing
        strPercorso = nodo.Name & IIf(strPercorso = "", "", "\" & strPercorso).ToString
        nodo = nodo.Parent
      End While
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
    Return strPercorso
  End Function

  ''' <summary>
  ''' Unread counters of the folder nodes from nodo down: Text = Name + " (k)" and bold while the
  ''' folder (mailbox and path as PercorsoNodo gives them) has k unread messages
  ''' in dt (em_mailserver, em_cartella, xx_dalegg). bCambiato becomes True when a node changes.
  ''' </summary>
  Public Overridable Sub AggiornaCartelle(ByVal nodo As TreeNode, ByRef bCambiato As Boolean, ByVal dt As DataTable)
    Try
      Dim strCasella As String = "", strCartella As String = ""
      If PercorsoNodo(nodo, strCasella, strCartella) Then
        Dim k As Integer = 0
        For Each dr As DataRow In dt.Rows
          If NTSCStr(dr("em_mailserver")) = strCasella AndAlso NTSCStr(dr("em_cartella")) = strCartella Then k = NTSCInt(dr("xx_dalegg"))
        Next
        Dim strTesto As String = nodo.Name & If(k > 0, " (" & k & ")", "")
        If nodo.Text <> strTesto OrElse (Not nodo.NodeFont Is Nothing AndAlso nodo.NodeFont.Bold) <> (k > 0) Then
          nodo.NodeFont = New Font(Me.Font, If(k > 0, FontStyle.Bold, FontStyle.Regular))
          nodo.Text = strTesto
          bCambiato = True
        End If
      End If
      For Each nodoFiglio As TreeNode In nodo.Nodes
        AggiornaCartelle(nodoFiglio, bCambiato, dt)
      Next
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ''' <summary>
  ''' Opens the focused message, marked read: drafts and outbox in the compose window, the others
  ''' in a window of their own with the viewer.
  ''' </summary>
  Public Overridable Sub Griglia_DoubleClick(ByVal grvGrid As NTSGridView, ByVal strPrefix As String)
    Try
      Dim dr As DataRow = grvGrid.NTSGetCurrentDataRow
      If dr Is Nothing Then Exit Sub
      SegnaLetta({dr}, strPrefix, "S")

      Dim strCartella As String = NTSCStr(dr("em" & strPrefix & "_cartella"))
      strCartella = strCartella.Substring(strCartella.LastIndexOf("\"c) + 1).ToLower
      If strCartella = "bozze" OrElse strCartella = "bozze business" OrElse strCartella = "posta in uscita" Then
        Dim cDataIns As New CLE__CLDP
        cDataIns.dPar1 = NTSCInt(dr("em" & strPrefix & "_id"))
        cDataIns.strPar2 = NTSCStr(dr("em" & strPrefix & "_mailserver"))
        cDataIns.strParam = "Modifica"
        oMenu.RunChild("SytaVan", "FRMEMWMAI", oApp.Tr(Me, 0, "Composizione e-mail"), NTSCStr(dr("codditt")), "", "BNEMWMAI", cDataIns, "", False, False)
      Else
        Dim frm As New FRM__CHIL
        frm.Init(oMenu, Nothing, NTSCStr(dr("codditt")))
        frm.Text = NTSCStr(dr("em" & strPrefix & "_oggetto"))
        frm.Size = New Size(800, 600)
        Dim ceVmai As New NTSXXVMAI
        ceVmai.Dock = DockStyle.Fill
        frm.Controls.Add(ceVmai)
        ceVmai.NTSSetParam(oMenu, oApp.Tr(Me, 0, "Visualizzazione e-mail"), "BNXXCMAI", New CLE__CLDP)
        ceVmai.SetXxcmai(oCleCmai)
        ceVmai.lIdEmail = NTSCInt(dr("em" & strPrefix & "_id"))
        ceVmai.strDitta = NTSCStr(dr("codditt"))
        frm.Show()
        ceVmai.Apri()
      End If
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  Private ptInizioTrascina As Point ' pointer position before the left button went down

  ''' <summary>
  ''' Left button held beyond the drag size: drags the ticked messages, else the focused one, as a
  ''' DataRow() (effect Move); strMailDragDrop holds the name of their table while the drag lasts.
  ''' </summary>
  Public Overridable Sub Griglia_MouseMove(ByVal grvGrid As NTSGridView, ByVal dt As DataTable, ByVal strPrefix As String, ByVal e As System.Windows.Forms.MouseEventArgs)
    Try
      If e.Button <> MouseButtons.Left OrElse dt Is Nothing Then
        ptInizioTrascina = e.Location
        Exit Sub
      End If
      Dim sz As Size = SystemInformation.DragSize
      If New Rectangle(ptInizioTrascina.X - sz.Width \ 2, ptInizioTrascina.Y - sz.Height \ 2, sz.Width, sz.Height).Contains(e.Location) Then Exit Sub

      Dim arRighe() As DataRow = dt.Select("xx" & strPrefix & "_sel = 'S'")
      If arRighe.Length = 0 AndAlso Not grvGrid.NTSGetCurrentDataRow Is Nothing Then arRighe = {grvGrid.NTSGetCurrentDataRow}
      If arRighe.Length = 0 Then Exit Sub
      strMailDragDrop = dt.TableName
      grvGrid.GridControl.DoDragDrop(arRighe, DragDropEffects.Move)
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    Finally
      If e.Button = MouseButtons.Left Then strMailDragDrop = ""
    End Try
  End Sub

  ' The ticked rows the list shows, else its focused row.
  Private Function RigheScelte(ByVal grvGrid As NTSGridView, ByVal strPrefix As String) As DataRow()
    Dim arRighe As New List(Of DataRow)
    For i As Integer = 0 To grvGrid.RowCount - 1
      If NTSCStr(grvGrid.GetDataRow(i)("xx" & strPrefix & "_sel")) = "S" Then arRighe.Add(grvGrid.GetDataRow(i))
    Next
    If arRighe.Count = 0 AndAlso Not grvGrid.NTSGetCurrentDataRow Is Nothing Then arRighe.Add(grvGrid.NTSGetCurrentDataRow)
    Return arRighe.ToArray
  End Function

  ' Sets the read flag ("S"/"N") of the rows, then the unread counters of the tree.
  Private Sub SegnaLetta(ByVal arRighe() As DataRow, ByVal strPrefix As String, ByVal strLetta As String)
    For Each dr As DataRow In arRighe
      If NTSCStr(dr("em" & strPrefix & "_letta")) <> strLetta AndAlso oCleCmai.AggiornaLetta(NTSCStr(dr("codditt")), NTSCInt(dr("em" & strPrefix & "_id")), strLetta) Then
        dr("em" & strPrefix & "_letta") = strLetta
      End If
    Next
    dsCmai.AcceptChanges()
    Dim bCambiato As Boolean = False
    oCleCmai.ContaTutteEmailDaLeggere(dttCount)
    For Each nodo As TreeNode In tvCartelle.Nodes
      AggiornaCartelle(nodo, bCambiato, dttCount)
    Next
    If strPrefix = "" Then grCmai.Refresh() Else grInvio.Refresh()
  End Sub

  ' From the reply and forward items (the sender) only the focused mail, the one answered, is marked.
  Public Overridable Sub tlbLetta_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbLetta.ItemClick
    Try
      Dim grvGrid As NTSGridView = If(bCmai, grvCmai, grvInvio)
      Dim strPrefix As String = If(bCmai, "", "i")
      SegnaLetta(If(sender Is tlbLetta, RigheScelte(grvGrid, strPrefix), {grvGrid.NTSGetCurrentDataRow}), strPrefix, "S")
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ' "Segna da leggere", "Segna come da leggere": back to unread; the preview's timer is stopped so
  ' that leaving the row does not mark it read again.
  Public Overridable Sub tlbNoLetta_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbNoLetta.ItemClick, tlbComeDaLeggere.ItemClick
    Try
      tmLetta.Stop()
      bLetta = False
      If bCmai Then SegnaLetta(RigheScelte(grvCmai, ""), "", "N") Else SegnaLetta(RigheScelte(grvInvio, "i"), "i", "N")
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  ' "Anteprima e-mail": shows or hides the preview pane, and remembers it.
  Public Overridable Sub tlbEmail_CheckedChanged(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbEmail.CheckedChanged
    Try
      pnEmail.Visible = tlbEmail.Checked
      ceXxvmai.Visible = tlbEmail.Checked
      slMiddle.Visible = tlbEmail.Checked
      oMenu.SaveSettingBus("BSXXCMAI", "RECENT", ".", "MostraEmail", If(tlbEmail.Checked, "-1", "0"), " ", "NS.", "NS.", "...")
      If tlbEmail.Checked Then
        ceXxvmai.lIdEmail = 0
        If bCmai Then Griglia_NTSFocusedRowChanged(grvCmai, "") Else Griglia_NTSFocusedRowChanged(grvInvio, "i")
      End If
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

  Public Overridable Sub tlbApri_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbApri.ItemClick
    If bCmai Then Griglia_DoubleClick(grvCmai, "") Else Griglia_DoubleClick(grvInvio, "i")
  End Sub

  Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbGuida.ItemClick
    ' Help is raised by simulating the F1 key.
    SendKeys.Send("{F1}")
  End Sub

  Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles tlbEsci.ItemClick
    Try
      oParent.Close()
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
