' A selection dialog that lists folders from the CLEXXCMAI entity, lets the user narrow them by
' mail server and by text, and returns the chosen folder through public fields. The caller runs
' Init, then InitEntity, then shows the form. Load sets up the controls, fills dttScar through the
' entity, binds it to the grid through dcScar and fills the two combos. Filters change only
' dcScar.Filter, so dttScar always keeps the full list. Confirming stores the folder, company and
' mail server and sets bOk before closing, so the caller reads bOk to tell a confirm from an exit.
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Public Class FRMXXSCAR
    Inherits FRM__CHIL

#Region " Componenti CL "
    ''' <summary>
    ''' Must be set by InitEntity before the form loads, because Load and CaricaCombo call it with
    ''' no null check.
    ''' </summary>
    Public oCleCmai As CLEXXCMAI
#End Region

#Region " Variabili Private "
    ''' <summary>
    ''' Load uses dPar1 as the level, strPar1 as the e-mail and strPar2 as the company in use,
    ''' passes strPar3 only to ListaCartelle, and uses strPar4 as the company for the combo.
    ''' </summary>
    Public oPar As CLE__CLDP
    Public dttScar As New DataTable
    Public dcScar As New BindingSource
    Public strEmail As String = ""
    Public strCartella As String = ""
    Public strDitta As String = ""
    ''' <summary>
    ''' Stays False unless cmdConferma_Click gets through to Close, so leaving with cmdEsci or the
    ''' window box returns False.
    ''' </summary>
    Public bOk As Boolean = False

#End Region

#Region " Metodi Friend "
    '---------------------------------------------------------------------------------------
    ' Procedure	: Init
    ' DateTime	: 10/03/2006
    ' Purpose	: Procedure di inizializzazione
    '---------------------------------------------------------------------------------------
    '
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Try

            oMenu = Menu
            oApp = oMenu.App
            oPar = Param
            ' An empty Ditta falls back to the application's current company.
            If Ditta <> "" Then
                DittaCorrente = Ditta
            Else
                DittaCorrente = oApp.Ditta
            End If

            InitializeComponent()
            ' Taken after InitializeComponent, so the form cannot be shrunk below its designed
            ' size.
            MinimumSize = Size

            ' Reached only if nothing threw, so on error the function returns its default False
            ' after GestError logs it.
            Init = True

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function


    ''' <summary>
    ''' Inizializza l'entity.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
        oCleCmai = cleCmai
        ' AddHandler has no guard, so calling InitEntity twice delivers each entity event twice.
        AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

#End Region

#Region " Metodi Form "
    '-------------------------------------------------------------------------------
    Public Overridable Sub InitControls()

        InitControlsBeginEndInit(Me, False)
        Dim dttDocu As New DataTable
        Try

            ''Impongo che non possa aggiungere modificare cancellare
            grvScar.NTSAllowDelete = False
            ' Together these make the grid read-only, since the list is only for picking.
            grvScar.NTSAllowInsert = False
            grvScar.NTSAllowUpdate = False

            grvScar.NTSSetParam(oMenu, (oApp.Tr(Me, 128934356954537766, "Seleziona cartella")))


            ed_cartella.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128934356954694020, "Cartella"), 0, True)
            codditt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128934356954850274, "Ditta"), 0, True)

            cbDitta.NTSSetParam(oApp.Tr(Me, 129138133844239430, "Ditta"))
            cbEmail.NTSSetParam(oApp.Tr(Me, 129138133844395683, "E-mail"))
            edRicerca.NTSSetParam(oMenu, oApp.Tr(Me, 129138135688493589, "Ricerca"), 0)


            '<NTS script="InitControls">Codice aggiunto dallo Scripter</NTS>

            NTSScriptExec("InitControls", Me, Nothing)


        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

        ' Outside the Try, so the end-init call runs even when setup fails.
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub FRMXXSCAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            InitControls()

            ' With no parameters the controls are set up but the grid and combos stay empty.
            If oPar Is Nothing Then
                Exit Sub
            End If

            ' On False the grid stays unbound and the combos are never filled.
            If oCleCmai.ListaCartelle(oPar.strPar1, NTSCInt(oPar.dPar1), dttScar, oPar.strPar2, oPar.strPar3) = False Then Exit Sub

            ' Marks the loaded rows as unchanged, so the list starts with no pending edits.
            dttScar.AcceptChanges()
            dcScar.DataSource = dttScar
            grScar.DataSource = dcScar


            ' Runs after binding, so any SelectedValueChanged fired while the combos fill filters
            ' an already bound dcScar.
            CaricaCombo(NTSCInt(oPar.dPar1), oPar.strPar1, oPar.strPar4, oPar.strPar2)

            GctlSetRoules()

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

#Region " Metodi Form Entity "

    ''' <summary>
    ''' The entity fills both tables with cod and val columns. A non-zero level, such as 1, cuts
    ''' each list to one row: the company in use and the given e-mail. Level 0 keeps every e-mail
    ''' and cuts the companies only when strDitta is not blank. The strEmail parameter hides the
    ''' field of the same name.
    ''' </summary>
    Public Overridable Sub CaricaCombo(ByVal lLivello As Integer, ByVal strEmail As String, ByVal strDitta As String, ByVal strDittaInUso As String)

        Dim dttEmail As New DataTable
        Dim dttDitta As New DataTable

        Try
            If oCleCmai.CaricaCombo(dttEmail, dttDitta) = False Then Exit Sub

            If lLivello <> 0 Then

                ' Clear keeps the columns, so the new row can be set by column name.
                dttDitta.Clear()
                dttDitta.Rows.Add()
                dttDitta.Rows(0)("val") = strDittaInUso
                dttDitta.Rows(0)("cod") = strDittaInUso

                dttEmail.Clear()
                dttEmail.Rows.Add()
                dttEmail.Rows(0)("val") = strEmail
                dttEmail.Rows(0)("cod") = strEmail

            Else

                If strDitta.Trim <> "" Then

                    dttDitta.Clear()
                    dttDitta.Rows.Add()
                    dttDitta.Rows(0)("val") = strDitta
                    dttDitta.Rows(0)("cod") = strDitta

                End If

            End If

            cbEmail.DataSource = dttEmail
            ' The filter handlers read SelectedValue, so the cod column is what they match against
            ' ed_mailserver.
            cbEmail.ValueMember = "cod"
            cbEmail.DisplayMember = "val"

            cbDitta.DataSource = dttDitta
            cbDitta.ValueMember = "cod"
            cbDitta.DisplayMember = "val"

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    Public Overridable Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
        Try
            strCartella = NTSCStr(grvScar.NTSGetCurrentDataRow()("ed_cartella"))

            ' Returns the form's current company, not the cbDitta selection.
            strDitta = DittaCorrente

            ' The list may lack a mail-server column, and then an empty e-mail is returned.
            If dttScar.Columns.Contains("ed_mailserver") Then
                strEmail = NTSCStr(grvScar.NTSGetCurrentDataRow()("ed_mailserver"))
            Else
                strEmail = ""
            End If

            bOk = True

            Close()
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEsci.Click
        Try
            Close()
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cbEmail_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEmail.SelectedValueChanged
        Try
            ' Rebuilds the filter from the mail server alone, which drops any text search already
            ' applied.
            dcScar.Filter = "ed_mailserver = " & CStrSQL(cbEmail.SelectedValue)
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cbDitta_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDitta.SelectedValueChanged
        Try


        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerca.Click
        Try
            ' The text is wrapped in % on both sides, so searching "arch" keeps every folder whose
            ' name contains "arch" anywhere, still within the selected mail server.
            dcScar.Filter = "ed_mailserver = " & CStrSQL(cbEmail.SelectedValue) & " AND " & "ed_cartella LIKE " & CStrSQL("%" & edRicerca.Text & "%")
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Try
            ' Clears the text search but keeps the mail-server filter.
            dcScar.Filter = "ed_mailserver = " & CStrSQL(cbEmail.SelectedValue)
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edRicerca_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles edRicerca.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then

                ' Runs the same search as the button, and the Nothing argument is harmless because
                ' cmdCerca_Click does not read it.
                cmdCerca_Click(Me, Nothing)

            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region
End Class
