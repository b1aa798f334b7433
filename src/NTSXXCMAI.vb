' Declares the state of a partial user control derived from SOLNONEXUserControl: a data set with
' two binding sources, popup menus, a parent form reference, Boolean flags, counters, string
' settings and toolbar components. No methods appear here, so every field is either Nothing,
' False, zero or the Date default until other code assigns it.
#Region " Imports "
Imports System
Imports <xmlns:ns="Outlook">
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient
Imports OutlookExtendedMAPI
Imports OpenPop.MIME
Imports OpenPop.MIME.Header
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Security
Imports SytaVan.CLN__STD
Imports System.Web
#End Region

Partial Public Class NTSXXCMAI
    Inherits SOLNONEXUserControl

#Region " Windows Form Designer generated code "
#End Region


    Public oCleCmai As CLEXXCMAI
    Public oCallParams As CLE__CLDP
    Public dsCmai As DataSet
    Public dcCmai As BindingSource
    Public dcInvio As BindingSource
    Public strOperat As String


#Region " Objects "

    Public oParent As FRM__CHIL
    Public mnuPopEmail As SOLNONEXPopupMenu
    Public mnuPopCartella As SOLNONEXPopupMenu
    Public mnuPopCartAltr As SOLNONEXPopupMenu

#End Region

#Region " Dati Membro "

    ' Dati utilizzati localmente per la gestione della form 
    Public bOnlyRead As Boolean
    Public strPostaInArrivo As String
    Public strPostaInviata As String
    Public strPostaInUscita As String
    Public strBozze As String
    Public strCestino As String
    Public strDittaFiltro As String
    ''' <summary>
    ''' Holds Date.MinValue, the default for Date, until something assigns it.
    ''' </summary>
    Public dtLastUpdatePostaInArrivo As Date
    Public arListaEmail As ArrayList
    Public bAbilitaCs As Boolean
    Public bCmaiAvviato As Boolean
    Public bLetta As Boolean
    Public bLettaAnteprima As Boolean
    Public bCalendario As Boolean
    Public bSalta As Boolean
    Public strEmailFiltro As String
    ''' <summary>
    ''' In Visual Basic the trailing As Integer applies to every name in the list, so all three
    ''' counters are Integer and start at 0.
    ''' </summary>
    Public lSelectionStart, lTimerCount, lTimerInvio As Integer
    Public bTvChanged As Boolean
    Public dttCount As DataTable
    Public bCmai As Boolean

#End Region

#Region " Components Designer "
    Private components As System.ComponentModel.IContainer
#End Region

#Region " Dati Membro "


    Public strMailDragDrop As String


#End Region

    Public bInCerca As Boolean
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these members; they stay Nothing until assigned, and
    ''' each new assignment moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents SolnonexBarManager1 As SOLNONEXBarManager
    Friend WithEvents SolnonexBarSubItem1 As SOLNONEXBarSubItem
    Friend WithEvents SolnonexBarButtonItem1 As SOLNONEXBarButtonItem
    Friend WithEvents SolnonexBarButtonItem3 As SOLNONEXBarButtonItem
    Friend WithEvents SolnonexBarButtonItem2 As SOLNONEXBarButtonItem
    Friend WithEvents SolnonexBarManager2 As SOLNONEXBarManager
    Friend WithEvents SolnonexBar1 As SOLNONEXBar
    Public strMD5Cartelle As String
    Public strMD5EmailLette As String
End Class
