' Stand-in for the ERP host's menu object (CLE__MENU): the plain login (operator and company
' registered in the host tables), settings per operator (table settings), the lookups of
' ValCodiceDb, the company change, and the other modules' windows that RunChild opens.
Public Class CLE__MENU
  Public Property oApp As CLE__APP
  Public Property oCleComm As Object

  Public Sub New()
  End Sub

  Public Sub New(ByVal App As CLE__APP)
    oApp = App
    oApp.DbExec("INSERT INTO operat (opnome) VALUES (@p0) ON CONFLICT DO NOTHING", oApp.User.Nome)
    oApp.DbExec("INSERT INTO tabditt (codditt, tb_descr) VALUES (@p0, @p0) ON CONFLICT DO NOTHING", oApp.Ditta)
    oApp.DbExec("INSERT INTO opditt (opnome, codditt) VALUES (@p0, @p1) ON CONFLICT DO NOTHING", oApp.User.Nome, oApp.Ditta)
  End Sub

  Public Function App() As CLE__APP
    Return oApp
  End Function

  ' The operator's own value first, then the one for every operator (st_opnome = ''), then strDefault.
  Public Function GetSettingBus(ByVal strBus As String, ByVal strSezione As String, ByVal strSottosez As String, ByVal strChiave As String,
                                ByVal strDefault As String, ByVal strX1 As String, ByVal strX2 As String) As String
    Dim o As Object = oApp.DbScalar("SELECT st_valore FROM settings WHERE st_bus = @p0 AND st_sezione = @p1 AND st_sottosez = @p2 AND st_chiave = @p3" &
                                    " AND st_opnome IN (@p4, '') ORDER BY st_opnome DESC LIMIT 1", strBus, strSezione, strSottosez, strChiave, oApp.User.Nome)
    If o Is Nothing Then Return strDefault
    Return CStr(o)
  End Function

  Public Function SaveSettingBus(ByVal strBus As String, ByVal strSezione As String, ByVal strSottosez As String, ByVal strChiave As String,
                                 ByVal strValore As String, ByVal strX1 As String, ByVal strX2 As String, ByVal strX3 As String, ByVal strX4 As String) As Boolean
    oApp.DbExec("INSERT INTO settings (st_opnome, st_bus, st_sezione, st_sottosez, st_chiave, st_valore) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)" &
                " ON CONFLICT (st_opnome, st_bus, st_sezione, st_sottosez, st_chiave) DO UPDATE SET st_valore = EXCLUDED.st_valore",
                oApp.User.Nome, strBus, strSezione, strSottosez, strChiave, If(strValore, ""))
    Return True
  End Function

  ' Opens another module's window; modal when bModale is set.
  Public Sub RunChild(ByVal strNamespace As String, ByVal strNomeForm As String, ByVal strTitolo As String, ByVal strDitta As String,
                      ByVal strX1 As String, ByVal strNomeBN As String, ByRef Param As CLE__CLDP, ByVal strX2 As String,
                      ByVal bModale As Boolean, ByVal bX3 As Boolean)
    Dim frm As Form
    If strDitta = "" Then strDitta = oApp.Ditta
    Select Case strNomeForm.ToUpper
      Case "FRMEMCSER" : frm = New FRMEMCSER(Me, Param, strDitta, strTitolo)
      Case "FRMEMWMAI" : frm = New FRMEMWMAI(Me, Param, strDitta, strTitolo)
      Case "FRMCRCRAC" : frm = New FRMCRCRAC(Me, Param, strDitta, strTitolo)
      Case "FRMCSGCHI" : frm = New FRMCSGCHI(Me, Param, strDitta, strTitolo)
      Case Else
        oApp.MsgBoxErr("Programma non disponibile: " & strNomeForm)
        Return
    End Select
    If bModale Then
      Using frm
        frm.ShowDialog()
      End Using
    Else
      frm.Show()
    End If
  End Sub

  ' Reads a code of LEADS, ANAGRACF or OPERAT into dt; False when it does not exist.
  Public Function ValCodiceDb(ByVal strCodice As String, ByVal strDitta As String, ByVal strTabella As String, ByVal strTipo As String,
                              ByVal strX1 As String, ByRef dt As DataTable, ByVal strX2 As String, ByVal strX3 As String, ByVal strX4 As String) As Boolean
    Select Case strTabella.ToUpper
      Case "LEADS" : dt = oApp.DbFill("SELECT * FROM leads WHERE codditt = @p0 AND le_codlead = @p1", strDitta, CLN__STD.NTSCInt(strCodice))
      Case "ANAGRACF" : dt = oApp.DbFill("SELECT * FROM anagracf WHERE codditt = @p0 AND an_conto = @p1", strDitta, CLN__STD.NTSCInt(strCodice))
      Case "OPERAT" : dt = oApp.DbFill("SELECT * FROM operat WHERE opnome = @p0", strCodice)
      Case Else : Return False
    End Select
    Return dt.Rows.Count > 0
  End Function

  ' Lets the operator pick one of his companies (opditt); "" when he has none or cancels.
  ' bUsaVar/bUsaVarModuli: True when there is more than one company to change to.
  Public Function CambioDitta(ByRef Param As CLE__CLDP, ByVal strDitta As String, ByVal strProgramma As String, ByVal strX1 As String,
                              ByVal nModuli As Integer, ByVal nModuliExt As Integer, ByVal nModuliSup As Integer, ByVal nModuliSupExt As Integer,
                              ByVal nModuliPtn As Integer, ByVal nModuliPtnExt As Integer, ByRef bUsaVar As Boolean, ByRef bUsaVarModuli As Boolean) As String
    Dim dtt As DataTable = oApp.DbFill("SELECT o.codditt, t.tb_descr FROM opditt o JOIN tabditt t ON t.codditt = o.codditt WHERE o.opnome = @p0 ORDER BY o.codditt", oApp.User.Nome)
    bUsaVar = dtt.Rows.Count > 1
    bUsaVarModuli = bUsaVar
    If dtt.Rows.Count = 0 Then Return ""
    If dtt.Rows.Count = 1 Then Return CStr(dtt.Rows(0)("codditt"))
    Return CLE__APP.Scegli(oApp.Tr(Me, 0, "Scegliere la ditta"), dtt, strDitta)
  End Function

  Public Function SetCaptionDitt(ByVal strDitta As String, ByVal strCaption As String) As String
    Dim i As Integer = strCaption.IndexOf(" [")
    If i >= 0 Then strCaption = strCaption.Substring(0, i)
    Return strCaption & " [" & strDitta & "]"
  End Function

  ' Every module of every company is available.
  Public Function ModuliSupDittaDitt(ByVal strDitta As String) As Integer
    Return -1
  End Function

  Public Function ModuliExtDittaDitt(ByVal strDitta As String) As Integer
    Return -1
  End Function

  Public Function Remoting(ByVal strProgramma As String, ByVal strServer As String, ByVal strPorta As String) As Boolean
    Return False
  End Function
End Class
