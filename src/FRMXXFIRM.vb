' Edits the email signatures stored in dttFirm, one row per entry. On Load, InitControls runs,
' oCleCmai fills the table and the combo is bound to it. Changing the combo offers to save the
' editor text under the previous entry (strOldDitta), then loads the new entry's em_firmamail into
' both the HTML editor and the plain editor. The save, restore and delete buttons pass the work to
' oCleCmai, and closing the form saves without asking. Call InitEntity before the form loads,
' because Load uses oCleCmai.
Imports System.Windows.Forms

Partial Public Class FRMXXFIRM
	Inherits FRM__CHIL

	''' <summary>
	''' Set only by InitEntity and used by Load with no null check.
	''' </summary>
	Public oCleCmai As CLEXXCMAI
	Public oPar As CLE__CLDP
	''' <summary>
	''' Rows are found by em_email and hold the signature in em_firmamail, while the combo shows and
	''' returns the val column.
	''' </summary>
	Public dttFirm As New DataTable
	Public strCartella As String = ""
	Public strDitta As String = ""
	''' <summary>
	''' Key of the entry now in the editors. It is Nothing until the first selection, and VB treats
	''' Nothing as equal to "", so closing and switching skip saving until then.
	''' </summary>
	Public strOldDitta As String

#Region "Public Function Init - Inizializzazione form"

	''' <summary>
	''' DittaCorrente falls back to oApp.Ditta when Ditta is empty. The function returns True only
	''' if nothing throws; otherwise the error is logged and the result stays False.
	''' </summary>
	Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
		Try
			oMenu = Menu
			oApp = oMenu.App
			Me.oPar = Param

			If Ditta <> "" Then
				DittaCorrente = Ditta
			Else
				DittaCorrente = oApp.Ditta
			End If

			InitializeComponent()
			' The size comes from the designer after InitializeComponent, so the window cannot be
			' made smaller than its layout.
			MinimumSize = Me.Size

			Init = True
		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
		End Try
	End Function
#End Region

#Region "InitEntity"
	Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
		Me.oCleCmai = cleCmai

		' Each call adds another handler, so calling this twice runs GestisciEventiEntity twice
		' per event.
		AddHandler Me.oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
	End Sub

#End Region

#Region "InitControls"

	Public Overridable Sub InitControls()
		InitControlsBeginEndInit(Me, False)

		Dim dttTemp As New DataTable
		' This local oPar hides the field, so ceEditor gets a new object with bPar1 False, not the
		' one passed to Init.
		Dim oPar As New CLE__CLDP

		Try
			' Icon errors are swallowed so the tooltips and editor setup still run.
			Try
				tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
				tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
				tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
				tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
				tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
				tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"

			Catch Err As Exception
			End Try

			'Assegnazione Tooltip ai bottoni
			tlbMain.NTSSetToolTip()

			oPar.bPar1 = False
			Me.cbDitta.NTSSetParam(oApp.Tr(Me, 130384120696503510, "Ditta"))
			Me.ceEditor.NTSSetParam(oMenu, oApp.Tr(Me, 128964663519605832, "Editor Firma"), "BNXXFIRM", oPar)
			Me.NTSScriptExec("InitControls", Me)

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

		' Placed after the outer Try, so it runs even when setup fails.
		InitControlsBeginEndInit(Me, True)
	End Sub
#End Region

#Region "Gestione eventi dei controlli"

	Public Overridable Sub FRMXXFIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			InitControls()

			' If the signatures fail to load, the form closes before anything is bound.
			If Not oCleCmai.CaricaFirma(dttFirm) Then
				Me.Close()
				Exit Sub
			End If

			cbDitta.DataSource = dttFirm
			cbDitta.ValueMember = "val"
			cbDitta.DisplayMember = "val"

			' With only one row there is nothing to choose, so the selector panel is hidden.
			If dttFirm.Rows.Count = 1 Then pnTop.Visible = False

			tlbFirmaHtml.Checked = True

			GctlSetRoules()

			' Called after the rules so ceEditor ends up with this visibility and enabled state.
			GctlSetVisEnab(ceEditor, False)
		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
		End Try

	End Sub

	Public Overridable Sub FRMXXFIRM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Dim StrHtml As String = ""
		Try
			' Saves whichever editor is active without asking. A failed save is not blocked here,
			' because e.Cancel is never set, so the form still closes.
			If Me.strOldDitta <> "" Then
				If tlbFirmaHtml.Checked Then
					StrHtml = ceEditor.wbEmail.Document.Body.InnerHtml

				Else
					StrHtml = edEditor.Text
				End If

				StrHtml = NTSCStr(StrHtml)

				If Not oCleCmai.SalvaFirm(StrHtml, dttFirm, cbDitta.SelectedValue) Then Exit Sub

			End If

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

	End Sub
	Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
		Try
			SendKeys.SendWait("{F1}")

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try
	End Sub

	Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
		Try
			Me.Close()

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try
	End Sub

	Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
		Dim StrHtml As String = ""
		Try
			If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128965206256093750, "Salvare le eventuali modifiche apportate alla firma?")) = Windows.Forms.DialogResult.No Then Exit Sub

			If tlbFirmaHtml.Checked Then
				StrHtml = ceEditor.wbEmail.Document.Body.InnerHtml

			Else
				StrHtml = edEditor.Text
			End If

			StrHtml = NTSCStr(StrHtml)

			If Not oCleCmai.SalvaFirm(StrHtml, dttFirm, cbDitta.SelectedValue) Then Exit Sub

			' Reloads the HTML editor from the saved row. (0) throws if no row matches, and the
			' Catch below logs it.
			ceEditor.wbEmail.Document.Body.InnerHtml = NTSCStr(dttFirm.Select("em_email = " & CStrSQL(cbDitta.SelectedValue))(0)("em_firmamail"))

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

	End Sub

	''' <summary>
	''' Only swaps which editor fills the form. Content is never copied between them, so edits in
	''' one do not appear in the other.
	''' </summary>
	Public Overridable Sub tlbFirmaHtml_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbFirmaHtml.CheckedChanged
		Try
			If tlbFirmaHtml.Checked Then
				edEditor.Dock = DockStyle.None
				edEditor.Visible = False
				ceEditor.Dock = DockStyle.Fill
				ceEditor.Visible = True

			Else
				ceEditor.Dock = DockStyle.None
				ceEditor.Visible = False
				edEditor.Dock = DockStyle.Fill
				edEditor.Visible = True

			End If

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

	End Sub

	Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
		Dim StrHtml As String = ""
		Try
			If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128965209409218750, "Ripristinare le eventuali modifiche apportate alla firma?")) = Windows.Forms.DialogResult.No Then Exit Sub

			' Only the HTML editor shows the restored text; edEditor keeps whatever it had.
			If Not oCleCmai.RipristinaFirm(dttFirm, cbDitta.SelectedValue, StrHtml) Then Exit Sub

			ceEditor.wbEmail.Document.Body.InnerHtml = StrHtml

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

	End Sub

	Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
		Try
			If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128965210703437500, "Sei sicuro di voler cancellare la firma?")) = Windows.Forms.DialogResult.No Then Exit Sub

			' After a successful delete both editors are cleared. dttFirm is not changed here.
			If Not oCleCmai.CancellaFirma(cbDitta.SelectedValue) Then Exit Sub

			ceEditor.wbEmail.Document.Body.InnerHtml = ""
			edEditor.Text = ""

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try

	End Sub

	Public Overridable Sub cbDitta_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDitta.SelectedValueChanged
		Dim dtrTemp() As DataRow
		Dim strOld As String
		Dim strNew As String
		Dim blnIns As Boolean

		Try
			If strOldDitta <> "" Then
				dtrTemp = dttFirm.Select("em_email = " & CStrSQL(strOldDitta))
				strOld = NTSCStr(dtrTemp(0)("em_firmamail"))
				If tlbFirmaHtml.Checked Then
					strNew = NTSCStr(ceEditor.wbEmail.Document.Body.InnerHtml)
				Else
					strNew = edEditor.Text
				End If

				' Backslashes become slashes on both sides, and "///" becomes "//" on the new text
				' only. So a stored "C:\img" and edited "C:/img" count as unchanged, and no prompt
				' appears.
				If strOld.Replace("\", "/") <> strNew.Replace("///", "//").Replace("\", "/") Then
					If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128965231863906250, "Salvare le eventuali modifiche apportate alla firma?")) = Windows.Forms.DialogResult.Yes Then
						' The content of the editor shown is compared and saved.
						Call oCleCmai.SalvaFirm(strNew, dttFirm, strOldDitta)
					End If
				End If

			End If
			' The newly selected row fills both editors with the same stored text, whatever the
			' current mode.
			dtrTemp = dttFirm.Select("em_email = " & CStrSQL(cbDitta.SelectedValue))

			edEditor.Text = NTSCStr(dtrTemp(0)("em_firmamail"))

			' Body is Nothing until the browser has a document. In that case the whole
			' DocumentText is set, which loads asynchronously; otherwise the body is replaced in
			' place.
			blnIns = ceEditor.wbEmail.Document.Body Is Nothing
			If blnIns Then
				ceEditor.wbEmail.DocumentText = NTSCStr(dtrTemp(0)("em_firmamail"))
			Else
				ceEditor.wbEmail.Document.Body.InnerHtml = NTSCStr(dtrTemp(0)("em_firmamail"))
			End If

			' Recorded last, so a failure above leaves the previous key and the next switch
			' compares against that entry again.
			strOldDitta = cbDitta.SelectedValue

		Catch ex As Exception
			Dim ExcepText As String
			ExcepText = CLN__STD.GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)

		End Try
	End Sub

#End Region


End Class
