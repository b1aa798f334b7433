Imports SytaVan.CLN__STD

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  ''' <summary>
  ''' Adds under nodo the folders of level lLivello (ed_liv1..ed_liv3 of EMAILDIR) of the mailbox
  ''' of the nearest "Ditta" node, whose upper levels are strLiv1/strLiv2, then their subfolders.
  ''' Name and Text are the level name, Tag the level ("1".."3"), the image follows the folder type.
  ''' </summary>
  Public Overridable Function CompletaCartelleProprie(ByVal lLivello As Integer, ByVal nodo As TreeNode, ByVal dt As DataTable, _
                                                      ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String, ByVal strLiv4 As String) As Boolean
    Try
      Dim nodoDitta As TreeNode = nodo
      While NTSCStr(nodoDitta.Tag) <> "Ditta"
        nodoDitta = nodoDitta.Parent
      End While

      For Each dr As DataRow In dt.Rows
        If NTSCStr(dr("ed_mailserver")) <> nodoDitta.Name Then Continue For
        If lLivello > 1 AndAlso NTSCStr(dr("ed_liv1")) <> strLiv1 Then Continue For
        If lLivello > 2 AndAlso NTSCStr(dr("ed_liv2")) <> strLiv2 Then Continue For

        Dim strNome As String = NTSCStr(dr("ed_liv" & lLivello))
        If strNome = "" OrElse nodo.Nodes.ContainsKey(strNome) Then Continue For

        Dim nodoCartella As New TreeNode
        nodoCartella.Name = strNome
        nodoCartella.Text = strNome
        nodoCartella.Tag = CStr(lLivello)
        nodoCartella.ImageKey = TipoCartella(strNome)
        nodoCartella.SelectedImageKey = nodoCartella.ImageKey
        nodo.Nodes.Add(nodoCartella)

        If lLivello < 3 Then
          If lLivello = 1 Then
            If Not CompletaCartelleProprie(2, nodoCartella, dt, strNome, "", "", strLiv4) Then Return False
          Else
            If Not CompletaCartelleProprie(3, nodoCartella, dt, strLiv1, strNome, "", strLiv4) Then Return False
          End If
        End If
      Next

      Return True
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Under each "Email" node named in arEmail (the owner's mailbox) adds one "Ditta" node per
  ''' mailbox/company of the shared folders of EMAILDAC, then the shared folders by level. A
  ''' folder node's Tag is its path in the owner's mailbox ("a\b"); read-only grants get "REA".
  ''' </summary>
  Public Overridable Function CompletaCartelleAltri(ByVal dt As DataTable, ByVal arEmail As ArrayList) As Boolean
    Try
      For Each oEmail As Object In arEmail
        Dim nodoEmail As TreeNode = tvCartelle.Nodes(NTSCStr(oEmail))
        If nodoEmail Is Nothing Then Continue For

        For Each dr As DataRow In dt.Rows
          If NTSCStr(dr("eda_mailserver")) <> nodoEmail.Name Then Continue For

          Dim strMailserver As String = NTSCStr(dr("ed_mailserver"))
          Dim nodoDitta As TreeNode = nodoEmail.Nodes(strMailserver)
          If nodoDitta Is Nothing Then
            nodoDitta = New TreeNode
            nodoDitta.Name = strMailserver
            nodoDitta.Text = strMailserver
            If NTSCStr(dr("codditt")) <> "" Then nodoDitta.Text &= " - " & NTSCStr(dr("codditt"))
            nodoDitta.Tag = "Ditta"
            nodoDitta.ImageKey = "AZI"
            nodoDitta.SelectedImageKey = "AZI"
            nodoEmail.Nodes.Add(nodoDitta)
          End If

          ' The levels of the row; the missing upper folders become plain containers.
          Dim nodoPadre As TreeNode = nodoDitta
          Dim strPercorso As String = ""
          Dim nUltimo As Integer = 0
          For l As Integer = 1 To 3
            If NTSCStr(dr("ed_liv" & l)) <> "" Then nUltimo = l
          Next
          For l As Integer = 1 To nUltimo
            Dim strNome As String = NTSCStr(dr("ed_liv" & l))
            strPercorso &= IIf(strPercorso = "", "", "\").ToString & strNome
            Dim nodoCartella As TreeNode = nodoPadre.Nodes(strNome)
            If nodoCartella Is Nothing Then
              nodoCartella = New TreeNode
              nodoCartella.Name = strNome
              nodoCartella.Text = strNome
              nodoCartella.Tag = strPercorso
              nodoCartella.ImageKey = "REA"
              nodoPadre.Nodes.Add(nodoCartella)
            End If
            If l = nUltimo Then
              nodoCartella.ImageKey = IIf(NTSCStr(dr("eda_readonly")) = "S", "REA", TipoCartella(strNome)).ToString
            End If
            nodoCartella.SelectedImageKey = nodoCartella.ImageKey
            nodoPadre = nodoCartella
          Next
        Next
      Next

      Return True
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Image key of a folder from its name: inbox INC, sent OUT, outbox PRE, drafts BOZ, trash TRA,
  ''' any other BOX.
  ''' </summary>
  Public Overridable Function TipoCartella(ByVal strNome As String) As String
    Select Case strNome.Trim.ToLower
      Case "posta in arrivo", "inbox" : Return "INC"
      Case "posta inviata", "sent", "send" : Return "OUT"
      Case "posta in uscita" : Return "PRE"
      Case "bozze", "bozze business" : Return "BOZ"
      Case "cestino", "trash", "posta eliminata" : Return "TRA"
      Case Else : Return "BOX"
    End Select
  End Function

  ''' <summary>
  ''' Attached to tvCartelle.MouseDown: the right button selects the node under the pointer and
  ''' opens the folder menu with the items that apply to it.
  ''' </summary>
  Public Overridable Sub Cartella_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Try
      If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

      Dim nodo As TreeNode = tvCartelle.GetNodeAt(e.X, e.Y)
      If nodo Is Nothing Then Exit Sub
      If Not tvCartelle.SelectedNode Is nodo Then tvCartelle.SelectedNode = nodo

      Dim strTag As String = NTSCStr(nodo.Tag)
      Dim bStruttura As Boolean = (strTag = "Operat" OrElse strTag = "Email" OrElse strTag = "Ditta")
      Dim bPropria As Boolean = (strTag = "1" OrElse strTag = "2" OrElse strTag = "3")
      Dim bSolaLettura As Boolean = (nodo.ImageKey = "REA")
      Dim bDittaPropria As Boolean = (strTag = "Ditta" AndAlso NTSCStr(nodo.Parent.Tag) = "Operat")

      ' The mailbox of an own folder: the nearest "Ditta" node under the operator.
      Dim nodoDitta As TreeNode = nodo
      While Not nodoDitta Is Nothing AndAlso NTSCStr(nodoDitta.Tag) <> "Ditta"
        nodoDitta = nodoDitta.Parent
      End While
      Dim bImap As Boolean = False
      If (bPropria OrElse bDittaPropria) AndAlso Not nodoDitta Is Nothing Then
        Dim strDitta As String = ""
        Dim iPos As Integer = nodoDitta.Text.IndexOf(" - ")
        If iPos > -1 Then strDitta = nodoDitta.Text.Substring(iPos + 3)
        bImap = oCleCmai.CheckAccountImap(strDitta, nodoDitta.Name)
      End If

      tlbSvuotaCestino.Visible = (nodo.ImageKey = "TRA")
      tlbNewDir.Visible = Not bSolaLettura AndAlso (bDittaPropria OrElse Not bStruttura)
      tlbRinominaCart.Visible = Not bSolaLettura AndAlso Not bStruttura
      tlbMovDir.Visible = Not bSolaLettura AndAlso Not bStruttura
      tlbDelDir.Visible = Not bSolaLettura AndAlso Not bStruttura
      tlbCondividi.Visible = bPropria
      tlbEliminaCondivisione.Visible = bPropria
      tlbSincImap.Visible = bImap

      ' No menu when no item applies (e.g. read-only folders, the operator node).
      If tlbSvuotaCestino.Visible OrElse tlbNewDir.Visible OrElse tlbRinominaCart.Visible OrElse tlbCondividi.Visible OrElse bImap Then
        NTSShowContextMenuCartella()
      End If
    Catch ex As Exception
      Dim strErr As String = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
