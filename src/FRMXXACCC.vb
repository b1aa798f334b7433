' Edits the rows of the "ACCCRM" table in a grid, while a CLEXXCMAI entity object does the
' loading, saving and restoring. Init stores the menu, application, call parameters and company,
' and InitEntity attaches the entity and subscribes to its RemoteEvent. Both must run before Load,
' which calls the entity. Load builds the controls, opens the dataset and binds it to the grid
' through a BindingSource. The first activation then picks the company. Salva is the single save
' gate, shared by the save button, by leaving an edited grid row and by closing the form.
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__BASE
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__EVNT
Imports SytaVan.CLE__LOGIN
Imports SytaVan.CLE__MENU
Imports BEXXCMAI.CLC_XXCMAI_TextSQL
Imports BEXXCMAI.CLC_XXCMAI_Dizionario
Imports DevExpress.XtraProgressBar
Imports SytaVan.CFC__CRIPT
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports BEXXCMAI

Partial Public Class FRMXXACCC

#Region "Declare"

    ''' <summary>
    ''' Set only by InitEntity. Load dereferences it at once, so InitEntity must run before the form
    ''' loads.
    ''' </summary>
    Public oCleCmai As CLEXXCMAI
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Receives its tables from oCleCmai.Apri during Load. Only the "ACCCRM" table is bound and
    ''' saved here.
    ''' </summary>
    Public dsAccc As DataSet
    ''' <summary>
    ''' Sits between the table and the grid. Its Position and Filter are what the entity's
    ''' Ripristina uses to find the row to restore.
    ''' </summary>
    Public dcAccc As New BindingSource
    ''' <summary>
    ''' Holds the text returned by the most recent GestError call in this form.
    ''' </summary>
    Public strMsg As String = ""

#End Region
#Region "New"
    ''' <summary>
    ''' Module values passed unchanged to oMenu.CambioDitta by LeggiDatiDitta. They are exposed only
    ''' through read-only properties, so outside code cannot alter what is sent.
    ''' </summary>
    Private Moduli_P As Integer = 0
    Private ModuliExt_P As Integer = 32
    Private ModuliSup_P As Integer = 40
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property
    ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property
    ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property
    ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property
    ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property
    ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Menu must not be Nothing, because its App is read at once. An empty Ditta falls back to the
    ''' application's company. The form's designed size becomes its minimum size, so the layout
    ''' cannot shrink below it. The function always returns True.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, _
                   Optional ByVal Ditta As String = "", _
                   Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        InitializeComponent()
        Me.MinimumSize = Me.Size
        Return True
    End Function
    ''' <summary>
    ''' Each call adds another handler, so calling it twice would run GestisciEventiEntity twice per
    ''' event.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
        Me.oCleCmai = cleCmai
        AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

#End Region

    ''' <summary>
    ''' The False and True calls to InitControlsBeginEndInit bracket all control setup, and the
    ''' closing call runs even after a logged error.
    ''' </summary>
    Public Overridable Sub InitControls()
        Me.InitControlsBeginEndInit(Me, False)
        ' Failures while assigning icon paths are swallowed by the inner Try, so a missing image
        ' directory does not stop the rest of the setup.
        Try
            Try
                Me.Cursor = Cursors.WaitCursor
                Me.tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
                Me.tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
                Me.tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
                Me.tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
                Me.tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.gif"
                Me.tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"
                Me.tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                Me.tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
            Catch ex As Exception

            End Try

            tlbMain.NTSSetToolTip()

            grvAccc.NTSSetParam(oMenu, oApp.Tr(Me, 128865850390601520, "Griglia"))

            ' The operator column takes text up to 20 characters, is marked as required and offers
            ' the "ZOOMOPERAT" lookup.
            opcr_opnome.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128865915443821046, "Operatore"), 20, False)
            opcr_opnome.NTSSetRichiesto()
            opcr_opnome.NTSSetParamZoom("ZOOMOPERAT")

            ' Script hook that runs after the standard setup, so a script can override the
            ' settings above.
            NTSScriptExec("InitControls", Me, Nothing)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        Me.InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' The company is chosen on first activation, which comes after Load has opened the data.
    ''' </summary>
    Public Overridable Sub FRMXXACCC_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ActivatedFirst
        Try
            Me.LeggiDatiDitta()
        Catch ex As Exception 'Errore .... Loggare e continuare
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMXXACCC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitControls()
            ' If Apri fails, the grid is left unbound and GctlSetRoules is skipped.
            If oCleCmai.Apri(DittaCorrente, dsAccc) = False Then
                Exit Sub
            End If

            Me.dcAccc.DataSource = dsAccc.Tables("ACCCRM")

            ' Marks the freshly loaded rows as unchanged, so only later edits count as pending.
            dsAccc.AcceptChanges()
            Me.grAccc.DataSource = Me.dcAccc

            Me.GctlSetRoules()
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Closing is cancelled whenever Salva returns False, which covers a user cancel, a failed
    ''' check, a failed save or a logged exception.
    ''' </summary>
    Public Overridable Sub FRMXXACCC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Not Salva() Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Setting Allow to False keeps the focus on the current row until it is saved or discarded.
    ''' </summary>
    Public Overridable Sub grvAccc_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvAccc.NTSBeforeRowUpdate
        Try
            If Not Salva() Then
                e.Allow = False
            End If
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvAccc_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAccc.NTSFocusedRowChanged
        Try
            ' A focused row that already holds a non-blank operator has that cell locked. For a
            ' blank value, GctlSetVisEnab decides the state instead.
            If NTSCStr(grvAccc.GetFocusedRowCellValue(opcr_opnome)).Trim <> "" Then
                Me.opcr_opnome.Enabled = False
            Else
                GctlSetVisEnab(Me.opcr_opnome, False)
            End If
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            grvAccc.NTSNuovo("")
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' The row is removed through the BindingSource, and then the whole table is saved at
            ' once. If the delete is declined, nothing is written.
            If Not grvAccc.NTSDeleteRigaCorrente(dcAccc, True, Nothing) Then
                Exit Sub
            End If
            If Not oCleCmai.SalvaTabella(DittaCorrente, dsAccc.Tables("ACCCRM")) Then
                Exit Sub
            End If
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' Ripristina needs the position and filter of the current row. The Before and After
            ' calls wrap it, and the After step runs only when the entity call does not throw.
            If Not grvAccc.NTSRipristinaRigaCorrenteBefore(dcAccc, True) Then
                Exit Sub
            End If
            oCleCmai.Ripristina(dcAccc.Position, dcAccc.Filter)
            grvAccc.NTSRipristinaRigaCorrenteAfter()
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim strMessage As String = ""
        Try
            ' The error text goes into a local variable here, not into strMsg.
            NTSCallStandardZoom()
        Catch ex As Exception
            strMessage = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCambiaDitta_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCambioDitta.ItemClick
        Try
            Me.LeggiDatiDitta()
        Catch ex As Exception 'Errore .... Loggare e continuare
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Raises help through the ordinary F1 key handling instead of calling it directly.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Can close the form in two ways: when CambioDitta returns an empty company, or when the
    ''' entity cannot read that company's data.
    ''' </summary>
    Public Overridable Sub LeggiDatiDitta()
        Dim bUsaVar As Boolean = False
        Dim bUsaVarModuli As Boolean = False
        Dim dVariaz As Date = New Date
        Try

            ' Cambio ditta, passo anche eventuali moduli per applicare valori da tabella
            ' Moduli_P per il modulo presente sempre , ModuliExt_P per moduli facoltativi.
            ' Quindi si possono passare due tabelle per modulo, la tabella principale e una 
            ' tabella in estensione non necessaria, ma comune ad un secondo programma.

            DittaCorrente = oMenu.CambioDitta(oCallParams, DittaCorrente, "BNXXACCC", "", _
                                                Moduli, ModuliExt, ModuliSup, ModuliSupExt, _
                                                ModuliPtn, ModuliPtnExt, bUsaVar, bUsaVarModuli)
            ' An empty return closes the form, so no data is shown without a company.
            If DittaCorrente = "" Then
                Me.Close()
                Exit Sub
            End If

            ' The change-company button is shown only when both flags read back after CambioDitta
            ' are True. For example, bUsaVar True with bUsaVarModuli False hides it.
            If Not bUsaVar Or Not bUsaVarModuli Then
                Me.tlbCambioDitta.Enabled = False
                Me.tlbCambioDitta.Visible = False
            Else
                GctlSetVisEnab(Me.tlbCambioDitta, True)
            End If

            If Not Me.oCleCmai.LeggiDatiDitta(DittaCorrente) Then
                Me.Close()
                Exit Sub
            End If
            ' The caption is updated only after the entity has read the company, and default
            ' values are applied last.
            Me.Text = oMenu.SetCaptionDitt(DittaCorrente, Me.Text)

            Me.GctlApplicaDefaultValue(False)

        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the row was saved, discarded or needed no action. Returns False on cancel,
    ''' on a failed check or save, and on an exception, since the function then ends without a
    ''' Return and yields False.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Dim risp As DialogResult
        Try
            ' Commits the value still being typed in the active editor, so it is included in the
            ' save decision.
            ValidaLastControl()
            ' The current row and the entity's change flag decide the DialogResult that the cases
            ' below handle.
            risp = grvAccc.NTSSalvaRigaCorrente(dcAccc, oCleCmai.bHasChangesAccc, False)
            Select Case risp
                Case DialogResult.Yes
                    ' The checks run in a fixed order: control checks, then the entity's pre-save
                    ' test, then the table write. The first failure stops the save.
                    If Not Me.GctlControllaOutNotEqual() Then
                        Return False
                    End If
                    'check preSalva
                    If Not oCleCmai.TestPreSalva() Then
                        Return False
                    End If
                    If Not oCleCmai.SalvaTabella(DittaCorrente, dsAccc.Tables("ACCCRM")) Then
                        Return False
                    End If

                Case DialogResult.No
                    ' "No" discards the pending edits of the current row and still returns True,
                    ' so closing or moving to another row goes ahead.
                    oCleCmai.Ripristina(dcAccc.Position, dcAccc.Filter)

                Case DialogResult.Cancel
                    Return False

                ' Abort, and any result not listed here, falls through to return True with nothing
                ' saved.
                Case DialogResult.Abort
            End Select
            Return True
        Catch ex As Exception
            strMsg = GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

End Class
