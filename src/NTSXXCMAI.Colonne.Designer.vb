Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.ComponentModel

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Win


Partial Public Class NTSXXCMAI

    Inherits NTSUserControl

    Private Sub InitializeComponentColonne()
        '
        'em_vers
        '
        Me.em_vers.Enabled = False
        Me.em_vers.FieldName = "em_vers"
        Me.em_vers.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.em_vers.Name = "em_vers"
        Me.em_vers.NTSRepositoryComboBox = Nothing
        Me.em_vers.NTSRepositoryItemCheck = Nothing
        Me.em_vers.NTSRepositoryItemMemo = Nothing
        Me.em_vers.NTSRepositoryItemText = Nothing
        Me.em_vers.OptionsColumn.AllowEdit = False
        Me.em_vers.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.em_vers.OptionsColumn.ReadOnly = True
        Me.em_vers.OptionsFilter.AllowFilter = False
        Me.em_vers.Width = 70
        '
        'em_ogprogr
        '
        Me.em_ogprogr.AppearanceCell.Options.UseBackColor = True
        Me.em_ogprogr.AppearanceCell.Options.UseTextOptions = True
        Me.em_ogprogr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.em_ogprogr.Caption = "Organizzazione"
        Me.em_ogprogr.Enabled = False
        Me.em_ogprogr.FieldName = "em_ogprogr"
        Me.em_ogprogr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.em_ogprogr.Name = "em_ogprogr"
        Me.em_ogprogr.NTSRepositoryComboBox = Nothing
        Me.em_ogprogr.NTSRepositoryItemCheck = Nothing
        Me.em_ogprogr.NTSRepositoryItemMemo = Nothing
        Me.em_ogprogr.NTSRepositoryItemText = Nothing
        Me.em_ogprogr.OptionsColumn.AllowEdit = False
        Me.em_ogprogr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.em_ogprogr.OptionsColumn.ReadOnly = True
        Me.em_ogprogr.OptionsFilter.AllowFilter = False
        Me.em_ogprogr.Width = 70
        '
        'em_codoppo
        '
        Me.em_codoppo.AppearanceCell.Options.UseBackColor = True
        Me.em_codoppo.AppearanceCell.Options.UseTextOptions = True
        Me.em_codoppo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.em_codoppo.Caption = "Opportunità"
        Me.em_codoppo.Enabled = False
        Me.em_codoppo.FieldName = "em_codoppo"
        Me.em_codoppo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.em_codoppo.Name = "em_codoppo"
        Me.em_codoppo.NTSRepositoryComboBox = Nothing
        Me.em_codoppo.NTSRepositoryItemCheck = Nothing
        Me.em_codoppo.NTSRepositoryItemMemo = Nothing
        Me.em_codoppo.NTSRepositoryItemText = Nothing
        Me.em_codoppo.OptionsColumn.AllowEdit = False
        Me.em_codoppo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.em_codoppo.OptionsColumn.ReadOnly = True
        Me.em_codoppo.OptionsFilter.AllowFilter = False
        Me.em_codoppo.Width = 70
        '
        'em_opmitt
        '
        Me.em_opmitt.AppearanceCell.Options.UseBackColor = True
        Me.em_opmitt.AppearanceCell.Options.UseTextOptions = True
        Me.em_opmitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.em_opmitt.Caption = "Operatore mittente"
        Me.em_opmitt.Enabled = False
        Me.em_opmitt.FieldName = "em_opmitt"
        Me.em_opmitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.em_opmitt.Name = "em_opmitt"
        Me.em_opmitt.NTSRepositoryComboBox = Nothing
        Me.em_opmitt.NTSRepositoryItemCheck = Nothing
        Me.em_opmitt.NTSRepositoryItemMemo = Nothing
        Me.em_opmitt.NTSRepositoryItemText = Nothing
        Me.em_opmitt.OptionsColumn.AllowEdit = False
        Me.em_opmitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.em_opmitt.OptionsColumn.ReadOnly = True
        Me.em_opmitt.OptionsFilter.AllowFilter = False
        Me.em_opmitt.Width = 70
        '
        'em_leadmitt
        '
        Me.em_leadmitt.AppearanceCell.Options.UseBackColor = True
        Me.em_leadmitt.AppearanceCell.Options.UseTextOptions = True
        Me.em_leadmitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.em_leadmitt.Caption = "Lead mittente"
        Me.em_leadmitt.Enabled = False
        Me.em_leadmitt.FieldName = "em_leadmitt"
        Me.em_leadmitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.em_leadmitt.Name = "em_leadmitt"
        Me.em_leadmitt.NTSRepositoryComboBox = Nothing
        Me.em_leadmitt.NTSRepositoryItemCheck = Nothing
        Me.em_leadmitt.NTSRepositoryItemMemo = Nothing
        Me.em_leadmitt.NTSRepositoryItemText = Nothing
        Me.em_leadmitt.OptionsColumn.AllowEdit = False
        Me.em_leadmitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.em_leadmitt.OptionsColumn.ReadOnly = True
        Me.em_leadmitt.OptionsFilter.AllowFilter = False
        Me.em_leadmitt.Width = 70
        '
        'xx_sel
        '
        Me.xx_sel.AppearanceCell.Options.UseBackColor = True
        Me.xx_sel.AppearanceCell.Options.UseTextOptions = True
        Me.xx_sel.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_sel.Caption = "Sel."
        Me.xx_sel.Enabled = True
        Me.xx_sel.FieldName = "xx_sel"
        Me.xx_sel.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_sel.Name = "xx_sel"
        Me.xx_sel.NTSRepositoryComboBox = Nothing
        Me.xx_sel.NTSRepositoryItemCheck = Nothing
        Me.xx_sel.NTSRepositoryItemMemo = Nothing
        Me.xx_sel.NTSRepositoryItemText = Nothing
        Me.xx_sel.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_sel.OptionsFilter.AllowFilter = False
        Me.xx_sel.Visible = True
        Me.xx_sel.VisibleIndex = 12
        Me.xx_sel.Width = 70
        '
        'xx_dest
        '
        Me.xx_dest.AppearanceCell.Options.UseBackColor = True
        Me.xx_dest.AppearanceCell.Options.UseTextOptions = True
        Me.xx_dest.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_dest.Caption = "E-mail destinatari"
        Me.xx_dest.Enabled = False
        Me.xx_dest.FieldName = "xx_dest"
        Me.xx_dest.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_dest.Name = "xx_dest"
        Me.xx_dest.NTSRepositoryComboBox = Nothing
        Me.xx_dest.NTSRepositoryItemCheck = Nothing
        Me.xx_dest.NTSRepositoryItemMemo = Nothing
        Me.xx_dest.NTSRepositoryItemText = Nothing
        Me.xx_dest.OptionsColumn.AllowEdit = False
        Me.xx_dest.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_dest.OptionsColumn.ReadOnly = True
        Me.xx_dest.OptionsFilter.AllowFilter = False
        Me.xx_dest.Visible = True
        Me.xx_dest.VisibleIndex = 8
        Me.xx_dest.Width = 70
        '
        'xx_nomedest
        '
        Me.xx_nomedest.AppearanceCell.Options.UseBackColor = True
        Me.xx_nomedest.AppearanceCell.Options.UseTextOptions = True
        Me.xx_nomedest.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_nomedest.Caption = "Nome destinatari"
        Me.xx_nomedest.Enabled = False
        Me.xx_nomedest.FieldName = "xx_nomedest"
        Me.xx_nomedest.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_nomedest.Name = "xx_nomedest"
        Me.xx_nomedest.NTSRepositoryComboBox = Nothing
        Me.xx_nomedest.NTSRepositoryItemCheck = Nothing
        Me.xx_nomedest.NTSRepositoryItemMemo = Nothing
        Me.xx_nomedest.NTSRepositoryItemText = Nothing
        Me.xx_nomedest.OptionsColumn.AllowEdit = False
        Me.xx_nomedest.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_nomedest.OptionsColumn.ReadOnly = True
        Me.xx_nomedest.OptionsFilter.AllowFilter = False
        Me.xx_nomedest.Visible = True
        Me.xx_nomedest.VisibleIndex = 9
        Me.xx_nomedest.Width = 70
        '
        'xx_all
        '
        Me.xx_all.AppearanceCell.Options.UseBackColor = True
        Me.xx_all.AppearanceCell.Options.UseTextOptions = True
        Me.xx_all.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xx_all.Caption = "Allegati"
        Me.xx_all.Enabled = False
        Me.xx_all.FieldName = "xx_all"
        Me.xx_all.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_all.Name = "xx_all"
        Me.xx_all.NTSRepositoryComboBox = Nothing
        Me.xx_all.NTSRepositoryItemCheck = Nothing
        Me.xx_all.NTSRepositoryItemMemo = Nothing
        Me.xx_all.NTSRepositoryItemText = Nothing
        Me.xx_all.OptionsColumn.AllowEdit = False
        Me.xx_all.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_all.OptionsColumn.ReadOnly = True
        Me.xx_all.OptionsFilter.AllowFilter = False
        Me.xx_all.Visible = True
        Me.xx_all.VisibleIndex = 11
        Me.xx_all.Width = 70
        '
        'grInvio
        '
        Me.grInvio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grInvio.EmbeddedNavigator.Name = ""
        Me.grInvio.Location = New System.Drawing.Point(3, 0)
        Me.grInvio.MainView = Me.grvInvio
        Me.grInvio.Name = "grInvio"
        Me.grInvio.Size = New System.Drawing.Size(677, 5)
        Me.grInvio.TabIndex = 4
        Me.grInvio.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvInvio})
        '
        'grvInvio
        '
        Me.grvInvio.ActiveFilterEnabled = False
        Me.grvInvio.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.emi_letta, Me.emi_prior, Me.emi_mailserver, Me.emi_cartella, Me.xxi_nomedest, Me.xxi_dest, Me.emi_nomemitt, Me.emi_mitt, Me.emi_oggetto, Me.emi_dtorsent, Me.emi_inoltrrepl, Me.emi_codcrac, Me.emi_tipork, Me.emi_anno, Me.emi_serie, Me.emi_numord, Me.emi_vers, Me.emi_ogprogr, Me.emi_codoppo, Me.emi_opmitt, Me.emi_leadmitt, Me.xxi_sel, Me.xxi_all})
        Me.grvInvio.Enabled = True
        Me.grvInvio.GridControl = Me.grInvio
        Me.grvInvio.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvInvio.MinRowHeight = 14
        Me.grvInvio.Name = "grvInvio"
        Me.grvInvio.NTSAllowDelete = True
        Me.grvInvio.NTSAllowInsert = True
        Me.grvInvio.NTSAllowUpdate = True
        Me.grvInvio.NTSMenuContext = Nothing
        Me.grvInvio.OptionsCustomization.AllowRowSizing = True
        Me.grvInvio.OptionsFilter.AllowFilterEditor = False
        Me.grvInvio.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvInvio.OptionsNavigation.UseTabKey = False
        Me.grvInvio.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvInvio.OptionsView.ColumnAutoWidth = False
        Me.grvInvio.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvInvio.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvInvio.OptionsView.ShowGroupPanel = False
        Me.grvInvio.RowHeight = 14
        '
        'emi_letta
        '
        Me.emi_letta.AppearanceCell.Options.UseBackColor = True
        Me.emi_letta.AppearanceCell.Options.UseTextOptions = True
        Me.emi_letta.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_letta.Caption = "Da leggere"
        Me.emi_letta.Enabled = False
        Me.emi_letta.FieldName = "emi_letta"
        Me.emi_letta.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_letta.Name = "emi_letta"
        Me.emi_letta.NTSRepositoryComboBox = Nothing
        Me.emi_letta.NTSRepositoryItemCheck = Nothing
        Me.emi_letta.NTSRepositoryItemMemo = Nothing
        Me.emi_letta.NTSRepositoryItemText = Nothing
        Me.emi_letta.OptionsColumn.AllowEdit = False
        Me.emi_letta.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_letta.OptionsColumn.ReadOnly = True
        Me.emi_letta.OptionsFilter.AllowFilter = False
        Me.emi_letta.Visible = True
        Me.emi_letta.VisibleIndex = 0
        Me.emi_letta.Width = 20
        '
        'emi_prior
        '
        Me.emi_prior.AppearanceCell.Options.UseBackColor = True
        Me.emi_prior.AppearanceCell.Options.UseTextOptions = True
        Me.emi_prior.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_prior.Caption = "!"
        Me.emi_prior.Enabled = False
        Me.emi_prior.FieldName = "emi_prior"
        Me.emi_prior.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_prior.Name = "emi_prior"
        Me.emi_prior.NTSRepositoryComboBox = Nothing
        Me.emi_prior.NTSRepositoryItemCheck = Nothing
        Me.emi_prior.NTSRepositoryItemMemo = Nothing
        Me.emi_prior.NTSRepositoryItemText = Nothing
        Me.emi_prior.OptionsColumn.AllowEdit = False
        Me.emi_prior.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_prior.OptionsColumn.ReadOnly = True
        Me.emi_prior.OptionsFilter.AllowFilter = False
        Me.emi_prior.Visible = True
        Me.emi_prior.VisibleIndex = 1
        Me.emi_prior.Width = 20
        '
        'emi_mailserver
        '
        Me.emi_mailserver.AppearanceCell.Options.UseBackColor = True
        Me.emi_mailserver.AppearanceCell.Options.UseTextOptions = True
        Me.emi_mailserver.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_mailserver.Caption = "Account"
        Me.emi_mailserver.Enabled = False
        Me.emi_mailserver.FieldName = "emi_mailserver"
        Me.emi_mailserver.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_mailserver.Name = "emi_mailserver"
        Me.emi_mailserver.NTSRepositoryComboBox = Nothing
        Me.emi_mailserver.NTSRepositoryItemCheck = Nothing
        Me.emi_mailserver.NTSRepositoryItemMemo = Nothing
        Me.emi_mailserver.NTSRepositoryItemText = Nothing
        Me.emi_mailserver.OptionsColumn.AllowEdit = False
        Me.emi_mailserver.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_mailserver.OptionsColumn.ReadOnly = True
        Me.emi_mailserver.OptionsFilter.AllowFilter = False
        Me.emi_mailserver.Visible = True
        Me.emi_mailserver.VisibleIndex = 2
        Me.emi_mailserver.Width = 70
        '
        'emi_cartella
        '
        Me.emi_cartella.AppearanceCell.Options.UseBackColor = True
        Me.emi_cartella.AppearanceCell.Options.UseTextOptions = True
        Me.emi_cartella.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_cartella.Caption = "Cartella"
        Me.emi_cartella.Enabled = False
        Me.emi_cartella.FieldName = "emi_cartella"
        Me.emi_cartella.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_cartella.Name = "emi_cartella"
        Me.emi_cartella.NTSRepositoryComboBox = Nothing
        Me.emi_cartella.NTSRepositoryItemCheck = Nothing
        Me.emi_cartella.NTSRepositoryItemMemo = Nothing
        Me.emi_cartella.NTSRepositoryItemText = Nothing
        Me.emi_cartella.OptionsColumn.AllowEdit = False
        Me.emi_cartella.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_cartella.OptionsColumn.ReadOnly = True
        Me.emi_cartella.OptionsFilter.AllowFilter = False
        Me.emi_cartella.Visible = True
        Me.emi_cartella.VisibleIndex = 3
        Me.emi_cartella.Width = 70
        '
        'xxi_nomedest
        '
        Me.xxi_nomedest.AppearanceCell.Options.UseBackColor = True
        Me.xxi_nomedest.AppearanceCell.Options.UseTextOptions = True
        Me.xxi_nomedest.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xxi_nomedest.Caption = "Nome destinatari"
        Me.xxi_nomedest.Enabled = False
        Me.xxi_nomedest.FieldName = "xxi_nomedest"
        Me.xxi_nomedest.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xxi_nomedest.Name = "xxi_nomedest"
        Me.xxi_nomedest.NTSRepositoryComboBox = Nothing
        Me.xxi_nomedest.NTSRepositoryItemCheck = Nothing
        Me.xxi_nomedest.NTSRepositoryItemMemo = Nothing
        Me.xxi_nomedest.NTSRepositoryItemText = Nothing
        Me.xxi_nomedest.OptionsColumn.AllowEdit = False
        Me.xxi_nomedest.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xxi_nomedest.OptionsColumn.ReadOnly = True
        Me.xxi_nomedest.OptionsFilter.AllowFilter = False
        Me.xxi_nomedest.Visible = True
        Me.xxi_nomedest.VisibleIndex = 4
        Me.xxi_nomedest.Width = 70
        '
        'xxi_dest
        '
        Me.xxi_dest.AppearanceCell.Options.UseBackColor = True
        Me.xxi_dest.AppearanceCell.Options.UseTextOptions = True
        Me.xxi_dest.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xxi_dest.Caption = "E-mail destinatari"
        Me.xxi_dest.Enabled = False
        Me.xxi_dest.FieldName = "xxi_dest"
        Me.xxi_dest.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xxi_dest.Name = "xxi_dest"
        Me.xxi_dest.NTSRepositoryComboBox = Nothing
        Me.xxi_dest.NTSRepositoryItemCheck = Nothing
        Me.xxi_dest.NTSRepositoryItemMemo = Nothing
        Me.xxi_dest.NTSRepositoryItemText = Nothing
        Me.xxi_dest.OptionsColumn.AllowEdit = False
        Me.xxi_dest.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xxi_dest.OptionsColumn.ReadOnly = True
        Me.xxi_dest.OptionsFilter.AllowFilter = False
        Me.xxi_dest.Visible = True
        Me.xxi_dest.VisibleIndex = 5
        Me.xxi_dest.Width = 70
        '
        'emi_nomemitt
        '
        Me.emi_nomemitt.AppearanceCell.Options.UseBackColor = True
        Me.emi_nomemitt.AppearanceCell.Options.UseTextOptions = True
        Me.emi_nomemitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_nomemitt.Caption = "Nome Mittente"
        Me.emi_nomemitt.Enabled = False
        Me.emi_nomemitt.FieldName = "emi_nomemitt"
        Me.emi_nomemitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_nomemitt.Name = "emi_nomemitt"
        Me.emi_nomemitt.NTSRepositoryComboBox = Nothing
        Me.emi_nomemitt.NTSRepositoryItemCheck = Nothing
        Me.emi_nomemitt.NTSRepositoryItemMemo = Nothing
        Me.emi_nomemitt.NTSRepositoryItemText = Nothing
        Me.emi_nomemitt.OptionsColumn.AllowEdit = False
        Me.emi_nomemitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_nomemitt.OptionsColumn.ReadOnly = True
        Me.emi_nomemitt.OptionsFilter.AllowFilter = False
        Me.emi_nomemitt.Width = 120
        '
        'emi_mitt
        '
        Me.emi_mitt.AppearanceCell.Options.UseBackColor = True
        Me.emi_mitt.AppearanceCell.Options.UseTextOptions = True
        Me.emi_mitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_mitt.Caption = "E-mail mittente"
        Me.emi_mitt.Enabled = False
        Me.emi_mitt.FieldName = "emi_mitt"
        Me.emi_mitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_mitt.Name = "emi_mitt"
        Me.emi_mitt.NTSRepositoryComboBox = Nothing
        Me.emi_mitt.NTSRepositoryItemCheck = Nothing
        Me.emi_mitt.NTSRepositoryItemMemo = Nothing
        Me.emi_mitt.NTSRepositoryItemText = Nothing
        Me.emi_mitt.OptionsColumn.AllowEdit = False
        Me.emi_mitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_mitt.OptionsColumn.ReadOnly = True
        Me.emi_mitt.OptionsFilter.AllowFilter = False
        Me.emi_mitt.Width = 150
        '
        'emi_oggetto
        '
        Me.emi_oggetto.AppearanceCell.Options.UseBackColor = True
        Me.emi_oggetto.AppearanceCell.Options.UseTextOptions = True
        Me.emi_oggetto.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_oggetto.Caption = "Oggetto"
        Me.emi_oggetto.Enabled = False
        Me.emi_oggetto.FieldName = "emi_oggetto"
        Me.emi_oggetto.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_oggetto.Name = "emi_oggetto"
        Me.emi_oggetto.NTSRepositoryComboBox = Nothing
        Me.emi_oggetto.NTSRepositoryItemCheck = Nothing
        Me.emi_oggetto.NTSRepositoryItemMemo = Nothing
        Me.emi_oggetto.NTSRepositoryItemText = Nothing
        Me.emi_oggetto.OptionsColumn.AllowEdit = False
        Me.emi_oggetto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_oggetto.OptionsColumn.ReadOnly = True
        Me.emi_oggetto.OptionsFilter.AllowFilter = False
        Me.emi_oggetto.Visible = True
        Me.emi_oggetto.VisibleIndex = 6
        Me.emi_oggetto.Width = 400
        '
        'emi_dtorsent
        '
        Me.emi_dtorsent.AppearanceCell.Options.UseBackColor = True
        Me.emi_dtorsent.AppearanceCell.Options.UseTextOptions = True
        Me.emi_dtorsent.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_dtorsent.Caption = "Data"
        Me.emi_dtorsent.Enabled = False
        Me.emi_dtorsent.FieldName = "emi_dtorsent"
        Me.emi_dtorsent.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_dtorsent.Name = "emi_dtorsent"
        Me.emi_dtorsent.NTSRepositoryComboBox = Nothing
        Me.emi_dtorsent.NTSRepositoryItemCheck = Nothing
        Me.emi_dtorsent.NTSRepositoryItemMemo = Nothing
        Me.emi_dtorsent.NTSRepositoryItemText = Nothing
        Me.emi_dtorsent.OptionsColumn.AllowEdit = False
        Me.emi_dtorsent.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_dtorsent.OptionsColumn.ReadOnly = True
        Me.emi_dtorsent.OptionsFilter.AllowFilter = False
        Me.emi_dtorsent.Visible = True
        Me.emi_dtorsent.VisibleIndex = 7
        Me.emi_dtorsent.Width = 80
        '
        'emi_inoltrrepl
        '
        Me.emi_inoltrrepl.AppearanceCell.Options.UseBackColor = True
        Me.emi_inoltrrepl.AppearanceCell.Options.UseTextOptions = True
        Me.emi_inoltrrepl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_inoltrrepl.Caption = "Risposta\Inoltro"
        Me.emi_inoltrrepl.Enabled = False
        Me.emi_inoltrrepl.FieldName = "emi_inoltrrepl"
        Me.emi_inoltrrepl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_inoltrrepl.Name = "emi_inoltrrepl"
        Me.emi_inoltrrepl.NTSRepositoryComboBox = Nothing
        Me.emi_inoltrrepl.NTSRepositoryItemCheck = Nothing
        Me.emi_inoltrrepl.NTSRepositoryItemMemo = Nothing
        Me.emi_inoltrrepl.NTSRepositoryItemText = Nothing
        Me.emi_inoltrrepl.OptionsColumn.AllowEdit = False
        Me.emi_inoltrrepl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_inoltrrepl.OptionsColumn.ReadOnly = True
        Me.emi_inoltrrepl.OptionsFilter.AllowFilter = False
        Me.emi_inoltrrepl.Visible = True
        Me.emi_inoltrrepl.VisibleIndex = 8
        Me.emi_inoltrrepl.Width = 80
        '
        'emi_codcrac
        '
        Me.emi_codcrac.AppearanceCell.Options.UseBackColor = True
        Me.emi_codcrac.AppearanceCell.Options.UseTextOptions = True
        Me.emi_codcrac.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_codcrac.Caption = "Attività"
        Me.emi_codcrac.Enabled = False
        Me.emi_codcrac.FieldName = "emi_codcrac"
        Me.emi_codcrac.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_codcrac.Name = "emi_codcrac"
        Me.emi_codcrac.NTSRepositoryComboBox = Nothing
        Me.emi_codcrac.NTSRepositoryItemCheck = Nothing
        Me.emi_codcrac.NTSRepositoryItemMemo = Nothing
        Me.emi_codcrac.NTSRepositoryItemText = Nothing
        Me.emi_codcrac.OptionsColumn.AllowEdit = False
        Me.emi_codcrac.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_codcrac.OptionsColumn.ReadOnly = True
        Me.emi_codcrac.OptionsFilter.AllowFilter = False
        Me.emi_codcrac.Width = 70
        '
        'emi_tipork
        '
        Me.emi_tipork.AppearanceCell.Options.UseBackColor = True
        Me.emi_tipork.AppearanceCell.Options.UseTextOptions = True
        Me.emi_tipork.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_tipork.Caption = "Tipo"
        Me.emi_tipork.Enabled = False
        Me.emi_tipork.FieldName = "emi_tipork"
        Me.emi_tipork.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_tipork.Name = "emi_tipork"
        Me.emi_tipork.NTSRepositoryComboBox = Nothing
        Me.emi_tipork.NTSRepositoryItemCheck = Nothing
        Me.emi_tipork.NTSRepositoryItemMemo = Nothing
        Me.emi_tipork.NTSRepositoryItemText = Nothing
        Me.emi_tipork.OptionsColumn.AllowEdit = False
        Me.emi_tipork.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_tipork.OptionsColumn.ReadOnly = True
        Me.emi_tipork.OptionsFilter.AllowFilter = False
        Me.emi_tipork.Width = 70
        '
        'emi_anno
        '
        Me.emi_anno.AppearanceCell.Options.UseBackColor = True
        Me.emi_anno.AppearanceCell.Options.UseTextOptions = True
        Me.emi_anno.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_anno.Caption = "Anno"
        Me.emi_anno.Enabled = False
        Me.emi_anno.FieldName = "emi_anno"
        Me.emi_anno.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_anno.Name = "emi_anno"
        Me.emi_anno.NTSRepositoryComboBox = Nothing
        Me.emi_anno.NTSRepositoryItemCheck = Nothing
        Me.emi_anno.NTSRepositoryItemMemo = Nothing
        Me.emi_anno.NTSRepositoryItemText = Nothing
        Me.emi_anno.OptionsColumn.AllowEdit = False
        Me.emi_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_anno.OptionsColumn.ReadOnly = True
        Me.emi_anno.OptionsFilter.AllowFilter = False
        Me.emi_anno.Width = 70
        '
        'emi_serie
        '
        Me.emi_serie.AppearanceCell.Options.UseBackColor = True
        Me.emi_serie.AppearanceCell.Options.UseTextOptions = True
        Me.emi_serie.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_serie.Caption = "Serie"
        Me.emi_serie.Enabled = False
        Me.emi_serie.FieldName = "emi_serie"
        Me.emi_serie.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_serie.Name = "emi_serie"
        Me.emi_serie.NTSRepositoryComboBox = Nothing
        Me.emi_serie.NTSRepositoryItemCheck = Nothing
        Me.emi_serie.NTSRepositoryItemMemo = Nothing
        Me.emi_serie.NTSRepositoryItemText = Nothing
        Me.emi_serie.OptionsColumn.AllowEdit = False
        Me.emi_serie.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_serie.OptionsColumn.ReadOnly = True
        Me.emi_serie.OptionsFilter.AllowFilter = False
        Me.emi_serie.Width = 70
        '
        'emi_numord
        '
        Me.emi_numord.AppearanceCell.Options.UseBackColor = True
        Me.emi_numord.AppearanceCell.Options.UseTextOptions = True
        Me.emi_numord.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_numord.Caption = "Numero"
        Me.emi_numord.Enabled = False
        Me.emi_numord.FieldName = "emi_numord"
        Me.emi_numord.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_numord.Name = "emi_numord"
        Me.emi_numord.NTSRepositoryComboBox = Nothing
        Me.emi_numord.NTSRepositoryItemCheck = Nothing
        Me.emi_numord.NTSRepositoryItemMemo = Nothing
        Me.emi_numord.NTSRepositoryItemText = Nothing
        Me.emi_numord.OptionsColumn.AllowEdit = False
        Me.emi_numord.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_numord.OptionsColumn.ReadOnly = True
        Me.emi_numord.OptionsFilter.AllowFilter = False
        '
        'emi_vers
        '
        Me.emi_vers.AppearanceCell.Options.UseBackColor = True
        Me.emi_vers.AppearanceCell.Options.UseTextOptions = True
        Me.emi_vers.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_vers.Caption = "Versione offerta"
        Me.emi_vers.Enabled = False
        Me.emi_vers.FieldName = "emi_vers"
        Me.emi_vers.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_vers.Name = "emi_vers"
        Me.emi_vers.NTSRepositoryComboBox = Nothing
        Me.emi_vers.NTSRepositoryItemCheck = Nothing
        Me.emi_vers.NTSRepositoryItemMemo = Nothing
        Me.emi_vers.NTSRepositoryItemText = Nothing
        Me.emi_vers.OptionsColumn.AllowEdit = False
        Me.emi_vers.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_vers.OptionsColumn.ReadOnly = True
        Me.emi_vers.OptionsFilter.AllowFilter = False
        Me.emi_vers.Width = 70
        '
        'emi_ogprogr
        '
        Me.emi_ogprogr.AppearanceCell.Options.UseBackColor = True
        Me.emi_ogprogr.AppearanceCell.Options.UseTextOptions = True
        Me.emi_ogprogr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_ogprogr.Caption = "Organizzazione"
        Me.emi_ogprogr.Enabled = False
        Me.emi_ogprogr.FieldName = "emi_ogprogr"
        Me.emi_ogprogr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_ogprogr.Name = "emi_ogprogr"
        Me.emi_ogprogr.NTSRepositoryComboBox = Nothing
        Me.emi_ogprogr.NTSRepositoryItemCheck = Nothing
        Me.emi_ogprogr.NTSRepositoryItemMemo = Nothing
        Me.emi_ogprogr.NTSRepositoryItemText = Nothing
        Me.emi_ogprogr.OptionsColumn.AllowEdit = False
        Me.emi_ogprogr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_ogprogr.OptionsColumn.ReadOnly = True
        Me.emi_ogprogr.OptionsFilter.AllowFilter = False
        Me.emi_ogprogr.Width = 70
        '
        'emi_codoppo
        '
        Me.emi_codoppo.AppearanceCell.Options.UseBackColor = True
        Me.emi_codoppo.AppearanceCell.Options.UseTextOptions = True
        Me.emi_codoppo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_codoppo.Caption = "Opportunità"
        Me.emi_codoppo.Enabled = False
        Me.emi_codoppo.FieldName = "emi_codoppo"
        Me.emi_codoppo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_codoppo.Name = "emi_codoppo"
        Me.emi_codoppo.NTSRepositoryComboBox = Nothing
        Me.emi_codoppo.NTSRepositoryItemCheck = Nothing
        Me.emi_codoppo.NTSRepositoryItemMemo = Nothing
        Me.emi_codoppo.NTSRepositoryItemText = Nothing
        Me.emi_codoppo.OptionsColumn.AllowEdit = False
        Me.emi_codoppo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_codoppo.OptionsColumn.ReadOnly = True
        Me.emi_codoppo.OptionsFilter.AllowFilter = False
        Me.emi_codoppo.Width = 70
        '
        'emi_opmitt
        '
        Me.emi_opmitt.AppearanceCell.Options.UseBackColor = True
        Me.emi_opmitt.AppearanceCell.Options.UseTextOptions = True
        Me.emi_opmitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_opmitt.Caption = "Operatore mittente"
        Me.emi_opmitt.Enabled = False
        Me.emi_opmitt.FieldName = "emi_opmitt"
        Me.emi_opmitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_opmitt.Name = "emi_opmitt"
        Me.emi_opmitt.NTSRepositoryComboBox = Nothing
        Me.emi_opmitt.NTSRepositoryItemCheck = Nothing
        Me.emi_opmitt.NTSRepositoryItemMemo = Nothing
        Me.emi_opmitt.NTSRepositoryItemText = Nothing
        Me.emi_opmitt.OptionsColumn.AllowEdit = False
        Me.emi_opmitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_opmitt.OptionsColumn.ReadOnly = True
        Me.emi_opmitt.OptionsFilter.AllowFilter = False
        Me.emi_opmitt.Width = 70
        '
        'emi_leadmitt
        '
        Me.emi_leadmitt.AppearanceCell.Options.UseBackColor = True
        Me.emi_leadmitt.AppearanceCell.Options.UseTextOptions = True
        Me.emi_leadmitt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.emi_leadmitt.Caption = "Lead mittente"
        Me.emi_leadmitt.Enabled = False
        Me.emi_leadmitt.FieldName = "emi_leadmitt"
        Me.emi_leadmitt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.emi_leadmitt.Name = "emi_leadmitt"
        Me.emi_leadmitt.NTSRepositoryComboBox = Nothing
        Me.emi_leadmitt.NTSRepositoryItemCheck = Nothing
        Me.emi_leadmitt.NTSRepositoryItemMemo = Nothing
        Me.emi_leadmitt.NTSRepositoryItemText = Nothing
        Me.emi_leadmitt.OptionsColumn.AllowEdit = False
        Me.emi_leadmitt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.emi_leadmitt.OptionsColumn.ReadOnly = True
        Me.emi_leadmitt.OptionsFilter.AllowFilter = False
        Me.emi_leadmitt.Width = 70
        '
        'xxi_sel
        '
        Me.xxi_sel.AppearanceCell.Options.UseBackColor = True
        Me.xxi_sel.AppearanceCell.Options.UseTextOptions = True
        Me.xxi_sel.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.xxi_sel.Caption = "Sel."
        Me.xxi_sel.Enabled = True
        Me.xxi_sel.FieldName = "xxi_sel"
        Me.xxi_sel.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xxi_sel.Name = "xxi_sel"
        Me.xxi_sel.NTSRepositoryComboBox = Nothing
        Me.xxi_sel.NTSRepositoryItemCheck = Nothing
        Me.xxi_sel.NTSRepositoryItemMemo = Nothing
        Me.xxi_sel.NTSRepositoryItemText = Nothing
        Me.xxi_sel.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xxi_sel.OptionsFilter.AllowFilter = False
        Me.xxi_sel.Visible = True
        Me.xxi_sel.VisibleIndex = 9
        Me.xxi_sel.Width = 70
        '
        'xxi_all
        '
        Me.xxi_all.AppearanceCell.Options.UseBackColor = True
        Me.xxi_all.AppearanceCell.Options.UseTextOptions = True
    End Sub
End Class
