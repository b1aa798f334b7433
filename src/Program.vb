''' <summary>
''' The start, the host's part only: application and menu of the host stand-in (its plain login),
''' a child window with the mail control docked in it.
''' </summary>
Public Module Program

  <STAThread>
  Sub Main()
    Application.EnableVisualStyles()

    Dim oApp As New CLE__APP
    Dim oMenu As New CLE__MENU(oApp)
    Application.Run(ApriPosta(oMenu))
  End Sub

  ''' <summary>
  ''' The host's child window with the mail control docked in it, set up for the operator and
  ''' company of oMenu when the window first shows.
  ''' </summary>
  Public Function ApriPosta(ByRef oMenu As CLE__MENU) As FRM__CHIL
    Dim oApp As CLE__APP = oMenu.oApp
    Dim frm As New FRM__CHIL
    frm.Init(oMenu, Nothing, oApp.Ditta)
    frm.Text = "Posta elettronica - " & oApp.User.Nome & " - " & oApp.Ditta
    frm.StartPosition = FormStartPosition.Manual
    frm.Location = New Point(0, 0)
    frm.Size = New Size(1200, 800)

    Dim ctlCmai As New NTSXXCMAI
    ctlCmai.Dock = DockStyle.Fill
    frm.Controls.Add(ctlCmai)
    ' When the window first shows: NTSSetParam finds it with FindForm, and the preview loads only
    ' in a visible window.
    Dim oMenuPosta As CLE__MENU = oMenu
    AddHandler frm.ActivatedFirst, Sub() ctlCmai.NTSSetParam(oMenuPosta, "", "BNXXCMAI", Nothing)
    Return frm
  End Function

End Module
