' Shows and edits, in a grid, the operators listed for a shared folder, each with a read-only
' flag. The caller must run Init to store the menu, application, parameters and company, then
' InitEntity to attach the CLEXXCMAI entity, because Load uses both. Load asks the entity to fill
' dttCond, and dcCond binds that table to the grid. Saving always goes through RecordSalva with
' the current company and oPar.strPar2. It is called from the save button, before a grid row is
' committed and when the form closes, and a failure in the last two keeps the row or the form
' open.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports SytaVan.CLN__STD

Partial Public Class FRMXXCOND
    Inherits FRM__CHIL

    ''' <summary>
    ''' Entity attached by InitEntity; it fills dttCond and saves, restores and bulk-updates its
    ''' rows.
    ''' </summary>
    Public oCleCmai As CLEXXCMAI
    ''' <summary>
    ''' Parameters stored by Init; strPar1 and strPar2 go to ListaOperat, and strPar2 is shown as
    ''' the folder in the label and passed to every RecordSalva.
    ''' </summary>
    Public oPar As CLE__CLDP

    ''' <summary>
    ''' Filled by ListaOperat during Load and shown in grCond through dcCond.
    ''' </summary>
    Public dttCond As New DataTable
    ''' <summary>
    ''' Sits between dttCond and the grid; its Position and Filter tell RecordRipristina which row
    ''' to restore.
    ''' </summary>
    Public dcCond As New BindingSource
    Public bOk As Boolean = False

#Region "Init"
    ''' <summary>
    ''' Returns True only when every step completes; on an exception the error is reported through
    ''' GestError and the result stays False. It must run before the form loads, since Load and the
    ''' handlers use oApp and oPar.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, _
                        ByRef Param As CLE__CLDP, _
                        Optional ByVal Ditta As String = "", _
                        Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Dim bRet As Boolean
        Try
            oMenu = Menu
            oApp = oMenu.App
            oPar = Param
            ' Ditta predefinita
            If Ditta <> "" Then
                DittaCorrente = Ditta
            Else
                DittaCorrente = oApp.Ditta
            End If

            ' Inizializza controlli
            InitializeComponent()

            ' Set after InitializeComponent so the form cannot be shrunk below its designed size.
            MinimumSize = Size
            bRet = True
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Must also be called before Load, which reads oCleCmai without a check; events raised by the
    ''' entity are routed to GestisciEventiEntity.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
        oCleCmai = cleCmai
        AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

#End Region

#Region "Inizializzazione del form"
    Public Overridable Sub InitControls()
        ' Paired with the True call at the end, which sits outside the Try so it runs even when
        ' setup throws.
        InitControlsBeginEndInit(Me, False)

        Dim dttStampante As New DataTable
        Try
            ' Setta immagini dei bottoni
            Try
                tlbSalva.GlyphPath = oApp.ChildImageDir & "\recagg.gif"
                tlbCancella.GlyphPath = oApp.ChildImageDir & "\recdelete.gif"
                tlbRipristina.GlyphPath = oApp.ChildImageDir & "\recrestore.gif"
                tlbNuovo.GlyphPath = oApp.ChildImageDir & "\recnew.gif"
                tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"
                tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
            Catch ex As Exception
            End Try

            ' ToolTip
            tlbMain.NTSSetToolTip()

            grvCond.NTSSetParam(oMenu, oApp.Tr(Me, 128934356954537766, "Seleziona cartella"))
            eda_operat.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128934356954694020, "Nome operatore"), 0, True)
            eda_operat.NTSSetParamZoom("ZOOMOPERAT")
            ' The check box stores "S" when checked and "N" when not, the same values
            ' TuttiSolaLettura writes to all rows.
            eda_readonly.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128934356954850274, "Sola lettura"), "S", "N")

            ' Applicazione delle Rules per l'impostazione dei permessi di visibilità e sola lettura dei campi
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

#End Region

#Region "Load form"
    Public Overridable Sub FRMXXCOND_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Controls are configured first, so they are ready even when oPar is missing and
            ' loading stops below.
            InitControls()

            If oPar Is Nothing Then Exit Sub
            lbCartella.Text = oApp.Tr(Me, 128987762723069067, _
                                      "Cartella condivisa: |" & oPar.strPar2 & "|")
            If oCleCmai.bCondividiSottocartelle Then
                lbCartella.Text &= oApp.Tr(Me, 130898112879329859, " e tutte le sottocartelle")
            End If
            ' If the list cannot be read, the grid stays unbound and the rules are not refreshed.
            If Not oCleCmai.ListaOperat(DittaCorrente, oPar.strPar1, oPar.strPar2, dttCond) Then Exit Sub
            dcCond.DataSource = dttCond
            grCond.DataSource = dcCond
            ' Aggiorna le Rules dopo la apertura
            GctlSetRoules()

        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMXXCOND_FormClosing(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                Handles Me.FormClosing
        Try
            ' A failed save cancels the close so edits are not lost; tlbEsci closes the form and
            ' so also passes through here.
            If Not oCleCmai.RecordSalva(DittaCorrente, oPar.strPar2) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

#Region " Gestione toolbar "
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Close()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        Try
            SendKeys.SendWait("{F1}")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            ' The result is not checked here, so a failed save leaves the form as it is without
            ' any further step.
            oCleCmai.RecordSalva(DittaCorrente, oPar.strPar2)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            grvCond.NTSNuovo("")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' The restore runs only if the grid's before-check agrees; the After call then
            ' refreshes the grid on the restored row.
            If grvCond.NTSRipristinaRigaCorrenteBefore(dcCond, True) Then
                oCleCmai.RecordRipristina(dcCond.Position, dcCond.Filter)
                grvCond.NTSRipristinaRigaCorrenteAfter()
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            If Not grvCond.NTSDeleteRigaCorrente(dcCond, True, Nothing) Then Exit Sub
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSolaLettura_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSolaLettura.ItemClick
        Try
            ' Sets the flag to "S" on all rows; RefreshData is needed so the grid shows the values
            ' changed in the entity.
            oCleCmai.TuttiSolaLettura("S")
            grvCond.RefreshData()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbNoSolaLettura_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNoSolaLettura.ItemClick
        Try
            oCleCmai.TuttiSolaLettura("N")
            grvCond.RefreshData()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
#End Region

#Region " Gestione eventi grid "
    Public Overridable Sub grvCond_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvCond.NTSBeforeRowUpdate
        Try
            ' Controlli
            If Not oCleCmai.RecordSalva(DittaCorrente, oPar.strPar2) Then
                ' Refusing the update keeps the edited row in the grid instead of committing
                ' values the entity would not save.
                e.Allow = False
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

End Class
