Partial Public Class NTSXXCMAI
    Inherits SytaVan.NTSUserControl

    Public WithEvents edCampagna As SytaVan.NTSTextBoxNum
    Public WithEvents lbDesCampagna As SytaVan.NTSLabel

    Private _strDittaInUso As String
    Public Property strDittaInUso() As String
        Get
            Return _strDittaInUso
        End Get
        Set(ByVal Value As String)
            If Value.Contains("@") Then
                Dim arWork() As String = Value.Split(New String() {" - "}, StringSplitOptions.RemoveEmptyEntries)
                If arWork.Length = 1 Then
                    If oParent IsNot Nothing Then Value = oParent.DittaCorrente
                Else
                    Value = arWork(1).Trim
                End If
                If Value.Contains("@") Then Value = "" '  non riuscito
            End If
            If Value = "" AndAlso oParent IsNot Nothing Then Value = oParent.DittaCorrente
            _strDittaInUso = Value
        End Set
    End Property


    Public WithEvents pnTutto As SytaVan.NTSPanel
    Public WithEvents tvCartelle As SytaVan.NTSTreeView
    Public WithEvents grCmai As SytaVan.NTSGrid

    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents em_oggetto As SytaVan.NTSGridColumn
    Public WithEvents em_mitt As SytaVan.NTSGridColumn
    Public WithEvents em_nomemitt As SytaVan.NTSGridColumn
    Public WithEvents em_prior As SytaVan.NTSGridColumn
    Public WithEvents em_letta As SytaVan.NTSGridColumn
    Public WithEvents em_codcrac As SytaVan.NTSGridColumn
    Public WithEvents em_tipork As SytaVan.NTSGridColumn
    Public WithEvents em_serie As SytaVan.NTSGridColumn
    Public WithEvents em_numord As SytaVan.NTSGridColumn
    Public WithEvents em_anno As SytaVan.NTSGridColumn
    Public WithEvents em_vers As SytaVan.NTSGridColumn
    Public WithEvents em_ogprogr As SytaVan.NTSGridColumn
    Public WithEvents em_codoppo As SytaVan.NTSGridColumn
    Public WithEvents em_opmitt As SytaVan.NTSGridColumn
    Public WithEvents em_leadmitt As SytaVan.NTSGridColumn
    Public WithEvents em_dtorsent As SytaVan.NTSGridColumn
    Public WithEvents em_inoltrrepl As SytaVan.NTSGridColumn
    Public WithEvents em_cartella As SytaVan.NTSGridColumn
    Public WithEvents em_mailserver As SytaVan.NTSGridColumn
    Public WithEvents xx_sel As SytaVan.NTSGridColumn
    Public WithEvents xx_dest As SytaVan.NTSGridColumn
    Public WithEvents xx_nomedest As SytaVan.NTSGridColumn
    Public WithEvents xx_all As SytaVan.NTSGridColumn
    Public WithEvents xxi_all As SytaVan.NTSGridColumn
    Public WithEvents attivit As SytaVan.NTSGridColumn
    Public WithEvents colore As SytaVan.NTSGridColumn
    Public WithEvents tlbComponi As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRispondi As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRispondiATutti As SytaVan.NTSBarButtonItem
    Public WithEvents tlbInoltra As SytaVan.NTSBarButtonItem
    Public WithEvents tlbNoLetta As SytaVan.NTSBarButtonItem
    Public WithEvents NtsBarSubItem1 As SytaVan.NTSBarSubItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbEmail As SytaVan.NTSBarMenuItem
    Public WithEvents NtsBarButtonItem1 As SytaVan.NTSBarButtonItem
    Public WithEvents NtsBarButtonItem3 As SytaVan.NTSBarButtonItem
    Public WithEvents NtsBarButtonItem2 As SytaVan.NTSBarButtonItem
    Public WithEvents grvCmai As SytaVan.NTSGridView

    Public WithEvents pnTreeview As SytaVan.NTSPanel


    Public WithEvents NtsBarManager2 As SytaVan.NTSBarManager
    Public WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Public WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Public WithEvents NtsBar1 As SytaVan.NTSBar

End Class
