Imports SytaVan.CLN__STD
Imports DevExpress.XtraGrid
Imports SytaVan.CLDBTABELLE
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Public Class NTSXXCMAI
  Inherits NTSUserControl

  Public Overridable Sub NTSSetParam(ByRef Menu As CLE__MENU, ByVal NomeCampo As String, ByVal ChildChiamante As String, ByRef Param As CLE__CLDP)
    Try
      oMenu = Menu
      oApp = oMenu.oApp
      strNomeCampo = NomeCampo

      oParent = CType(Me.FindForm, FRM__CHIL)

      Dim Errore As String = ""
      Dim Obj As Object = Nothing

      ' The entity is loaded by name at run time. If that fails, an error is shown and setup
      ' stops, so the control has no oCleCmai.
      If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNXXCMAI", "BEXXCMAI", Obj, Errore, False, "", "") Then
        oApp.MsgBoxErr(oApp.Tr(Me, 128271029889882656, "ERRORE in fase di creazione Entity:" + vbCrLf + Errore))
        Exit Sub
      End If

      oCleCmai = CType(Obj, CLEXXCMAI)
      oParent.bRemoting = Menu.Remoting("BNXXCMAI", oParent.strRemoteServer, oParent.strRemotePort)
      AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
      ' If Init fails, setup stops here without any message of its own.
      If Not oCleCmai.Init(oApp, oParent.NTSScript, oMenu.oCleComm, "Visualizzazione e-mail", oParent.bRemoting, oParent.strRemoteServer, oParent.strRemotePort) Then
        Exit Sub
      End If

      oCallParams = Param
      ' Without call parameters, tlbEsci keeps its designer visibility.
      If Not oCallParams Is Nothing Then
        tlbEsci.Visible = oCallParams.bPar1
      End If

      pnCmai.Dock = DockStyle.Fill
      pnPlan.Dock = DockStyle.Fill

      VisualizzaColonne()

      strOperat = oApp.User.Nome

      InitControls()
      CaricaCombo()

      strPostaInviata = oApp.Tr(Me, 128974951032259394, "Posta inviata")
      strPostaInArrivo = oApp.Tr(Me, 128974951862569721, "Posta in arrivo")
      strPostaInUscita = oApp.Tr(Me, 128974951873821809, "Posta in uscita")
      strBozze = oApp.Tr(Me, 128974951881010643, "Bozze")
      strCestino = oApp.Tr(Me, 128974951888043198, "Cestino")

      ' Any missing image file stops the rest of this block, and the error is swallowed. The tree
      ' then shows with no icons instead of failing the view.
      Try
        ImageList1.Images.Add("EMA", Image.FromFile(oApp.ChildImageDir + "\email.gif"))
        ImageList1.Images.Add("AZI", Image.FromFile(oApp.ChildImageDir + "\azienda.gif"))
        ImageList1.Images.Add("OPE", Image.FromFile(oApp.ChildImageDir + "\operat.gif"))
        ImageList1.Images.Add("BOX", Image.FromFile(oApp.ChildImageDir + "\box.gif"))
        ImageList1.Images.Add("INC", Image.FromFile(oApp.ChildImageDir + "\incbox.gif"))
        ImageList1.Images.Add("OUT", Image.FromFile(oApp.ChildImageDir + "\outbox.gif"))
        ImageList1.Images.Add("REA", Image.FromFile(oApp.ChildImageDir + "\readbox.gif"))
        ImageList1.Images.Add("TRA", Image.FromFile(oApp.ChildImageDir + "\trashBox.gif"))
        ImageList1.Images.Add("PRE", Image.FromFile(oApp.ChildImageDir + "\preoutbox.gif"))
        ImageList1.Images.Add("BOZ", Image.FromFile(oApp.ChildImageDir + "\tempbox.gif"))
        ImageList1.ImageSize = New Size(20, 17)

        tvCartelle.ImageList = ImageList1

        tvCartelle.ImageIndex = 0
        tvCartelle.SelectedImageIndex = 1

        ' ImageKey and ImageIndex exclude each other in a TreeView, so these keys replace the
        ' indexes set just above.
        tvCartelle.SelectedImageKey = "OPE"
        tvCartelle.ImageKey = "OPE"
      Catch ex As Exception

      End Try

      Dim pos As Integer

      oCleCmai.strAllegatiDir = oMenu.GetSettingBus("OPZIONI", ".", ".", "AllegatiDir", "", ".", "")
      ' With no configured folder, attachments go next to the report folder. For example, RptDir
      ' "C:\App\Rpt" gives "C:\App\asc".
      If oCleCmai.strAllegatiDir = "" Then
        pos = oApp.RptDir.LastIndexOfAny("\/".ToCharArray)
        If pos <> -1 Then
          oCleCmai.strAllegatiDir = oApp.RptDir.Substring(0, pos) + "\asc"
        Else
          ' RptDir has no path separator, so no folder can be derived. The whole view is hidden.
          oApp.MsgBoxErr(oApp.Tr(Me, 129055396272379901, "Errore durante la ricerca della cartella degli allegati"))
          pnTutto.Visible = False
          Exit Sub
        End If
      End If

      ' The account setup is opened once and the check is repeated. Only a second failure hides
      ' the view and leaves bCmaiAvviato False.
      If Not oCleCmai.ControllaConfigurazione(oParent.DittaCorrente, strOperat) Then
        Dim Param1 As New CLE__CLDP
        Param1.strPar1 = oApp.User.Nome
        oMenu.RunChild("SytaVan", "FRMEMCSER", "", oParent.DittaCorrente, "", "BNEMCSER", Param1, "", True, True)
        If Not oCleCmai.ControllaConfigurazione(oParent.DittaCorrente, strOperat) Then
          oApp.MsgBoxErr(oApp.Tr(Me, 128970689583281250, "Account di posta non configurato. Impossibile usare le funzionalità e-mail"))
          pnTutto.Visible = False
          bCmaiAvviato = False
          Exit Sub
        End If
      End If

      ' bCmaiAvviato becomes True only after the configuration check passes.
      bCmaiAvviato = True

      ' Only the value "0" disables shared subfolders. Any other value enables them.
      oCleCmai.bCondividiSottocartelle = (oMenu.GetSettingBus("BSXXCMAI", "OPZIONI", ".", "CondividiSottocartelle", "0", " ", "0") <> "0")

      Dim strDefaultAnteprimaLetta As String
      ' A single space means the user has no setting of their own. The general option is used
      ' instead, whose default "-1" converts to True.
      strDefaultAnteprimaLetta = oMenu.GetSettingBus("BSXXCMAI", "OPZIONIUT", ".", "DefaultAnteprimaLetta", " ", " ", " ")
      If strDefaultAnteprimaLetta = " " Then
        bLettaAnteprima = CBool(oMenu.GetSettingBus("BSXXCMAI", "OPZIONI", ".", "DefaultAnteprimaLetta", "-1", " ", "-1"))
      Else
        bLettaAnteprima = CBool(strDefaultAnteprimaLetta)
      End If

      ' The stored value is the distance of the splitter from the bottom. For example, pnDestra
      ' 800 high and setting 300 give pnEmail a height of 500.
      pnEmail.Height = pnDestra.Height - NTSCInt(oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "SplitterMiddle", "300", "", "300"))
      pnTreeview.Width = NTSCInt(oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "SplitterLeft", "250", "", "250"))

      ' The period is in months, and 9999 means all mail. A stored value outside this list leaves
      ' no period item checked.
      Dim nPeriodoRiferim As Integer = NTSCInt(oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "SoloFinoA", "12", "", "12"))
      Select Case nPeriodoRiferim
        Case 1 : tlb1Mese.Checked = True
        Case 2 : tlb2Mesi.Checked = True
        Case 3 : tlb3Mesi.Checked = True
        Case 6 : tlb6Mesi.Checked = True
        Case 12 : tlbAnno.Checked = True
        Case 24 : tlbAnno2.Checked = True
        Case 9999 : tlbTutte.Checked = True
      End Select
      tlbEmail.Checked = CBool(oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "MostraEmail", "-1", "", "-1"))

      ' bSalta is True only while the box is ticked here. The handler is then called directly,
      ' once, with bSalta back to False.
      bSalta = True
      tlbMultiDitta.Checked = True
      bSalta = False
      tlbMultiDitta_CheckedChanged(Me, Nothing)

      tlbRicerca.Checked = True
      tlbRicerca_CheckedChanged(Me, Nothing)

      NTSMenuContextEmail = tlbStrumGriglia
      NTSMenuContextCartella = tlbTree

      AddHandler grvCmai.MouseDown, AddressOf Email_MouseClick
      AddHandler grvInvio.MouseDown, AddressOf Email_MouseClick
      AddHandler tvCartelle.MouseDown, AddressOf Cartella_MouseClick

      ' The timer takes the toolbar state as it is now. The saved "Aggiorna" setting is applied
      ' only at the end.
      tmAggiorna.Enabled = tlbAggiorna.Checked

      If Not oCallParams Is Nothing Then
        Try
          ' The first company node is selected first. It is replaced by the node whose text starts
          ' with "<current company> - ", if there is one. An empty tree raises here, and that
          ' error is swallowed.
          tvCartelle.SelectedNode = tvCartelle.Nodes(0).Nodes(0)

          For nIndex As Integer = 0 To tvCartelle.Nodes(0).Nodes.Count - 1
            If tvCartelle.Nodes(0).Nodes(nIndex).Text.StartsWith(oParent.DittaCorrente + " - ") Then
              tvCartelle.SelectedNode = tvCartelle.Nodes(0).Nodes(nIndex)
              tvCartelle.Nodes(0).Nodes(nIndex).Expand()
              Exit For
            End If
          Next

        Catch ex As Exception

        End Try

        ' A filter value in strPar1 takes precedence over a document in strPar2. strPar3 gives the
        ' filter type. An unknown type sets no field, but the filter is still applied.
        If oCallParams.strPar1.Trim <> "" Then
          tlbFiltro.Checked = True
          If oCallParams.strPar3 <> "" Then
            Dim strTipoFiltro As String = oCallParams.strPar3
            Select Case strTipoFiltro
              Case "Conto"
                cbTipoFiltro.SelectedValue = oCallParams.strPar3
                edFiltroConto.Text = oCallParams.strPar1
                cbFiltroConto.SelectedValue = oParent.DittaCorrente

              Case "E-mail"
                cbTipoFiltro.SelectedValue = oCallParams.strPar3
                edFiltroEmail.Text = oCallParams.strPar1

              Case "Lead"
                cbTipoFiltro.SelectedValue = oCallParams.strPar3
                edFiltroLead.Text = oCallParams.strPar1
                cbFiltroLead.SelectedValue = oParent.DittaCorrente

            End Select
          Else
            ' With no filter type, the value is treated as an e-mail address.
            edFiltroEmail.Text = oCallParams.strPar1
          End If
          cmdApplicaDoc_Click(Me, Nothing)
        ElseIf oCallParams.strPar2.Trim <> "" Then
          tlbFiltro.Checked = True
          ckNoCartDoc.Checked = True
          cbTipork.SelectedValue = oCallParams.strPar2
          Select Case oCallParams.strPar2
            Case "A", "B", "C", "D", "E", "F", "I", "J", "K", "L", "M", "N", "P", "S", "T", "U", "Z"
              edEm_serie.Text = oCallParams.strPar3
              edEm_anno.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
              edEm_numord.Text = NTSCStr(NTSCInt(oCallParams.dPar2))
            Case "#", "$", "H", "O", "Q", "R", "V", "X", "Y"
              edEm_serie.Text = oCallParams.strPar3
              edEm_anno.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
              edEm_numord.Text = NTSCStr(NTSCInt(oCallParams.dPar2))
            Case "!"
              edEm_serie.Text = oCallParams.strPar3
              edEm_anno.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
              edEm_numord.Text = NTSCStr(NTSCInt(oCallParams.dPar2))
              edEm_vers.Text = NTSCStr(NTSCInt(oCallParams.dPar3))
            Case "@"
              edEm_serie.Text = oCallParams.strPar3
              edEm_anno.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
              edEm_numord.Text = NTSCStr(NTSCInt(oCallParams.dPar2))
              edEm_numrata.Text = NTSCStr(NTSCInt(oCallParams.dPar3))
              edConto.Text = NTSCStr(NTSCInt(oCallParams.dPar4))
            Case "^"
              edEm_codcrac.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
            Case "§"
              edEm_numcontr.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
            Case "*"
              edEm_codchia.Text = NTSCStr(NTSCInt(oCallParams.dPar1))
          End Select
          cmdApplicaDoc_Click(Me, Nothing)
        End If
      End If

      CaricaAttivita()

      ' Arrival updates are measured from the end of this setup.
      dtLastUpdatePostaInArrivo = Now()
      tlbAggiorna.Checked = CBool(oMenu.GetSettingBus("BSXXCMAI", "RECENT", ".", "Aggiorna", "-1", "", "-1"))

    Catch ex As Exception
      ' Any error above ends setup at the point reached and is logged.
      GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
    End Try
  End Sub

End Class
