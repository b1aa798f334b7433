' [build] and [start]: the control created as the program creates it, and the folder tree.
Public Class AvvioTests
  <Fact>
  Public Sub RemoveEmailCount_TogliIlContatore()
    ' Only a count in parentheses after a name is removed, together with the space before it. A
    ' name with no count comes back unchanged, and "(1)" with nothing before it is kept whole.
    Dim ctl As New NTSXXCMAI
    Assert.Equal("Posta in arrivo", ctl.RemoveEmailCount("Posta in arrivo (12)"))
    Assert.Equal("Cestino", ctl.RemoveEmailCount("Cestino"))
    Assert.Equal("(1)", ctl.RemoveEmailCount("(1)"))
  End Sub

  <Fact>
  Public Sub Avvio_MostraOperatoreCasellaECartelleDiSistema()
    Dim oApp As CLE__APP = NuovaApp("mario", "DITTA1")
    NuovoAccount(oApp, "mario@localhost")
    Dim ctl As NTSXXCMAI = ApriPosta(oApp)
    Try
      ' The tree's root is the operator. Under it is the mailbox, labelled with its address and
      ' company, and under that are the five system folders in this fixed order, with the inbox
      ' already selected.
      Assert.True(ctl.bCmaiAvviato)
      Dim nodoOp As TreeNode = ctl.tvCartelle.Nodes(0)
      Assert.Equal("mario", nodoOp.Text)
      Dim nodoDitta As TreeNode = nodoOp.Nodes(0)
      Assert.Equal("mario@localhost - DITTA1", nodoDitta.Text)
      Assert.Equal({"Posta in arrivo", "Posta inviata", "Posta in uscita", "Bozze", "Cestino"},
                   nodoDitta.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).ToArray)
      Assert.Same(nodoDitta.Nodes(0), ctl.tvCartelle.SelectedNode)
    Finally
      ' Closing the hosting form in Finally means a failed assert does not leave the child window
      ' open for the next test, since the tests run one at a time.
      ctl.FindForm.Close()
    End Try
  End Sub

  <Fact>
  Public Sub GeneraCartelle_UnaVoltaSoloPerPop3()
    Dim oApp As CLE__APP = NuovaApp("mario", "DITTA1")
    NuovoAccount(oApp, "mario@localhost")
    NuovoAccount(oApp, "imap@localhost", "IMAP", "DITTA2")
    Dim oCle As CLEXXCMAI = NuovaEntity(oApp)
    ' The second call must succeed without adding rows: the POP3 mailbox keeps exactly five
    ' folders, and the IMAP mailbox gets none.
    Assert.True(oCle.GeneraCartelle("", "mario@localhost"))
    Assert.True(oCle.GeneraCartelle("", "mario@localhost"))
    Assert.Equal(5L, oApp.DbScalar("SELECT count(*) FROM emaildir WHERE ed_mailserver = 'mario@localhost'"))
    Assert.Equal(0L, oApp.DbScalar("SELECT count(*) FROM emaildir WHERE ed_mailserver = 'imap@localhost'"))
    ' The answer depends on the company: the IMAP account is in the second company, so the same
    ' operator gets True there and False in the first.
    Assert.True(oCle.IsMailServerImap("DITTA2", "mario", New DataTable))
    Assert.False(oCle.IsMailServerImap("DITTA1", "mario", New DataTable))
  End Sub

  <Fact>
  Public Sub CaricaCartelle_SottocartelleCondiviseSoloSeRichiesto()
    Dim oApp As CLE__APP = NuovaApp("mario", "DITTA1")
    NuovoAccount(oApp, "mario@localhost")
    ' These rows belong to another operator's mailbox. "Progettix" begins with the shared folder's
    ' name but is not under it, so the expected lists show it is left out.
    For Each strCartella As String In {"Progetti", "Progetti\Alfa", "Progettix"}
      Dim v() As String = strCartella.Split("\"c)
      oApp.DbExec("INSERT INTO emaildir VALUES ('DITTA1', 'anna@localhost', @p0, @p1, @p2, '')", strCartella, v(0), If(v.Length > 1, v(1), ""))
    Next
    ' Only the top folder is shared, and it is read-only. With the flag off, only that row loads;
    ' with it on, its subfolder is added and carries the same read-only flag.
    oApp.DbExec("INSERT INTO emaildac VALUES ('DITTA1', 'anna@localhost', 'Progetti', 'mario', 'S')")
    Dim oCle As CLEXXCMAI = NuovaEntity(oApp)
    Dim ds As New DataSet
    oCle.bCondividiSottocartelle = False
    Assert.True(oCle.CaricaCartelle("DITTA1", "mario", ds))
    Assert.Equal({"Progetti"}, ds.Tables("EMAILDAC").Rows.Cast(Of DataRow).Select(Function(r) CStr(r!eda_cartella)).ToArray)
    oCle.bCondividiSottocartelle = True
    Assert.True(oCle.CaricaCartelle("DITTA1", "mario", ds))
    Dim dac() As DataRow = ds.Tables("EMAILDAC").Select("", "eda_cartella")
    Assert.Equal({"Progetti", "Progetti\Alfa"}, dac.Select(Function(r) CStr(r!eda_cartella)).ToArray)
    Assert.Equal("S", dac(1)!eda_readonly)
  End Sub
End Class
