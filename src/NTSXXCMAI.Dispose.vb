' Handles teardown of the user control and declares its child widgets as fields. Dispose releases
' the ceXxvmai object first, then the designer component container, and finally the base class
' inside a Finally block. Each widget field is declared WithEvents, so its events can be bound
' with Handles clauses.
Imports System.ComponentModel.Design
Imports System.Data.SqlClient
Imports SytaVan.BETypes
Imports SytaVan.BEConstants
Imports SytaVan.BEErrorDialog
Imports SytaVan.BEUtils

Partial Public Class NTSXXCMAI
    Inherits SOLNONEXUserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' ceXxvmai is released only on an explicit Dispose call, where disposing is True, and
        ' before the base class cleans up the control.
        If disposing AndAlso Not ceXxvmai Is Nothing Then
            ceXxvmai.Dispose()
        End If
        ' The reference is cleared on both paths. When disposing is False, as on a finalizer call,
        ' the field is dropped without its Dispose being called.
        ceXxvmai = Nothing

        ' The Finally block makes sure MyBase.Dispose still runs if disposing the component
        ' container throws.
        Try
            ' The container can be Nothing, so it is checked before use. It is disposed only on
            ' the explicit path, like ceXxvmai.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing flag is passed on, so the base class can apply the same split
            ' between the explicit and finalizer paths.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Each widget is declared with a SOLNONEX wrapper type, and the name prefix tracks that type:
    ''' pn for panels, lb for labels, ed for text boxes, cb for combo boxes, ck for check boxes.
    ''' </summary>
    Public WithEvents pnFiltroConto As SOLNONEXPanel
    Public WithEvents lbFiltroConto As SOLNONEXLabel
    Public WithEvents edFiltroConto As SOLNONEXTextBoxNum
    Public WithEvents cbFiltroConto As SOLNONEXComboBox
    Public WithEvents lbDittaConto As SOLNONEXLabel
    Public WithEvents ckNoCartelle As SOLNONEXCheckBox
    Public WithEvents tlbFiltroDoc As SOLNONEXBarMenuItem
    Public WithEvents pnFiltroDoc As SOLNONEXPanel
    Public WithEvents ckNoCartDoc As SOLNONEXCheckBox
    Public WithEvents lbVisSolo As SOLNONEXLabel
    Public WithEvents cmdApplicaDoc As SOLNONEXButton
    Public WithEvents cmdRimuoviDoc As SOLNONEXButton
    Public WithEvents lbXx_codchia As SOLNONEXLabel
    Public WithEvents edEm_codchia As SOLNONEXTextBoxNum
    Public WithEvents lbXx_descont As SOLNONEXLabel
    Public WithEvents lbXx_numcontr As SOLNONEXLabel
    Public WithEvents edEm_numcontr As SOLNONEXTextBoxNum
    Public WithEvents lbXx_codoppo As SOLNONEXLabel
    Public WithEvents edEm_codoppo As SOLNONEXTextBoxNum
    Public WithEvents lbXx_attivita As SOLNONEXLabel
    Public WithEvents edEm_codcrac As SOLNONEXTextBoxNum
    Public WithEvents edEm_anno As SOLNONEXTextBoxNum
    Public WithEvents lbXx_anno As SOLNONEXLabel
    Public WithEvents edEm_vers As SOLNONEXTextBoxNum
    Public WithEvents lbXx_vers As SOLNONEXLabel
    Public WithEvents lbXx_numord As SOLNONEXLabel
    Public WithEvents edEm_numord As SOLNONEXTextBoxNum
    Public WithEvents edEm_serie As SOLNONEXTextBoxStr
    Public WithEvents lbXx_serie As SOLNONEXLabel
    Public WithEvents lbOppo As SOLNONEXLabel
    Public WithEvents lbAttivita As SOLNONEXLabel
    Public WithEvents lbXx_deschia As SOLNONEXLabel
    Public WithEvents pnDoc As SOLNONEXPanel
    Public WithEvents pnOpportun As SOLNONEXPanel
    Public WithEvents pnAttivit As SOLNONEXPanel
    Public WithEvents pnChiam As SOLNONEXPanel
    Public WithEvents pnContr As SOLNONEXPanel
    Public WithEvents cbTipork As SOLNONEXComboBox
    Public WithEvents edConto As SOLNONEXTextBoxNum
    Public WithEvents edEm_numrata As SOLNONEXTextBoxNum
    Public WithEvents lbConto As SOLNONEXLabel
    Public WithEvents lbXx_numrata As SOLNONEXLabel
    ''' <summary>
    ''' Toolbar entries are fields of bar item types rather than standard Windows Forms controls.
    ''' </summary>
    Public WithEvents tlbCancEmail As SOLNONEXBarButtonItem
    Public WithEvents tlbSpostaEmail As SOLNONEXBarButtonItem
    ''' <summary>
    ''' This is a Windows Forms Timer, so its Tick event is raised on the UI thread and handlers may
    ''' touch the controls directly.
    ''' </summary>
    Public WithEvents tmLetta As System.Windows.Forms.Timer
    Public WithEvents tlbStampa As SOLNONEXBarButtonItem
    ''' <summary>
    ''' The grid, its view and each grid column are separate fields, so code can reach a specific
    ''' column without looking it up by name.
    ''' </summary>
    Public WithEvents grInvio As SOLNONEXGrid
    Public WithEvents grvInvio As SOLNONEXGridView
    Public WithEvents emi_letta As SOLNONEXGridColumn
    Public WithEvents emi_prior As SOLNONEXGridColumn
    Public WithEvents emi_mailserver As SOLNONEXGridColumn
    Public WithEvents emi_cartella As SOLNONEXGridColumn
    Public WithEvents emi_nomemitt As SOLNONEXGridColumn
    Public WithEvents emi_mitt As SOLNONEXGridColumn
    Public WithEvents emi_oggetto As SOLNONEXGridColumn
    Public WithEvents emi_dtorsent As SOLNONEXGridColumn
    Public WithEvents emi_inoltrrepl As SOLNONEXGridColumn
    Public WithEvents emi_codcrac As SOLNONEXGridColumn
    Public WithEvents emi_tipork As SOLNONEXGridColumn
    Public WithEvents emi_anno As SOLNONEXGridColumn
    Public WithEvents emi_serie As SOLNONEXGridColumn
    Public WithEvents emi_numord As SOLNONEXGridColumn
    Public WithEvents emi_vers As SOLNONEXGridColumn

End Class
