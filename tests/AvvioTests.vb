' [build] and [start]: the control created as the program creates it, and the folder tree.
Public Class AvvioTests
  <Fact>
  Public Sub RemoveEmailCount_TogliIlContatore()
    Dim ctl As New NTSXXCMAI
    Assert.Equal("Posta in arrivo", ctl.RemoveEmailCount("Posta in arrivo (12)"))
    Assert.Equal("Cestino", ctl.RemoveEmailCount("Cestino"))
    Assert.Equal("(1)", ctl.RemoveEmailCount("(1)"))
  End Sub
End Class
