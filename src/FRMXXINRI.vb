' A form that downloads mail for each address returned by the CLEXXCMAI entity, showing progress
' while it works. Init stores the menu, application and parameters and picks the current company.
' InitEntity subscribes the form to the entity's remote events. Init and InitEntity must both run
' before the form is first activated, because the download loop calls into oCleCmai. Status
' messages from the entity update a label during the loop, and the form closes itself once the
' loop ends or fails.
Imports SytaVan.CLN__STD

Public Class FRMXXINRI
       Inherits FRM__CHIL

       Public oCleCmai As CLEXXCMAI
       Public oPar As CLE__CLDP
       Public dttIndir As New DataTable

	''' <summary>
	''' An empty Ditta falls back to the application's company. The result stays False if any step
	''' throws, since the exception is handled by GestError.
	''' </summary>
	Public Overloads Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
		Try
			oMenu = Menu
			oApp = oMenu.App

			oPar = Param
			If Ditta <> "" Then
				DittaCorrente = Ditta
			Else
				DittaCorrente = oApp.Ditta
			End If
			InitializeComponent()
			' The designed size becomes the smallest size the window may be resized to.
			Me.MinimumSize = Me.Size
			Init = True
		Catch ex As Exception
               GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
		End Try
	End Function

	Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
		Me.oCleCmai = cleCmai
		AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
	End Sub

       Public Overrides Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
		If Not IsMyThrowRemoteEvent() Then Exit Sub
           MyBase.GestisciEventiEntity(sender, e)
           Dim Messaggi() As String
           Dim ii As Integer = 0
           Try
               ' Each "|" piece needs at least 10 characters, or Substring throws and the inner
               ' Catch skips that piece; for "LABELSTATO|X", only the first piece is handled.
               If e.TipoEvento.Length < 10 Then
                   Exit Sub
               End If
               Messaggi = e.TipoEvento.Split("|"c)
			For ii = 0 To Messaggi.Length - 1
				Try
                       Dim StrEvento As String = Messaggi(ii).Substring(0, 10)
                       If StrEvento = "LABELSTATO" Then
                           If lbStatus.Text = e.Message Then Continue For
                           lbStatus.Text = e.Message
                           Me.Refresh()
                           ' The loop runs on the UI thread, so without Refresh and DoEvents the
                           ' new text would not appear until it ends.
                           System.Windows.Forms.Application.DoEvents()
                       End If
                   Catch ex As Exception
                   End Try
               Next
           Catch ex As Exception
               GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
           End Try
       End Sub

       Public Overridable Sub InitControls()
           InitControlsBeginEndInit(Me, False)
           Dim Ds As New DataTable
           Try
               Me.NTSScriptExec("InitControls", Me, Nothing)

           Catch ex As Exception
               GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
           End Try
           InitControlsBeginEndInit(Me, True)
       End Sub

       Public Overridable Sub FRMXXINRI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
           Try
               InitControls()

               GctlSetRoules()
           Catch ex As Exception
               GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
           End Try
       End Sub

       Public Overridable Sub FRMXXINRI_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
           Dim oDttMittent As New DataTable
           Dim arrAllegati As New ArrayList
           Try
               oCleCmai.TrovaIndirizzi(oDttMittent)
               ' The bar is stepped before each download, so it shows the address in progress.
               pbProgress.Maximum = oDttMittent.Rows.Count
               For r As Integer = 0 To oDttMittent.Rows.Count - 1
                   lbOperazione.Text = oApp.Tr(Me, 129163301338437500, "Ricezione dall'indirizzo: ") & NTSCStr(oDttMittent.Rows(r).Item("xx_email"))
                   Me.pbProgress.Increment(1)
                   Me.Refresh()
                   oCleCmai.Scarica(NTSCStr(oDttMittent.Rows(r).Item("xx_email")))
               Next
           Catch ex As Exception
               GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
           Finally
               ' The form closes in every case, and an exception leaves the remaining addresses
               ' undownloaded.
               Me.Close()
           End Try
       End Sub
   End Class
