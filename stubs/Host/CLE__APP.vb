' Stand-in for the ERP host's application object (CLE__APP): operator, company, folders,
' translations, message boxes and the database connection (PostgreSQL, setting SYTAVAN_DB).
' Every message, question, input box and pick list goes through Rispondi: once a test has set
' CLE__APP.Risposte, questions take the next queued answer (none left: an exception) and plain
' messages are only recorded; otherwise the real box is shown. Messaggi keeps the last texts.
Imports System.IO
Imports Npgsql

Public Class CLE__APPUser
  Public Property Nome As String = ""
End Class

Public Class CLE__APP
  Public Property User As New CLE__APPUser With {.Nome = NzEnv("SYTAVAN_OPERAT", "admin")}
  Public Property Ditta As String = NzEnv("SYTAVAN_DITTA", "DEMO")
  ' Npgsql connection string; SYTAVAN_DB in the environment, else the private server of the README.
  Public Property ConnectionString As String = NzEnv("SYTAVAN_DB", "Host=127.0.0.1;Port=55432;Username=postgres;Database=sytavan")
  ' Folders beside the program (its base directory, which is also right under a test host).
  Public Property ChildImageDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images")
  ' Its parent + "\asc" is the default attachments folder.
  Public Property RptDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Rpt")
  Public Property ServerDir As String = AppDomain.CurrentDomain.BaseDirectory
  Public Property NetDir As String = AppDomain.CurrentDomain.BaseDirectory
  Public Property ErrorLogFile As String = Path.Combine(Path.GetTempPath(), "sytavan_errori.log")
  Public Property bTouchScreen As Boolean = False
  Public Property bBigChar As Boolean = False

  Public Shared Property Risposte As Queue(Of Object)
  Public Shared ReadOnly Messaggi As New List(Of String)

  Public ReadOnly Property InfoError As String
    Get
      Return "Operatore: " & User.Nome & " - Ditta: " & Ditta
    End Get
  End Property

  Public Shared Function NzEnv(ByVal strName As String, ByVal strDefault As String) As String
    Dim s As String = Environment.GetEnvironmentVariable(strName)
    If String.IsNullOrEmpty(s) Then Return strDefault
    Return s
  End Function

  Public Function Tr(ByVal oForm As Object, ByVal lId As Long, ByVal strTesto As String) As String
    Return strTesto.Replace("|", "")
  End Function

#Region "Messages"
  Private Shared Function Rispondi(ByVal strMsg As String, ByVal bDomanda As Boolean, ByVal oMostra As Func(Of Object)) As Object
    SyncLock Messaggi
      Messaggi.Add(strMsg)
      If Messaggi.Count > 100 Then Messaggi.RemoveAt(0)
    End SyncLock
    If Risposte Is Nothing Then Return oMostra()
    If Not bDomanda Then Return DialogResult.OK
    If Risposte.Count = 0 Then Throw New InvalidOperationException("No queued answer for: " & strMsg)
    Return Risposte.Dequeue()
  End Function

  Public Shared Function MostraMessaggio(ByVal strMsg As String, ByVal btn As MessageBoxButtons, ByVal ico As MessageBoxIcon,
                                         Optional ByVal def As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
    Return CType(Rispondi(strMsg, btn <> MessageBoxButtons.OK, Function() MessageBox.Show(strMsg, Application.ProductName, btn, ico, def)), DialogResult)
  End Function

  Public Sub MsgBoxErr(ByVal strMsg As String)
    MostraMessaggio(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  Public Sub MsgBoxInfo(ByVal strMsg As String)
    MostraMessaggio(strMsg, MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  Public Function MsgBoxInfoYesNo_DefNo(ByVal strMsg As String) As DialogResult
    Return MostraMessaggio(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
  End Function

  Public Function MsgBoxInfoYesNo_DefYes(ByVal strMsg As String) As DialogResult
    Return MostraMessaggio(strMsg, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
  End Function

  Public Function MsgBoxInfoYesNoCancel(ByVal strMsg As String) As DialogResult
    Return MostraMessaggio(strMsg, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
  End Function

  ' Cancel gives "".
  Public Function InputBoxNew(ByVal strPrompt As String, ByVal strDefault As String) As String
    Return CStr(Rispondi(strPrompt, True, Function() Interaction.InputBox(strPrompt, Application.ProductName, strDefault)))
  End Function

  ' Pick list over dtt (first column = code, second = description); Cancel gives "".
  Public Shared Function Scegli(ByVal strMsg As String, ByVal dtt As DataTable, ByVal strDefault As String) As String
    Return CStr(Rispondi(strMsg, True, Function() MostraScelta(strMsg, dtt, strDefault)))
  End Function

  Private Shared Function MostraScelta(ByVal strMsg As String, ByVal dtt As DataTable, ByVal strDefault As String) As String
    Using frm As New Form With {.Text = strMsg, .Size = New Size(360, 320), .StartPosition = FormStartPosition.CenterScreen,
                                .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False}
      Dim lst As New ListBox With {.Dock = DockStyle.Fill}
      Dim pn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
      Dim cmdAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
      Dim cmdOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
      pn.Controls.AddRange(New Control() {cmdAnnulla, cmdOk})
      frm.Controls.AddRange(New Control() {lst, pn})
      frm.AcceptButton = cmdOk
      frm.CancelButton = cmdAnnulla
      For Each dr As DataRow In dtt.Rows
        lst.Items.Add(CStr(dr(0)) & If(dtt.Columns.Count > 1, " - " & CLN__STD.NTSCStr(dr(1)), ""))
        If CStr(dr(0)) = strDefault Then lst.SelectedIndex = lst.Items.Count - 1
      Next
      AddHandler lst.DoubleClick, Sub() frm.DialogResult = DialogResult.OK
      If frm.ShowDialog() <> DialogResult.OK OrElse lst.SelectedIndex < 0 Then Return ""
      Return CStr(dtt.Rows(lst.SelectedIndex)(0))
    End Using
  End Function
#End Region

#Region "Database"
  Public Function OpenDb() As NpgsqlConnection
    Dim cn As New NpgsqlConnection(ConnectionString)
    cn.Open()
    Return cn
  End Function

  Private Function NewCommand(ByVal cn As NpgsqlConnection, ByVal strSQL As String, ByVal args() As Object) As NpgsqlCommand
    Dim cmd As New NpgsqlCommand(strSQL, cn)
    For i As Integer = 0 To args.Length - 1
      cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
    Next
    Return cmd
  End Function

  ' Runs a query with positional parameters @p0, @p1, ... and returns its rows.
  Public Function DbFill(ByVal strSQL As String, ByVal ParamArray args() As Object) As DataTable
    Using cn As NpgsqlConnection = OpenDb(), cmd As NpgsqlCommand = NewCommand(cn, strSQL, args), da As New NpgsqlDataAdapter(cmd)
      Dim dt As New DataTable
      da.Fill(dt)
      Return dt
    End Using
  End Function

  Public Function DbExec(ByVal strSQL As String, ByVal ParamArray args() As Object) As Integer
    Using cn As NpgsqlConnection = OpenDb(), cmd As NpgsqlCommand = NewCommand(cn, strSQL, args)
      Return cmd.ExecuteNonQuery()
    End Using
  End Function

  Public Function DbScalar(ByVal strSQL As String, ByVal ParamArray args() As Object) As Object
    Using cn As NpgsqlConnection = OpenDb(), cmd As NpgsqlCommand = NewCommand(cn, strSQL, args)
      Dim o As Object = cmd.ExecuteScalar()
      If o Is DBNull.Value Then Return Nothing
      Return o
    End Using
  End Function
#End Region
End Class
