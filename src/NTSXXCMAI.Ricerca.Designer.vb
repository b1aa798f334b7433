Partial Class NTSXXCMAI
    Inherits NTSUserControl

    Public WithEvents lbDittaLead As NTSLabel
    Public WithEvents pnFiltroEmail As NTSPanel
    Public WithEvents pnFiltroLead As NTSPanel
    Public WithEvents cbTipoFiltro As NTSComboBox
    Public WithEvents lbFiltraPer As NTSLabel
    Public WithEvents pnRicerca As NTSPanel
    Public WithEvents cmdAnnulla As NTSButton
    Public WithEvents cmdCerca As NTSButton
    Public WithEvents ckMessaggio As NTSCheckBox
    Public WithEvents ckOggetto As NTSCheckBox
    Public WithEvents edRicerca As NTSTextBoxStr
    Public WithEvents lbRicerca As NTSLabel
    Public WithEvents tlbRicerca As NTSBarMenuItem
End Class
