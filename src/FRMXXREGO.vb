' Hosts a grid for editing mail rules, where each row pairs a mailbox, a condition and its value
' with an action and its value. The caller runs Init, then InitEntity, and then shows the form. On
' Load the form asks oCleCmai to open the rules into dsRego, builds the columns and binds the
' "REGOLE" table to the grid through dcRego. Toolbar and grid events then edit that table, and
' saving or applying rules is handed back to oCleCmai. Every handler sends exceptions to
' CLN__STD.GestError instead of letting them escape.
Imports System.Windows.Forms

Partial Public Class FRMXXREGO
    Inherits FRM__CHIL

    Public oCleCmai As CLEXXCMAI

    Public oPar As CLE__CLDP

    ''' <summary>
    ''' Filled by oCleCmai.ApriRegole on Load; RejectChanges on the Ripristina button works on the
    ''' whole DataSet.
    ''' </summary>
    Public dsRego As New DataSet
    Public dcRego As New BindingSource
    Public bOk As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs here, so the controls exist only after Init has been called. When
    ''' an exception occurs, Return True is skipped and the function ends with its default value,
    ''' False.
    ''' </summary>
    Public Overloads Function Init(ByRef Menu As CLE__MENU, _
                        ByRef Param As CLE__CLDP, _
                        Optional ByVal Ditta As String = "", _
                        Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        Try
            'Inizializzo oggetti
            oMenu = Menu
            oApp = oMenu.App
            oPar = Param

            ' An empty Ditta means the company from oApp.Ditta is used.
            If Ditta <> "" Then
                DittaCorrente = Ditta
            Else
                DittaCorrente = oApp.Ditta
            End If

            'Componenti ereditate
            InitializeComponent()

            'Ridimensiono MinimumSize sul size corrente della form
            Me.MinimumSize = Me.Size

            Return True

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' Must run before the form loads, because Load calls oCleCmai.ApriRegole. Each call adds one
    ''' more RemoteEvent subscription to GestisciEventiEntity.
    ''' </summary>
    Public Overridable Shadows Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
        Me.oCleCmai = cleCmai
        AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity

    End Sub


    ''' <summary>
    ''' dttCmb is the mailbox list from ApriRegole; the condition and action tables are built
    ''' locally by CaricaCombo.
    ''' </summary>
    Public Overridable Overloads Sub InitControls(ByVal dttCmb As DataTable)
        Dim dttCond As New DataTable
        Dim dttAzione As New DataTable

        Try

            'Carica combo di cond e azione
            CaricaCombo(dttCond, dttAzione)

            'Carico Icone Della Toolbar
            tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
            tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
            tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
            tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
            tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.gif"
            tlbApplica.GlyphPath = oApp.ChildImageDir & "\elabora.gif"
            tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
            tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"


            'GRIGLIA
            grvRegole.NTSSetParam(oMenu, oApp.Tr(Me, 129122718511718750, "Regole"))

            re_email.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129127739151581698, "E-mail"), dttCmb, "em_email", "em_email")
            re_cond.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129122718511875000, "Condizione"), dttCond, "val", "cod")
            re_valcond.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129122718512031250, "Valore Condizione"), 0, True)


            re_azione.NTSSetParamCMB(oMenu, oApp.Tr(Me, 129122718512187500, "Azione"), dttAzione, "val", "cod")
            re_valazione.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129122718512343750, "Valore condizione"), 0, True)
            ' Starts as True; grvRegole_NTSRowColChange then sets it for each focused row.
            re_valazione.NTSForzaVisZoom = True

            ' With one mailbox or none, the E-mail column offers no real choice and is hidden. For
            ' example, one row gives 1 <= 1, so the column is hidden.
            If dttCmb.Rows.Count <= 1 Then
                Me.re_email.Visible = False
            End If


            'Eventi aggiuntivi column script.  
            NTSScriptExec("InitControls", Me, Nothing)

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try
    End Sub


    ''' <summary>
    ''' Builds fixed code/description pairs. The codes ("DOM", "IND", and so on) are what rule rows
    ''' store in re_cond and re_azione, and "SPO" is the only action. AcceptChanges leaves the rows
    ''' Unchanged.
    ''' </summary>
    Public Overridable Overloads Sub CaricaCombo(ByRef dttCond As DataTable, ByRef dttAzione As DataTable)
        Try
            dttCond.Columns.Add("cod", GetType(String))
            dttCond.Columns.Add("val", GetType(String))
            dttCond.Rows.Add("DOM", "Ricevuta dal dominio")
            dttCond.Rows.Add("IND", "Con indirizzo del mittente")
            dttCond.Rows.Add("INA", "Con indirizzo in A")
            dttCond.Rows.Add("INC", "Con indirizzo in Cc")
            dttCond.Rows.Add("TOG", "Testo nell'oggetto (*)")

            dttCond.AcceptChanges()


            dttAzione.Columns.Add("cod", GetType(String))
            dttAzione.Columns.Add("val", GetType(String))
            dttAzione.Rows.Add("SPO", "Sposta nella cartella")
            dttAzione.AcceptChanges()

        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Overloads Sub FRMXXREGO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dttCmb As New DataTable
        Try
            ' If opening fails, the form stays without column setup and without a data source.
            If Not oCleCmai.ApriRegole(dsRego, dttCmb) Then Exit Sub

            InitControls(dttCmb)

            ' The controls are set up by InitControls before the table is bound.
            dcRego.DataSource = dsRego.Tables("REGOLE")
            grRegole.DataSource = dcRego

            GctlSetRoules()
            GctlApplicaDefaultValue(False)

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub grvRegole_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvRegole.NTSBeforeRowUpdate
        Try
            ' Setting Allow to False keeps the grid on the edited row when saving fails.
            If Not oCleCmai.SalvaRegole() Then e.Allow = False

        Catch err As Exception
            CLN__STD.GestError(err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub


    Public Overridable Overloads Sub grvRegole_NTSRowColChange(ByVal sender As Object, ByRef e As NTSRowColChangeEventArgs) Handles grvRegole.NTSRowColChange
        Dim strAzione As String
        Try
            If grvRegole.NTSGetCurrentDataRow Is Nothing Then Exit Sub

            ' The zoom on the action value is shown only for "SPO", the move-to-folder action. Any
            ' other code, including an empty one, hides it.
            strAzione = NTSCStr(grvRegole.NTSGetCurrentDataRow("re_azione"))
            If strAzione = "SPO" Then

                'visualizza lo zoom
                re_valazione.NTSForzaVisZoom = True
            Else
                re_valazione.NTSForzaVisZoom = False
            End If

        Catch ex As Exception
            CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick

        Try

            grvRegole.NTSNuovo("")

        Catch err As Exception
            CLN__STD.GestError(err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick

        Try
            oCleCmai.SalvaRegole()

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick

        Try
            ' Undoes every uncommitted change in dsRego, including new rows and deletions not yet
            ' saved.
            dsRego.RejectChanges()

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick

        Try
            If grvRegole.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            ' Delete only marks the row, so SalvaRegole is called at once to save the deletion
            ' without waiting for the Salva button.
            grvRegole.NTSGetCurrentDataRow.Delete()


            oCleCmai.SalvaRegole()


        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim frmXXCmaiScar As FRMXXSCAR
        Dim Param As New CLE__CLDP
        frmXXCmaiScar = Nothing
        Dim strAzione As String
        Try
            If grvRegole.NTSGetCurrentDataRow Is Nothing Then Exit Sub

            ' The dialog is created before the column and action checks. The Finally block
            ' disposes it on every path, including each Exit Sub.
            frmXXCmaiScar = NTSNewFormModal("FRMXXSCAR")


            ' The zoom does something only when the focus is on the action value of a "SPO" rule;
            ' in any other case it does nothing.
            If grvRegole.FocusedColumn.Name = "re_valazione" Then
                strAzione = NTSCStr(grvRegole.NTSGetCurrentDataRow("re_azione"))
                If strAzione = "SPO" Then
                    ' The row's mailbox is passed to the folder dialog as strPar1.
                    Param.strPar1 = NTSCStr(grvRegole.NTSGetCurrentDataRow("re_email"))
                    'Init
                    If Not frmXXCmaiScar.Init(oMenu, Param, DittaCorrente, Nothing) Then Exit Sub
                    frmXXCmaiScar.InitEntity(oCleCmai)

                    frmXXCmaiScar.ShowDialog(Me)
                    If Not frmXXCmaiScar.bOk Then Exit Sub
                    ' Builds a display string from the chosen folder, company and mail. For
                    ' example, folder "Archivio", company "D1" and mail "M1" give "Archivio
                    ' (Ditta:D1 - Mail:M1)".
                    grvRegole.NTSGetCurrentDataRow("re_valazione") = frmXXCmaiScar.strCartella & " (" & oApp.Tr(Me, 129128769743988992, "Ditta:") & frmXXCmaiScar.strDitta & oApp.Tr(Me, 129138920326718750, " - Mail:") & frmXXCmaiScar.strEmail & ")"
                    grvRegole.RefreshData()
                End If

            End If

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        Finally
            If Not frmXXCmaiScar Is Nothing Then
                frmXXCmaiScar.Dispose()
            End If
            frmXXCmaiScar = Nothing
        End Try
    End Sub


    Public Overridable Overloads Sub tlbApplica_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApplica.ItemClick

        Try
            ' Runs before the confirmation, so it happens even when the user answers No.
            ValidaLastControl()

            If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129194182259215168, "Applico le regole alle e-mail attualmente presenti nella cartella 'Posta in arrivo'?")) <> DialogResult.Yes Then Exit Sub

            ' Nothing is saved here; ApplicaRegole works from the state oCleCmai holds.
            oCleCmai.ApplicaRegole()
            oApp.MsgBoxInfo(oApp.Tr(Me, 129194182676726056, "Le regole sono state applicate"))

        Catch err As Exception
            CLN__STD.GestError(err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub


    Public Overridable Overloads Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick

        Try

            ' Sends a simulated F1 key press, so help opens through the form's normal F1 handling.
            SendKeys.Send("{F1}")

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

    Public Overridable Overloads Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick

        Try

            Me.Close()

        Catch Err As Exception
            CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Try
        End Try

    End Sub

End Class
