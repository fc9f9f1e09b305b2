Imports SytaVan.CGlobals
Imports SytaVan.CStrings
Imports SytaVan.CFunzioni
Imports BEMGARTIDLL
Imports BEBASNDLL
Imports System.data.sqlClient
Imports System.Io


Partial Public Class FRMMGARTI_F
    Inherits FRM__CHIL

#Region " Codice generato da Progettazione Windows Form "

#Region " Variabili Form "

    ''' <summary>
    ''' Each control is held in a WithEvents field, so a method of the form can take its events with
    ''' a Handles clause naming the field and the event.
    ''' </summary>
    Public WithEvents pnTabpag6 As NTSPanel
    Public WithEvents NtsTabPage7 As NTSTabPage
    Public WithEvents pnTabpag7 As NTSPanel
    Public WithEvents edAr_note As NTSMemoBox
    Public WithEvents pnTop As NTSPanel
    Public WithEvents fmUnitamisura As NTSGroupBox
    Public WithEvents edAr_unmis As NTSTextBoxStr
    Public WithEvents lbAr_unmis As NTSLabel
    Public WithEvents lbAr_conver As NTSLabel
    Public WithEvents lbAr_unmis2 As NTSLabel
    ''' <summary>
    ''' Once NTSSetDataSource binds this numeric box (that takes a non-empty NTSDbField), its
    ''' binding uses the box's NTSFormat as the format string, and the value is written to the
    ''' column on validation.
    ''' </summary>
    Public WithEvents edAr_conver As NTSTextBoxNum
    Public WithEvents edAr_confez2 As NTSTextBoxStr
    Public WithEvents edAr_unmis2 As NTSTextBoxStr
    Public WithEvents edAr_qtacon2 As NTSTextBoxNum
    Public WithEvents lbAr_confez2 As NTSLabel
    Public WithEvents pnTabpag3Right As NTSPanel
    Public WithEvents fmAltriDati As NTSGroupBox
    ''' <summary>
    ''' Once NTSSetDataSource binds these check boxes (that takes a non-empty NTSDbField), each
    ''' one's NTSValue property, not its Text, is tied to the column after the dot in the field
    ''' name, and is written back on validation.
    ''' </summary>
    Public WithEvents ckAr_stainv As NTSCheckBox
    Public WithEvents ckAr_stasche As NTSCheckBox
    Public WithEvents ckAr_pesoca As NTSCheckBox
    Public WithEvents ckAr_stalist As NTSCheckBox
    Public WithEvents lbAr_pesolor As NTSLabel
    Public WithEvents edAr_pesolor As NTSTextBoxNum
    Public WithEvents lbAr_pesonet As NTSLabel
    Public WithEvents edAr_pesonet As NTSTextBoxNum
    Public WithEvents pnTabpag3Left As NTSPanel
    Public WithEvents lbXx_codiva As NTSLabel
    Public WithEvents lbXx_gruppo As NTSLabel
    Public WithEvents lbXx_sotgru As NTSLabel
    Public WithEvents lbXx_controp As NTSLabel
    Public WithEvents lbXx_controa As NTSLabel
    Public WithEvents lbXx_famprod As NTSLabel
    Public WithEvents lbAr_famprod As NTSLabel
    Public WithEvents edAr_famprod As NTSTextBoxStr
    Public WithEvents lbAr_codiva As NTSLabel
    Public WithEvents edAr_codiva As NTSTextBoxNum
    Public WithEvents lbAr_gruppo As NTSLabel
    Public WithEvents edAr_gruppo As NTSTextBoxNum
    Public WithEvents lbAr_sotgru As NTSLabel
    Public WithEvents edAr_sotgru As NTSTextBoxNum
    Public WithEvents lbAr_controp As NTSLabel
    Public WithEvents edAr_controp As NTSTextBoxNum
    Public WithEvents lbAr_controa As NTSLabel
    Public WithEvents edAr_controa As NTSTextBoxNum
    Public WithEvents lbAr_tipo As NTSLabel
    Public WithEvents edAr_tipo As NTSTextBoxStr
    Public WithEvents pnTopLeft As NTSPanel
    Public WithEvents lbAr_codart As NTSLabel
    Public WithEvents edAr_desint As NTSTextBoxStr
    Public WithEvents lbAr_codalt As NTSLabel
    Public WithEvents lbAr_descr As NTSLabel
    Public WithEvents edAr_codalt As NTSTextBoxStr
    Public WithEvents edAr_descr As NTSTextBoxStr
    Public WithEvents edAr_codart As NTSTextBoxStr
    Public WithEvents ceListini As NTSXXLIST
    Public WithEvents ceSconti As NTSXXSCON
    Public WithEvents ceProvvig As NTSXXPROV
    Public WithEvents pnTopLeftBut As NTSPanel
    Public WithEvents cmdCodarfo As NTSButton
    Public WithEvents cmdProgressivi As NTSButton
    Public WithEvents cmdValuta As NTSButton
    Public WithEvents cmdProgtot As NTSButton
    ''' <summary>
    ''' ValidaLastControl writes the bindings of the focused control to their columns only when that
    ''' control is the one reached through ActiveControl, so a change typed into one of these
    ''' editors reaches the row only after it has been validated there.
    ''' </summary>
    Public WithEvents OpenFileDialog1 As NTSOpenFileDialog

#End Region

#End Region


End Class
