''' <summary>
''' The start, the host's part only: application and menu of the host stand-in (its plain login),
''' a child window with the mail control docked in it.
''' </summary>
Public Module Program

  <STAThread>
  Sub Main()
    Application.EnableVisualStyles()
    Application.Run(ApriPosta(New CLE__APP))
  End Sub

  ' The child window of the application oApp with the mail control, started when the window shows.
  Public Function ApriPosta(ByVal oApp As CLE__APP) As FRM__CHIL
    Dim oMenu As New CLE__MENU(oApp)

    Dim frm As New FRM__CHIL
    frm.Init(oMenu, Nothing, oApp.Ditta)
    frm.Text = "Posta elettronica - " & oApp.User.Nome & " - " & oApp.Ditta
    frm.StartPosition = FormStartPosition.Manual
    frm.Location = New Point(0, 0)
    frm.Size = New Size(1200, 800)

    Dim ctlCmai As New NTSXXCMAI
    ctlCmai.Dock = DockStyle.Fill
    frm.Controls.Add(ctlCmai)
    ' When the window first shows (NTSSetParam finds it with FindForm, and the preview only loads
    ' in a visible window).
    AddHandler frm.ActivatedFirst, Sub() ctlCmai.NTSSetParam(oMenu, "", "BNXXCMAI", Nothing)
    Return frm
  End Function

End Module
