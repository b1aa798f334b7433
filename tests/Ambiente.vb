' Test helpers: a fresh database with the module's schema, and the mail control started in a
' child window as Sub Main starts it.
Imports Npgsql
Imports System.IO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ambiente
  Public ReadOnly strServer As String = CLE__APP.NzEnv("SYTAVAN_TEST_SERVER", "Host=127.0.0.1;Port=55432;Username=postgres;Pooling=false")

  ' Creates an empty database with BEXXCMAI/schema.sql and returns an application object on it.
  Public Function NuovaApp(Optional ByVal strOperat As String = "mario", Optional ByVal strDitta As String = "DITTA1") As CLE__APP
    Dim strDb As String = "t_" & Guid.NewGuid.ToString("N").Substring(0, 12)
    Using cn As New NpgsqlConnection(strServer & ";Database=postgres")
      cn.Open()
      Using cmd As New NpgsqlCommand("CREATE DATABASE " & strDb, cn)
        cmd.ExecuteNonQuery()
      End Using
    End Using
    Dim oApp As New CLE__APP
    oApp.ConnectionString = strServer & ";Database=" & strDb
    oApp.User.Nome = strOperat
    oApp.Ditta = strDitta
    oApp.DbExec(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
    Return oApp
  End Function

  ' A POP3 account of the operator in his company, as the account set-up window saves it.
  Public Sub NuovoAccount(ByVal oApp As CLE__APP, ByVal strEmail As String, Optional ByVal strTipo As String = "POP3", Optional ByVal strDitta As String = Nothing)
    oApp.DbExec("INSERT INTO emailacc (codditt, em_opnome, em_email, em_tipo, em_server, em_porta, em_utente, em_password) VALUES (@p0, @p1, @p2, @p3, '127.0.0.1', @p4, @p2, 'secret')",
                If(strDitta, oApp.Ditta), oApp.User.Nome, strEmail, strTipo, If(strTipo = "IMAP", 10143, 10110))
  End Sub

  ' The entity created by name and initialised as NTSXXCMAI.NTSSetParam creates it.
  Public Function NuovaEntity(ByVal oApp As CLE__APP) As CLEXXCMAI
    Dim Obj As Object = Nothing
    Dim strErr As String = ""
    Assert.True(CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNXXCMAI", "BEXXCMAI", Obj, strErr, False, "", ""), strErr)
    Dim oCle As CLEXXCMAI = CType(Obj, CLEXXCMAI)
    Assert.True(oCle.Init(oApp, Nothing, Nothing, "Visualizzazione e-mail", False, "", ""))
    Return oCle
  End Function

  ' A click on a toolbar or menu item.
  Public Sub Clic(ByVal it As DevExpress.XtraBars.BarItem)
    GetType(DevExpress.XtraBars.BarItem).GetMethod("OnItemClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(it, Nothing)
    Application.DoEvents()
  End Sub

  ' Answers for the next questions, in order.
  Public Sub Rispondi(ByVal ParamArray ar() As Object)
    For Each o As Object In ar
      CLE__APP.Risposte.Enqueue(o)
    Next
  End Sub

  ' apri opens a modal dialog of type T: azione runs on it once shown, then it is closed.
  Public Sub ConDialogo(Of T As Form)(ByVal apri As Action, ByVal azione As Action(Of T))
    Dim errore As Exception = Nothing
    Dim bVisto As Boolean
    Using tm As New Timer With {.Interval = 50}
      AddHandler tm.Tick, Sub()
                            Dim frm As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                            If frm Is Nothing Then Return
                            tm.Stop()
                            bVisto = True
                            Try
                              azione(frm)
                            Catch ex As Exception
                              errore = ex
                            End Try
                            If frm.Visible Then frm.Close()
                          End Sub
      tm.Start()
      apri()
    End Using
    If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    Assert.True(bVisto, GetType(T).Name & " not shown")
  End Sub

  ' Opens the mail window as Program.Main does and returns the control in it, shown and laid out.
  Public Function ApriPosta(ByVal oApp As CLE__APP) As NTSXXCMAI
    Dim frm As FRM__CHIL = Program.ApriPosta(New CLE__MENU(oApp))
    frm.Show()
    Application.DoEvents()
    Return frm.Controls.OfType(Of NTSXXCMAI).First
  End Function
End Module
