' A child form edits a set of options: an editor font, a font size and six flags with e-mail
' related captions, all held in one DataTable that the entity object fills and saves. Init must
' run first, because it sets oMenu and oApp, which every later step uses. InitEntity must then
' supply the entity before the form loads, since Load calls oCleCmai.ApriOpzi. Load builds the
' controls and lists, loads the data and binds it through dcOpzi. Save and Restore only act when
' the entity's bHasChangesOpzi flag is set.
Option Strict Off
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__APP
Imports System.Drawing.Printing
Imports System.Drawing
Imports SytaVan.CLE__CLDP

Partial Public Class FRMXXOPZI
    Inherits FRM__CHIL

    'Dichiarazione entita' 
    Public oCleCmai As CLEXXCMAI

    Public oPar As CLE__CLDP

    ''' <summary>
    ''' Filled by oCleCmai.ApriOpzi in Load; Restore reads Rows(0), so it expects at least one row
    ''' once loaded.
    ''' </summary>
    Public dttOpzi As New DataTable()
    ''' <summary>
    ''' Every bound control reads and writes dttOpzi through this BindingSource, not through the
    ''' table directly.
    ''' </summary>
    Public dcOpzi As New BindingSource()

    ''' <summary>
    ''' Returns True only when every step succeeds; after an exception, the error goes to GestError
    ''' and the result stays False.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, _
                         ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Try
            'Setup della classe base (menu e applicazione) 
            oMenu = Menu
            oApp = oMenu.App()
            oPar = Param 'Parametri in input

            'Eredito la ditta corrente dalla maschera chiamante 
            If Ditta = "" Then DittaCorrente = oApp.Ditta Else DittaCorrente = Ditta

            InitializeComponent()
            ' Set after InitializeComponent so that the designer size becomes the smallest size
            ' the user can shrink the form to.
            MyBase.MinimumSize = MyBase.Size

            Init = True
        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Sub InitEntity(ByRef cleCmai As CLEXXCMAI)
        oCleCmai = cleCmai
        ' Entity events are routed to GestisciEventiEntity from here on.
        AddHandler oCleCmai.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Public Overridable Sub InitControls()
        ' The begin/end init calls bracket all setup; the closing call sits outside the Try, so it
        ' still runs when setup fails.
        InitControlsBeginEndInit(Me, False)
        Dim cmbDefault As New DataTable()
        Try
            tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
            tlbRestore.GlyphPath = oApp.ChildImageDir & "\restore.gif"
            tlbAiuto.GlyphPath = oApp.ChildImageDir & "\help.gif"
            tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"


            cbFontDim.NTSSetParam(oApp.Tr(Me, 129167425985937500, "Dimensione carattere"))
            cbFont.NTSSetParam(oApp.Tr(Me, 129167425986250000, "Carattere"))
            ' The checkboxes store "-1" when checked and "0" when unchecked, and these strings are
            ' what reach the bound OPZI fields.
            ckInvia.NTSSetParam(oMenu, oApp.Tr(Me, 129167425986406250, "Non spedire subito le e-mail inviate. (le salva nella posta in uscita)"), "-1", "0")
            ckNotifica.NTSSetParam(oMenu, oApp.Tr(Me, 129167425986562500, "Richiedi notifica di lettura"), "-1", "0")
            ckPrior.NTSSetParam(oMenu, oApp.Tr(Me, 129167425986718750, "Priorità alta"), "-1", "0")
            ckAnteprimaLetta.NTSSetParam(oMenu, oApp.Tr(Me, 129179586222187500, "Segna come già lette le e-mail in anteprima"), "-1", "0")
            ckEditorWord.NTSSetParam(oMenu, oApp.Tr(Me, 130985406425222720, "Editor Word"), "-1", "0")
            ckInvioAutomaticoAvvisiEventi.NTSSetParam(oMenu, oApp.Tr(Me, 130985406405690695, "Invio automatico avvisi eventi"), "-1", "0")

            NTSScriptExec("InitControls", Me, Nothing)
        Catch Ex As Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub
    ''' <summary>
    ''' Builds both combo lists as two-column tables, with "val" shown to the user and "cod" stored
    ''' in the data.
    ''' </summary>
    Public Overridable Function CaricaCombo() As Boolean
        Dim dt As New DataTable() 'Elenco dei caratteri installati 
        Dim dtDimFont As New DataTable() 'Dimensione carattere dell'editor 
        Dim fnt As New System.Drawing.Text.InstalledFontCollection()
        Try
            Dim Fonts() As FontFamily
            Dim i As Integer
            dt.Columns.Add("val")
            dt.Columns.Add("cod")

            Fonts = fnt.Families
            ' Each installed family's name serves as both display text and value, so xx_font holds
            ' the family name itself.
            For i = 0 To Fonts.Length - 1
                dt.Rows.Add()
                dt.Rows(i).Item("val") = Fonts(i).Name
                dt.Rows(i).Item("cod") = Fonts(i).Name

            Next i
            dt.AcceptChanges()

            cbFont.DataSource = dt
            cbFont.ValueMember = "cod"
            cbFont.DisplayMember = "val"


            'Carico la dimensione del carattere
            dtDimFont.Columns.Add("val")
            dtDimFont.Columns.Add("cod")

            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()
            dtDimFont.Rows.Add()

            ' The stored size is a code from 1 to 7, not a point value; for example, code 3 is
            ' shown as "12 pt" and code 7 as "36 pt".
            dtDimFont.Rows(0)("cod") = 1
            dtDimFont.Rows(0)("val") = "8 pt"
            dtDimFont.Rows(1)("cod") = 2
            dtDimFont.Rows(1)("val") = "10 pt"
            dtDimFont.Rows(2)("cod") = 3
            dtDimFont.Rows(2)("val") = "12 pt"
            dtDimFont.Rows(3)("cod") = 4
            dtDimFont.Rows(3)("val") = "14 pt"
            dtDimFont.Rows(4)("cod") = 5
            dtDimFont.Rows(4)("val") = "18 pt"
            dtDimFont.Rows(5)("cod") = 6
            dtDimFont.Rows(5)("val") = "24 pt"
            dtDimFont.Rows(6)("cod") = 7
            dtDimFont.Rows(6)("val") = "36 pt"
            dtDimFont.AcceptChanges()

            cbFontDim.DataSource = dtDimFont
            cbFontDim.ValueMember = "cod"
            cbFontDim.DisplayMember = "val"

            ' Chooses code 3 (12 pt) as a starting value; Load calls this before the options are
            ' bound.
            cbFontDim.SelectedValue = "3"


        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Function

    Public Overridable Sub Bindcontrols()
        Try
            ' Existing bindings are cleared first, so calling this again does not bind a control
            ' twice.
            Me.NTSFormClearDataBinding(Me)

            cbFontDim.NTSDbField = "OPZI.xx_fontdim"
            cbFont.NTSDbField = "OPZI.xx_font"
            ' Checkboxes bind through their NTSText part, which carries the "-1"/"0" values set in
            ' InitControls.
            ckInvia.NTSText.NTSDbField = "OPZI.xx_invio"
            ckNotifica.NTSText.NTSDbField = "OPZI.xx_notifica"
            ckPrior.NTSText.NTSDbField = "OPZI.xx_prior"
            ckAnteprimaLetta.NTSText.NTSDbField = "OPZI.xx_letta"
            ckEditorWord.NTSText.NTSDbField = "OPZI.xx_word"
            ckInvioAutomaticoAvvisiEventi.NTSText.NTSDbField = "OPZI.xx_eventi"
            Me.NTSFormAddDataBinding(dcOpzi, Me)
        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    'Eventi della form 
    Public Overridable Sub FRMXXOPZI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The order matters: the combo lists must exist before binding, so that the stored
            ' font name and size code can match an item, and the rules run last on the bound
            ' controls.
            InitControls()
            CaricaCombo()


            'Carico le opzioni 
            oCleCmai.ApriOpzi(dttOpzi)
            dcOpzi.DataSource = dttOpzi
            Bindcontrols()

            GctlSetRoules()


        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    'Questo permette di colorare nel combo buondi disegnare il carattere nel suo stile 
    'Inoltre se il tipo carattere Grassetto o Corsivo allora non lo dovuto disegnare in quallo stile
    Public Overridable Sub cbFont_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles cbFont.DrawItem
        Try
            ' Blank items are left to the default drawing, because e.Handled stays unset.
            If e.Item.ToString().Trim() = "" Then Exit Sub
            e.Appearance.DrawBackground(e.Cache, e.Bounds)
            'Disegno il carattere 
            Try
                ' Some families have no Regular style, and then the Font constructor throws. The
                ' code tries Bold next and then Italic, so each name is drawn in a style it
                ' supports. If all three fail, the error reaches the outer handler.
                Using fnt As New System.Drawing.Font(e.Item.ToString(), 9)
                    e.Graphics.DrawString(e.Item.ToString(), fnt, Brushes.Black, e.Bounds)
                End Using
            Catch ex As Exception
                Try 'Provo a mettere il grassetto 
                    Using fnt As New System.Drawing.Font(e.Item.ToString(), 9, System.Drawing.FontStyle.Bold)
                        e.Graphics.DrawString(e.Item.ToString(), fnt, Brushes.Black, e.Bounds)
                    End Using
                Catch ex1 As Exception
                    'Altrimento provo con il corsivo 
                    Using fnt As New System.Drawing.Font(e.Item.ToString(), 9, System.Drawing.FontStyle.Italic)
                        e.Graphics.DrawString(e.Item.ToString(), fnt, Brushes.Black, e.Bounds)
                    End Using
                End Try
            End Try
            ' Tells the list that the item is already drawn, so its own text is not painted over
            ' this one.
            e.Handled = True
        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
    'Toolbar 
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Me.Close()
    End Sub
    Public Overridable Sub tlbAiuto_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAiuto.ItemClick
        ' Help is opened by sending an F1 keystroke, so it follows the same path as the user
        ' pressing F1.
        SendKeys.SendWait("{F1}")
    End Sub
    Public Overridable Sub tlbRestore_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRestore.ItemClick
        Try
            ' Pushes any edit still pending in the focused control into the data, so that the
            ' change flag is current before it is checked.
            ValidaLastControl()
            If oCleCmai.bHasChangesOpzi Then
                If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129167416828125000, _
                                                       "Ripristino le ultime modifiche?")) = DialogResult.Yes Then
                    ' RejectChanges returns the rows to their state at the last AcceptChanges. The
                    ' two combos are then reset from row 0, and the change flag is cleared by
                    ' hand.
                    dttOpzi.RejectChanges()
                    cbFont.SelectedValue = NTSCStr(dttOpzi.Rows(0).Item("xx_font"))

                    cbFontDim.SelectedValue = NTSCStr(dttOpzi.Rows(0).Item("xx_fontdim"))
                    oCleCmai.bHasChangesOpzi = False


                End If
            End If
        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            ' As in Restore, the pending edit is committed first, so that a change typed just
            ' before clicking is included in the check and the save.
            ValidaLastControl()
            If oCleCmai.bHasChangesOpzi Then
                If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 129167415017968750, _
                                                       "Salvare le modifiche apportate?")) = DialogResult.Yes Then
                    ' The entity saves the data; what happens to bHasChangesOpzi afterwards is
                    ' left to the entity.
                    oCleCmai.SalvaOpzi()
                End If
            End If
        Catch Ex As System.Exception
            GestError(Ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

End Class
