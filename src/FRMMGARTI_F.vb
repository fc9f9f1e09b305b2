Imports SytaVan.CLE__CLI
Imports System.Data.SqlClient
Imports SytaVan.CLEVARGL
Imports System.Math
Partial Public Class FRMMGARTI_F
    Inherits FRM__CHIL

    ''' <summary>
    ''' WithEvents fields re-bind their Handles-clause handlers whenever a new object is assigned to
    ''' them. Assigning Nothing detaches those handlers, and no events are raised while a field is
    ''' Nothing.
    ''' </summary>
    Public WithEvents lbXx_clascon As NTSLabel
    Public WithEvents lbXx_claprov As NTSLabel
    Public WithEvents lbAr_claprov As NTSLabel
    Public WithEvents edAr_claprov As NTSTextBoxNum
    Public WithEvents lbAr_clascon As NTSLabel
    Public WithEvents edAr_clascon As NTSTextBoxNum
    Public WithEvents edFocus As NTSTextBoxNum
    Public WithEvents NtsGroupBox1 As NTSGroupBox
    Public WithEvents lbXx_codpdon As NTSLabel
    Public WithEvents lbAr_tipokit As NTSLabel
    Public WithEvents cbAr_tipokit As NTSComboBox
    Public WithEvents lbAr_codpdon As NTSLabel
    Public WithEvents edAr_codpdon As NTSTextBoxNum
    Public WithEvents lbAr_reparto As NTSLabel
    Public WithEvents edAr_reparto As NTSTextBoxNum
    Public WithEvents lbAr_perqta As NTSLabel
    Public WithEvents edAr_perqta As NTSTextBoxNum
    Public WithEvents fmAcquisti As NTSGroupBox
    Public WithEvents lbXx_forn As NTSLabel
    Public WithEvents lbXx_forn2 As NTSLabel
    Public WithEvents lbAr_scomax As NTSLabel
    Public WithEvents lbAr_scomin As NTSLabel
    Public WithEvents edAr_scomin As NTSTextBoxNum
    Public WithEvents edAr_scomax As NTSTextBoxNum
    Public WithEvents edAr_forn As NTSTextBoxNum
    Public WithEvents lbAr_forn As NTSLabel
    Public WithEvents edAr_forn2 As NTSTextBoxNum

    ' ** Moduli standard x Menu e Toolbar
    Dim Moduli_P As Integer = &H20026
    Dim ModuliExt_P As Integer = &H1820
    Dim ModuliSup_P As Integer = &H0
    Dim ModuliSupExt_P As Integer = &H0
    Dim ModuliPtn_P As Integer = &H0
    Dim ModuliPtnExt_P As Integer = &H0


    ''' <summary>
    ''' oCleArti, dsArti and oCallParams start as Nothing. Any member access before they are
    ''' assigned throws NullReferenceException.
    ''' </summary>
    Public oCleArti As CLEMGARTI

    Public dsArti As DataSet                   'Datatset principale
    Public oCallParams As CLE__CLDP            'Passaggio parametri e valori per la maschera
    ''' <summary>
    ''' This is created together with the form, so it is never Nothing, even before a DataSource is
    ''' set on it.
    ''' </summary>
    Public dcArti As New BindingSource         'datasource principale
    ''' <summary>
    ''' As an Integer field this starts at 0 until something assigns it.
    ''' </summary>
    Public nStato As Integer                    'Stato della maschera

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The constructor assigns none of the WithEvents fields, so they stay Nothing until set
    ''' elsewhere. Handlers for their events cannot fire before that.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. During finalization other managed
        ' objects may already have been collected, so they are not touched. The Nothing check
        ' covers a form whose designer never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, including finalization and a missing container.
        ' Skipping it would leave the base form's handles and resources unreleased.
        MyBase.Dispose(disposing)
    End Sub

End Class
