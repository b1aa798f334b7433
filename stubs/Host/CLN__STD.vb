' Stand-in for the ERP host's standard function module (CLN__STD): conversions, SQL quoting,
' error handling, loading the module's entity by name and the custom-class hook.
Imports System.Globalization
Imports System.IO
Imports System.Reflection

Public Module CLN__STD
  Public Const SerieMaxLen As Integer = 3
  ' The ERP's empty date.
  Public ReadOnly DataVuota As New Date(1900, 1, 1)
  Private ReadOnly ciIta As New CultureInfo("it-IT")

  Public Function NTSCStr(ByVal o As Object) As String
    If o Is Nothing OrElse o Is DBNull.Value Then Return ""
    Return CStr(o)
  End Function

  Private Function Numero(ByVal o As Object) As Decimal
    If o Is Nothing OrElse o Is DBNull.Value Then Return 0
    If TypeOf o Is String Then
      Dim d As Decimal
      If Decimal.TryParse(CStr(o), NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
      If Decimal.TryParse(CStr(o), NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
      Return 0
    End If
    Return CDec(o)
  End Function

  Public Function NTSCInt(ByVal o As Object) As Integer
    Return CInt(Numero(o))
  End Function

  Public Function NTSCDec(ByVal o As Object) As Decimal
    Return Numero(o)
  End Function

  ' Dates, and text in the current or the Italian format; anything else gives the empty date.
  Public Function NTSCDate(ByVal o As Object) As Date
    If TypeOf o Is Date Then Return CDate(o)
    Dim d As Date
    Dim s As String = NTSCStr(o)
    If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(s, ciIta, DateTimeStyles.None, d) Then Return d
    Return DataVuota
  End Function

  ' A date written dd/mm/yyyy.
  Public Function IntSetDate(ByVal strData As String) As Date
    Return Date.Parse(strData, ciIta)
  End Function

  ' A quoted literal for DataTable.Select / BindingSource.Filter: it's -> 'it''s'.
  Public Function CStrSQL(ByVal o As Object) As String
    Return "'" & NTSCStr(o).Replace("'", "''") & "'"
  End Function

  ' Hours with hundredths to hours with minutes: 9.50 -> 9.30.
  Public Function ConvOra100Ora60(ByVal nOra As Decimal) As Decimal
    Dim nOre As Decimal = Math.Truncate(nOra)
    Return nOre + Math.Round((nOra - nOre) * 0.6D, 2)
  End Function

  Public Function CalcolaMD5(ByVal strTesto As String) As String
    Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
      Return String.Concat(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(strTesto)).Select(Function(b) b.ToString("x2")))
    End Using
  End Function

  ' Logs the error to strErrorLogFile, shows it (bShow) and returns its text.
  Public Function GestError(ByVal ex As Exception, ByVal oForm As Object, Optional ByVal strInfo As String = "", Optional ByVal strInfoError As String = "",
                            Optional ByVal strErrorLogFile As String = "", Optional ByVal bShow As Boolean = True) As String
    Dim strTesto As String = If(String.IsNullOrEmpty(strInfo), "", strInfo & vbCrLf) & ex.Message
    Dim strNome As String = If(TypeOf oForm Is Control, CType(oForm, Control).Name, NTSCStr(oForm))
    Try
      If strErrorLogFile <> "" Then File.AppendAllText(strErrorLogFile, Now.ToString("s") & " " & strNome & " " & strInfoError & vbCrLf & ex.ToString & vbCrLf)
    Catch
    End Try
    If bShow Then CLE__APP.MostraMessaggio(strTesto, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Return strTesto
  End Function

  ' Loads the entity assembly strBE and creates SytaVan.CL + strBE without its first letter
  ' ("BEXXCMAI" -> SytaVan.CLEXXCMAI).
  Public Function NTSIstanziaDll(ByVal strServerDir As String, ByVal strNetDir As String, ByVal strBN As String, ByVal strBE As String,
                                 ByRef Obj As Object, ByRef strErrore As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String,
                                 ByVal strRemotePort As String) As Boolean
    Try
      Obj = Activator.CreateInstance(Assembly.Load(strBE).GetType("SytaVan.CL" & strBE.Substring(1), True))
      Return True
    Catch ex As Exception
      strErrore = ex.Message
      Return False
    End Try
  End Function

  ' Lets a custom class replace the method: when it has a method of that name, its result goes to oOut.
  Public Function CheckInvokeCustomFunction(ByVal oCustomClass As Object, ByVal oChiamante As Object, ByVal oMetodo As MethodBase,
                                            ByVal aParam As ArrayList, ByRef oOut As Object) As Boolean
    If oCustomClass Is Nothing Then Return False
    Dim mi As MethodInfo = oCustomClass.GetType().GetMethod(oMetodo.Name)
    If mi Is Nothing Then Return False
    oOut = mi.Invoke(oCustomClass, aParam.ToArray())
    Return True
  End Function
End Module
