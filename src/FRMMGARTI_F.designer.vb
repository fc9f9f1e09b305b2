Imports SytaVan.CLN__STD
Partial Public Class FRMMGARTI_F
  Inherits FRM__CHIL
  Public WithEvents lbAr_forn2 As SytaVan.NTSLabel

  Public WithEvents cmdArtgif2 As SytaVan.NTSButton

  Public WithEvents cmdArtGif1 As SytaVan.NTSButton

  Public WithEvents cmdVisGif2 As SytaVan.NTSButton

  Public WithEvents cmdVisGif1 As SytaVan.NTSButton

  Public WithEvents edAr_gif2 As SytaVan.NTSTextBoxStr

  Public WithEvents lbAr_gif2 As SytaVan.NTSLabel

  Public WithEvents edAr_gif1 As SytaVan.NTSTextBoxStr

  Public WithEvents lbAr_gif1 As SytaVan.NTSLabel

  Public WithEvents lbAr_flricmar As SytaVan.NTSLabel

  Public WithEvents cbAr_flricmar As SytaVan.NTSComboBox

  Public WithEvents edAr_ricar1 As SytaVan.NTSTextBoxNum

  Public WithEvents edAr_ricar2 As SytaVan.NTSTextBoxNum

  Public WithEvents imArtGif As SytaVan.NTSPictureBox

  Public WithEvents tlbBarcode As SytaVan.NTSBarButtonItem

  Public WithEvents lbXx_reparto As SytaVan.NTSLabel

  Public WithEvents tlbSimula As SytaVan.NTSBarMenuItem

  Public ReadOnly Property Moduli() As Integer
    Get
      Return Moduli_P
    End Get
  End Property

  Public ReadOnly Property ModuliExt() As Integer
    Get
      Return ModuliExt_P
    End Get
  End Property


  Public ReadOnly Property ModuliSup() As Integer
    Get
      Return ModuliSup_P
    End Get
  End Property


  Public ReadOnly Property ModuliSupExt() As Integer
    Get
      Return ModuliSupExt_P
    End Get
  End Property


  Public ReadOnly Property ModuliPtn() As Integer
    Get
      Return ModuliPtn_P
    End Get
  End Property


  Public ReadOnly Property ModuliPtnExt() As Integer
    Get
      Return ModuliPtnExt_P
    End Get
  End Property


  Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager

  Public WithEvents tlbMain As SytaVan.NTSBar

  Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl

  Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl

  Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl

  Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

  Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem

  Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem

  Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem

  Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem

  Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem

  Public WithEvents tlbPrimo As SytaVan.NTSBarButtonItem

  Public WithEvents tlbPrecedente As SytaVan.NTSBarButtonItem

  Public WithEvents tlbSuccessivo As SytaVan.NTSBarButtonItem

  Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem

  Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem

  Public WithEvents tlbUltimo As SytaVan.NTSBarButtonItem

  Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem

  Public WithEvents pnArti As SytaVan.NTSPanel

  Public WithEvents tlbDuplica As SytaVan.NTSBarButtonItem

  Public WithEvents tlbApri As SytaVan.NTSBarButtonItem

  Public WithEvents tlbKit As SytaVan.NTSBarButtonItem

  Public WithEvents tlbStampaEtichette As SytaVan.NTSBarMenuItem

  Public WithEvents tlbVisualizzaMovimenti As SytaVan.NTSBarMenuItem

  Public WithEvents pnMain As SytaVan.NTSPanel

  Public WithEvents tsArti As SytaVan.NTSTabControl

  Public WithEvents NtsTabPage1 As SytaVan.NTSTabPage

  Public WithEvents pnTabpag1 As SytaVan.NTSPanel

  Public WithEvents NtsTabPage3 As SytaVan.NTSTabPage

  Public WithEvents pnTabpag3 As SytaVan.NTSPanel

  Public WithEvents NtsTabPage4 As SytaVan.NTSTabPage

  Public WithEvents pnTabpag4 As SytaVan.NTSPanel

  Public WithEvents NtsTabPage5 As SytaVan.NTSTabPage

  Public WithEvents pnTabpag5 As SytaVan.NTSPanel

  Public WithEvents NtsTabPage6 As SytaVan.NTSTabPage

End Class
