Imports SytaVan.CLN__STD
Partial Public Class FRMMGARTI_F
  Inherits FRM__CHIL

  ''' <summary>Makes a control named strName in oParent at x, y, w wide; an ed/ck/cb control of an
  ''' ar_xxx field is bound to ARTICO.ar_xxx.</summary>
  Private Function Crea(Of T As {Control, New})(ByVal oParent As Control, ByVal strName As String, ByVal x As Integer, ByVal y As Integer,
                                               ByVal w As Integer, Optional ByVal strText As String = "") As T
    Dim c As New T With {.Name = strName, .Text = strText, .Location = New System.Drawing.Point(x, y), .Width = w, .TabIndex = oParent.Controls.Count}
    If strName Like "[ec][dkb]Ar_*" Then CObj(c).NTSDbField = "ARTICO." & strName.Substring(2).ToLower
    oParent.Controls.Add(c)
    Return c
  End Function

  Private Function Voce(Of T As {DevExpress.XtraBars.BarItem, New})(ByVal strName As String, ByVal strCaption As String, Optional ByVal nKey As Keys = Keys.None) As T
    Dim it As New T With {.Name = strName, .Caption = strCaption}
    If nKey <> Keys.None Then it.ItemShortcut = New DevExpress.XtraBars.BarShortcut(nKey)
    Return it
  End Function

  Private Function Contenitore(Of T As {Control, New})(ByVal oParent As Control, ByVal strName As String, ByVal nDock As DockStyle,
                                                      Optional ByVal strText As String = "", Optional ByVal nSize As Integer = 0) As T
    Dim c As T = Crea(Of T)(oParent, strName, 0, 0, nSize, strText)
    c.Dock = nDock
    If nDock = DockStyle.Top Then c.Height = nSize
    Return c
  End Function

  Public Overridable Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.NtsBarManager1 = New SytaVan.NTSBarManager
    Me.tlbMain = New SytaVan.NTSBar With {.BarName = "tlbMain", .Text = "tlbMain"}
    Me.tlbNuovo = Voce(Of NTSBarButtonItem)("tlbNuovo", "Nuovo", Keys.F2)
    Me.tlbApri = Voce(Of NTSBarButtonItem)("tlbApri", "Apri", Keys.F3)
    Me.tlbSalva = Voce(Of NTSBarButtonItem)("tlbSalva", "Salva", Keys.F9)
    Me.tlbCancella = Voce(Of NTSBarButtonItem)("tlbCancella", "Cancella", Keys.F4)
    Me.tlbRipristina = Voce(Of NTSBarButtonItem)("tlbRipristina", "Ripristina", Keys.F8)
    Me.tlbDuplica = Voce(Of NTSBarButtonItem)("tlbDuplica", "Duplica")
    Me.tlbZoom = Voce(Of NTSBarButtonItem)("tlbZoom", "Zoom", Keys.F5)
    Me.tlbPrimo = Voce(Of NTSBarButtonItem)("tlbPrimo", "Primo", Keys.Control Or Keys.Home)
    Me.tlbPrecedente = Voce(Of NTSBarButtonItem)("tlbPrecedente", "Precedente", Keys.Control Or Keys.PageUp)
    Me.tlbSuccessivo = Voce(Of NTSBarButtonItem)("tlbSuccessivo", "Successivo", Keys.Control Or Keys.PageDown)
    Me.tlbUltimo = Voce(Of NTSBarButtonItem)("tlbUltimo", "Ultimo", Keys.Control Or Keys.End)
    Me.tlbBarcode = Voce(Of NTSBarButtonItem)("tlbBarcode", "Barcode")
    Me.tlbKit = Voce(Of NTSBarButtonItem)("tlbKit", "Kit")
    Me.tlbSimula = Voce(Of NTSBarMenuItem)("tlbSimula", "Simulazione prezzi")
    Me.tlbStampaEtichette = Voce(Of NTSBarMenuItem)("tlbStampaEtichette", "Stampa etichette")
    Me.tlbVisualizzaMovimenti = Voce(Of NTSBarMenuItem)("tlbVisualizzaMovimenti", "Visualizza movimenti")
    Me.tlbStrumenti = Voce(Of NTSBarSubItem)("tlbStrumenti", "Strumenti")
    Me.tlbGuida = Voce(Of NTSBarButtonItem)("tlbGuida", "Guida")
    Me.tlbEsci = Voce(Of NTSBarButtonItem)("tlbEsci", "Esci")
    Me.tlbStrumenti.LinksPersistInfo.AddRange({New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSimula), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStampaEtichette), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbVisualizzaMovimenti)})
    Me.tlbMain.LinksPersistInfo.AddRange({New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbApri), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbDuplica), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom),
      New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrimo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbPrecedente), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSuccessivo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbUltimo),
      New DevExpress.XtraBars.LinkPersistInfo(Me.tlbBarcode, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbKit), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbStrumenti), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
    Me.OpenFileDialog1 = New SytaVan.NTSOpenFileDialog
    Me.SuspendLayout()
    '
    'pannelli e schede
    '
    Me.pnArti = Contenitore(Of NTSPanel)(Me, "pnArti", DockStyle.Fill)
    Me.pnMain = Contenitore(Of NTSPanel)(Me.pnArti, "pnMain", DockStyle.Fill)
    Me.pnTop = Contenitore(Of NTSPanel)(Me.pnArti, "pnTop", DockStyle.Top, "", 96)
    Me.pnTopLeft = Contenitore(Of NTSPanel)(Me.pnTop, "pnTopLeft", DockStyle.Fill)
    Me.pnTopLeftBut = Contenitore(Of NTSPanel)(Me.pnTop, "pnTopLeftBut", DockStyle.Right, "", 140)
    Me.tsArti = Contenitore(Of NTSTabControl)(Me.pnMain, "tsArti", DockStyle.Fill)
    Me.NtsTabPage1 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage1", 0, 0, 0, "Principale")
    Me.NtsTabPage3 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage3", 0, 0, 0, "Contabilità")
    Me.NtsTabPage4 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage4", 0, 0, 0, "Acquisti")
    Me.NtsTabPage5 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage5", 0, 0, 0, "Prezzi")
    Me.NtsTabPage6 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage6", 0, 0, 0, "Immagini")
    Me.NtsTabPage7 = Crea(Of NTSTabPage)(Me.tsArti, "NtsTabPage7", 0, 0, 0, "Note")
    Me.pnTabpag1 = Contenitore(Of NTSPanel)(Me.NtsTabPage1, "pnTabpag1", DockStyle.Fill)
    Me.pnTabpag3 = Contenitore(Of NTSPanel)(Me.NtsTabPage3, "pnTabpag3", DockStyle.Fill)
    Me.pnTabpag3Left = Contenitore(Of NTSPanel)(Me.pnTabpag3, "pnTabpag3Left", DockStyle.Fill)
    Me.pnTabpag3Right = Contenitore(Of NTSPanel)(Me.pnTabpag3, "pnTabpag3Right", DockStyle.Right, "", 260)
    Me.pnTabpag4 = Contenitore(Of NTSPanel)(Me.NtsTabPage4, "pnTabpag4", DockStyle.Fill)
    Me.pnTabpag5 = Contenitore(Of NTSPanel)(Me.NtsTabPage5, "pnTabpag5", DockStyle.Fill)
    Me.pnTabpag6 = Contenitore(Of NTSPanel)(Me.NtsTabPage6, "pnTabpag6", DockStyle.Fill)
    Me.pnTabpag7 = Contenitore(Of NTSPanel)(Me.NtsTabPage7, "pnTabpag7", DockStyle.Fill)
    '
    'testata
    '
    Me.lbAr_codart = Crea(Of NTSLabel)(Me.pnTopLeft, "lbAr_codart", 8, 11, 70, "Codice")
    Me.edAr_codart = Crea(Of NTSTextBoxStr)(Me.pnTopLeft, "edAr_codart", 90, 8, 140)
    Me.lbAr_codalt = Crea(Of NTSLabel)(Me.pnTopLeft, "lbAr_codalt", 240, 11, 90, "Cod. alternativo")
    Me.edAr_codalt = Crea(Of NTSTextBoxStr)(Me.pnTopLeft, "edAr_codalt", 335, 8, 140)
    Me.lbAr_descr = Crea(Of NTSLabel)(Me.pnTopLeft, "lbAr_descr", 8, 37, 70, "Descrizione")
    Me.edAr_descr = Crea(Of NTSTextBoxStr)(Me.pnTopLeft, "edAr_descr", 90, 34, 385)
    Me.edAr_desint = Crea(Of NTSTextBoxStr)(Me.pnTopLeft, "edAr_desint", 90, 60, 385)
    Me.edFocus = Crea(Of NTSTextBoxNum)(Me.pnTopLeft, "edFocus", 0, 0, 1)
    Me.edFocus.TabStop = False
    Me.cmdCodarfo = Crea(Of NTSButton)(Me.pnTopLeftBut, "cmdCodarfo", 5, 2, 130, "Cod. cli./forn.")
    Me.cmdProgressivi = Crea(Of NTSButton)(Me.pnTopLeftBut, "cmdProgressivi", 5, 25, 130, "Progressivi")
    Me.cmdProgtot = Crea(Of NTSButton)(Me.pnTopLeftBut, "cmdProgtot", 5, 48, 130, "Progressivi totali")
    Me.cmdValuta = Crea(Of NTSButton)(Me.pnTopLeftBut, "cmdValuta", 5, 71, 130, "Prezzi in valuta")
    '
    'Principale
    '
    Me.fmUnitamisura = Crea(Of NTSGroupBox)(Me.pnTabpag1, "fmUnitamisura", 8, 8, 360, "Unità di misura")
    Me.fmUnitamisura.Height = 110
    Me.lbAr_unmis = Crea(Of NTSLabel)(Me.fmUnitamisura, "lbAr_unmis", 8, 23, 95, "U.M.")
    Me.edAr_unmis = Crea(Of NTSTextBoxStr)(Me.fmUnitamisura, "edAr_unmis", 105, 20, 60)
    Me.lbAr_unmis2 = Crea(Of NTSLabel)(Me.fmUnitamisura, "lbAr_unmis2", 8, 49, 95, "2a U.M.")
    Me.edAr_unmis2 = Crea(Of NTSTextBoxStr)(Me.fmUnitamisura, "edAr_unmis2", 105, 46, 60)
    Me.lbAr_conver = Crea(Of NTSLabel)(Me.fmUnitamisura, "lbAr_conver", 180, 49, 80, "Conversione")
    Me.edAr_conver = Crea(Of NTSTextBoxNum)(Me.fmUnitamisura, "edAr_conver", 265, 46, 80)
    Me.lbAr_confez2 = Crea(Of NTSLabel)(Me.fmUnitamisura, "lbAr_confez2", 8, 75, 95, "Confezione")
    Me.edAr_confez2 = Crea(Of NTSTextBoxStr)(Me.fmUnitamisura, "edAr_confez2", 105, 72, 60)
    Me.edAr_qtacon2 = Crea(Of NTSTextBoxNum)(Me.fmUnitamisura, "edAr_qtacon2", 265, 72, 80)
    Me.NtsGroupBox1 = Crea(Of NTSGroupBox)(Me.pnTabpag1, "NtsGroupBox1", 380, 8, 380, "Kit e vendita")
    Me.NtsGroupBox1.Height = 136
    Me.lbAr_tipokit = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbAr_tipokit", 8, 23, 95, "Tipo kit")
    Me.cbAr_tipokit = Crea(Of NTSComboBox)(Me.NtsGroupBox1, "cbAr_tipokit", 105, 20, 140)
    Me.lbAr_codpdon = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbAr_codpdon", 8, 49, 95, "Cod. PDO")
    Me.edAr_codpdon = Crea(Of NTSTextBoxNum)(Me.NtsGroupBox1, "edAr_codpdon", 105, 46, 60)
    Me.lbXx_codpdon = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbXx_codpdon", 175, 49, 190)
    Me.lbAr_reparto = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbAr_reparto", 8, 75, 95, "Reparto")
    Me.edAr_reparto = Crea(Of NTSTextBoxNum)(Me.NtsGroupBox1, "edAr_reparto", 105, 72, 60)
    Me.lbXx_reparto = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbXx_reparto", 175, 75, 190)
    Me.lbAr_perqta = Crea(Of NTSLabel)(Me.NtsGroupBox1, "lbAr_perqta", 8, 101, 95, "Per quantità")
    Me.edAr_perqta = Crea(Of NTSTextBoxNum)(Me.NtsGroupBox1, "edAr_perqta", 105, 98, 60)
    '
    'Contabilità
    '
    Me.lbAr_tipo = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_tipo", 8, 11, 110, "Tipo")
    Me.edAr_tipo = Crea(Of NTSTextBoxStr)(Me.pnTabpag3Left, "edAr_tipo", 120, 8, 80)
    Me.lbAr_famprod = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_famprod", 8, 37, 110, "Famiglia")
    Me.edAr_famprod = Crea(Of NTSTextBoxStr)(Me.pnTabpag3Left, "edAr_famprod", 120, 34, 80)
    Me.lbXx_famprod = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_famprod", 210, 37, 200)
    Me.lbAr_codiva = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_codiva", 8, 63, 110, "Cod. IVA")
    Me.edAr_codiva = Crea(Of NTSTextBoxNum)(Me.pnTabpag3Left, "edAr_codiva", 120, 60, 80)
    Me.lbXx_codiva = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_codiva", 210, 63, 200)
    Me.lbAr_gruppo = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_gruppo", 8, 89, 110, "Gruppo")
    Me.edAr_gruppo = Crea(Of NTSTextBoxNum)(Me.pnTabpag3Left, "edAr_gruppo", 120, 86, 80)
    Me.lbXx_gruppo = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_gruppo", 210, 89, 200)
    Me.lbAr_sotgru = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_sotgru", 8, 115, 110, "Sottogruppo")
    Me.edAr_sotgru = Crea(Of NTSTextBoxNum)(Me.pnTabpag3Left, "edAr_sotgru", 120, 112, 80)
    Me.lbXx_sotgru = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_sotgru", 210, 115, 200)
    Me.lbAr_controp = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_controp", 8, 141, 110, "Contropartita vend.")
    Me.edAr_controp = Crea(Of NTSTextBoxNum)(Me.pnTabpag3Left, "edAr_controp", 120, 138, 80)
    Me.lbXx_controp = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_controp", 210, 141, 200)
    Me.lbAr_controa = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbAr_controa", 8, 167, 110, "Contropartita acq.")
    Me.edAr_controa = Crea(Of NTSTextBoxNum)(Me.pnTabpag3Left, "edAr_controa", 120, 164, 80)
    Me.lbXx_controa = Crea(Of NTSLabel)(Me.pnTabpag3Left, "lbXx_controa", 210, 167, 200)
    Me.fmAltriDati = Contenitore(Of NTSGroupBox)(Me.pnTabpag3Right, "fmAltriDati", DockStyle.Fill, "Altri dati")
    Me.ckAr_stainv = Crea(Of NTSCheckBox)(Me.fmAltriDati, "ckAr_stainv", 8, 20, 230)
    Me.ckAr_stasche = Crea(Of NTSCheckBox)(Me.fmAltriDati, "ckAr_stasche", 8, 44, 230)
    Me.ckAr_pesoca = Crea(Of NTSCheckBox)(Me.fmAltriDati, "ckAr_pesoca", 8, 68, 230)
    Me.ckAr_stalist = Crea(Of NTSCheckBox)(Me.fmAltriDati, "ckAr_stalist", 8, 92, 230)
    Me.lbAr_pesolor = Crea(Of NTSLabel)(Me.fmAltriDati, "lbAr_pesolor", 8, 123, 95, "Peso lordo")
    Me.edAr_pesolor = Crea(Of NTSTextBoxNum)(Me.fmAltriDati, "edAr_pesolor", 105, 120, 80)
    Me.lbAr_pesonet = Crea(Of NTSLabel)(Me.fmAltriDati, "lbAr_pesonet", 8, 149, 95, "Peso netto")
    Me.edAr_pesonet = Crea(Of NTSTextBoxNum)(Me.fmAltriDati, "edAr_pesonet", 105, 146, 80)
    '
    'Acquisti
    '
    Me.fmAcquisti = Crea(Of NTSGroupBox)(Me.pnTabpag4, "fmAcquisti", 8, 8, 560, "Acquisti")
    Me.fmAcquisti.Height = 110
    Me.lbAr_forn = Crea(Of NTSLabel)(Me.fmAcquisti, "lbAr_forn", 8, 23, 95, "Fornitore")
    Me.edAr_forn = Crea(Of NTSTextBoxNum)(Me.fmAcquisti, "edAr_forn", 105, 20, 80)
    Me.lbXx_forn = Crea(Of NTSLabel)(Me.fmAcquisti, "lbXx_forn", 195, 23, 300)
    Me.lbAr_forn2 = Crea(Of NTSLabel)(Me.fmAcquisti, "lbAr_forn2", 8, 49, 95, "Fornitore 2")
    Me.edAr_forn2 = Crea(Of NTSTextBoxNum)(Me.fmAcquisti, "edAr_forn2", 105, 46, 80)
    Me.lbXx_forn2 = Crea(Of NTSLabel)(Me.fmAcquisti, "lbXx_forn2", 195, 49, 300)
    Me.lbAr_scomin = Crea(Of NTSLabel)(Me.fmAcquisti, "lbAr_scomin", 8, 75, 95, "Sconto min.")
    Me.edAr_scomin = Crea(Of NTSTextBoxNum)(Me.fmAcquisti, "edAr_scomin", 105, 72, 80)
    Me.lbAr_scomax = Crea(Of NTSLabel)(Me.fmAcquisti, "lbAr_scomax", 200, 75, 90, "Sconto max.")
    Me.edAr_scomax = Crea(Of NTSTextBoxNum)(Me.fmAcquisti, "edAr_scomax", 295, 72, 80)
    Me.lbAr_claprov = Crea(Of NTSLabel)(Me.pnTabpag4, "lbAr_claprov", 16, 133, 95, "Classe provv.")
    Me.edAr_claprov = Crea(Of NTSTextBoxNum)(Me.pnTabpag4, "edAr_claprov", 113, 130, 80)
    Me.lbXx_claprov = Crea(Of NTSLabel)(Me.pnTabpag4, "lbXx_claprov", 203, 133, 300)
    Me.lbAr_clascon = Crea(Of NTSLabel)(Me.pnTabpag4, "lbAr_clascon", 16, 159, 95, "Classe sconto")
    Me.edAr_clascon = Crea(Of NTSTextBoxNum)(Me.pnTabpag4, "edAr_clascon", 113, 156, 80)
    Me.lbXx_clascon = Crea(Of NTSLabel)(Me.pnTabpag4, "lbXx_clascon", 203, 159, 300)
    '
    'Prezzi
    '
    Me.lbAr_flricmar = Crea(Of NTSLabel)(Me.pnTabpag5, "lbAr_flricmar", 8, 11, 100, "Ricarico/margine")
    Me.cbAr_flricmar = Crea(Of NTSComboBox)(Me.pnTabpag5, "cbAr_flricmar", 110, 8, 150)
    Me.edAr_ricar1 = Crea(Of NTSTextBoxNum)(Me.pnTabpag5, "edAr_ricar1", 270, 8, 70)
    Me.edAr_ricar2 = Crea(Of NTSTextBoxNum)(Me.pnTabpag5, "edAr_ricar2", 350, 8, 70)
    Me.ceListini = Crea(Of NTSXXLIST)(Me.pnTabpag5, "ceListini", 8, 40, 250)
    Me.ceSconti = Crea(Of NTSXXSCON)(Me.pnTabpag5, "ceSconti", 266, 40, 250)
    Me.ceProvvig = Crea(Of NTSXXPROV)(Me.pnTabpag5, "ceProvvig", 524, 40, 250)
    '
    'Immagini
    '
    Me.lbAr_gif1 = Crea(Of NTSLabel)(Me.pnTabpag6, "lbAr_gif1", 8, 11, 75, "Immagine 1")
    Me.edAr_gif1 = Crea(Of NTSTextBoxStr)(Me.pnTabpag6, "edAr_gif1", 85, 8, 300)
    Me.cmdArtGif1 = Crea(Of NTSButton)(Me.pnTabpag6, "cmdArtGif1", 390, 6, 75, "Sfoglia")
    Me.cmdVisGif1 = Crea(Of NTSButton)(Me.pnTabpag6, "cmdVisGif1", 470, 6, 75, "Mostra")
    Me.lbAr_gif2 = Crea(Of NTSLabel)(Me.pnTabpag6, "lbAr_gif2", 8, 37, 75, "Immagine 2")
    Me.edAr_gif2 = Crea(Of NTSTextBoxStr)(Me.pnTabpag6, "edAr_gif2", 85, 34, 300)
    Me.cmdArtgif2 = Crea(Of NTSButton)(Me.pnTabpag6, "cmdArtgif2", 390, 32, 75, "Sfoglia")
    Me.cmdVisGif2 = Crea(Of NTSButton)(Me.pnTabpag6, "cmdVisGif2", 470, 32, 75, "Mostra")
    Me.imArtGif = Crea(Of NTSPictureBox)(Me.pnTabpag6, "imArtGif", 8, 64, 537)
    Me.imArtGif.Height = 200
    Me.imArtGif.SizeMode = PictureBoxSizeMode.Zoom
    '
    'Note
    '
    Me.edAr_note = Contenitore(Of NTSMemoBox)(Me.pnTabpag7, "edAr_note", DockStyle.Fill)
    '
    'NtsBarManager1
    '
    CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.NtsBarManager1.Bars.Add(Me.tlbMain)
    Me.NtsBarManager1.DockControls.AddRange({Me.barDockControlTop, Me.barDockControlBottom, Me.barDockControlLeft, Me.barDockControlRight})
    Me.NtsBarManager1.Form = Me
    Me.NtsBarManager1.Items.AddRange({Me.tlbNuovo, Me.tlbApri, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbDuplica, Me.tlbZoom, Me.tlbPrimo, Me.tlbPrecedente, Me.tlbSuccessivo, Me.tlbUltimo,
      Me.tlbBarcode, Me.tlbKit, Me.tlbStrumenti, Me.tlbSimula, Me.tlbStampaEtichette, Me.tlbVisualizzaMovimenti, Me.tlbGuida, Me.tlbEsci})
    Me.Controls.AddRange({Me.barDockControlLeft, Me.barDockControlRight, Me.barDockControlBottom, Me.barDockControlTop})
    CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    '
    'FRMMGARTI_F
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(900, 420)
    Me.Name = "FRMMGARTI_F"
    Me.Text = "ANAGRAFICA ARTICOLI"
    Me.ResumeLayout(False)
  End Sub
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
