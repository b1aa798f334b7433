Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR
Imports DevExpress.XtraEditors

Partial Class NTSXXCMAI
    Inherits NTSUserControl
    '
    'Oggetti e dicharazioni
    '
	Public WithEvents emi_ogprogr As NTSGridColumn
	Public WithEvents emi_codoppo As NTSGridColumn
	Public WithEvents emi_opmitt As NTSGridColumn
	Public WithEvents emi_leadmitt As NTSGridColumn
	Public WithEvents xxi_sel As NTSGridColumn
	Public WithEvents xxi_testo As NTSGridColumn
	Public WithEvents xxi_dest As NTSGridColumn
	Public WithEvents xxi_nomedest As NTSGridColumn
	Public WithEvents tlbLetta As NTSBarButtonItem
	Public WithEvents tlbSvuotaCestino As NTSBarButtonItem
	Public WithEvents pnCmai As NTSPanel
	Public WithEvents pnPlan As NTSPanel
	Public WithEvents cePlan As NTSXXPLAN
	Public WithEvents slLeft As NTSSplitter
	Public WithEvents tlbPosta As NTSBarButtonItem
	Public WithEvents tlbStrumCalen As NTSBarSubItem
	Public WithEvents tlbCondivCalen As NTSBarButtonItem
	Public WithEvents grAttivit As NTSGrid
	Public WithEvents grvAttivit As NTSGridView
	Public WithEvents tlbCalendario As NTSBarButtonItem
	Public WithEvents pnGriglie As NTSPanel
	Public WithEvents tlbRegole As NTSBarButtonItem
	Public WithEvents ckNomeAllegato As NTSCheckBox
	Public WithEvents tlbVisSolo As NTSBarSubItem
	Public WithEvents tlb1Mese As NTSBarMenuItem
	Public WithEvents tlb2Mesi As NTSBarMenuItem
	Public WithEvents tlb3Mesi As NTSBarMenuItem
	Public WithEvents tlb6Mesi As NTSBarMenuItem
	Public WithEvents tlbAnno As NTSBarMenuItem
	Public WithEvents tlbAnno2 As NTSBarMenuItem
	Public WithEvents tlbTutte As NTSBarMenuItem
	Public WithEvents tlbRinominaCartella As NTSBarButtonItem
	Public WithEvents tlbRinominaCart As NTSBarButtonItem
	Public WithEvents tlbInviaRicevi As NTSBarButtonItem
	Public WithEvents tlbOpzioni As NTSBarButtonItem
    Public WithEvents tlbAzioni As SytaVan.NTSBarSubItem
	Public WithEvents tlbBloccaMitt As NTSBarButtonItem
	Public WithEvents tlbBloccaDom As NTSBarButtonItem
	Public WithEvents tlbSbloccaMitt As NTSBarButtonItem
	Public WithEvents tlbSbloccaDom As NTSBarButtonItem
	Public WithEvents pnFiltroOperat As NTSPanel
    Public WithEvents lbOperatore As SytaVan.NTSLabel
	Public WithEvents edFiltroOperat As NTSTextBoxStr
	Public WithEvents tlbInfoDate As NTSBarButtonItem
	Public WithEvents tlbSincImap As NTSBarMenuItem
	Public WithEvents lbNota1 As NTSLabel
	Public WithEvents tlbRiscarica As NTSBarButtonItem
	Public WithEvents pnCampagna As NTSPanel
	Public WithEvents lbCampagna As NTSLabel
End Class
