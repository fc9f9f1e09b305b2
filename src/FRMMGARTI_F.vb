Imports SytaVan.CLE__CLI
Imports System.Data.SqlClient
Imports SytaVan.CLEVARGL
Imports System.Math
Partial Public Class FRMMGARTI_F
    Inherits FRM__CHIL

    ''' <summary>
    ''' Labels and numeric fields of the sales, supplier, discount and commission-class area;
    ''' InitControls gives each numeric field its caption, display format and maximum length.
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
    ''' <summary>
    ''' Hex values set next to Moduli_P; their meaning is kept as is.
    ''' </summary>
    Dim ModuliExt_P As Integer = &H1820
    Dim ModuliSup_P As Integer = &H0
    Dim ModuliSupExt_P As Integer = &H0
    Dim ModuliPtn_P As Integer = &H0
    Dim ModuliPtnExt_P As Integer = &H0


    ''' <summary>
    ''' Entity shared with the lookup form opened by cmdCodarfo; it opens, saves, deletes and
    ''' restores the rows shown through dcArti.
    ''' </summary>
    Public oCleArti As CLEMGARTI

    Public dsArti As DataSet                   'Datatset principale
    Public oCallParams As CLE__CLDP            'Passaggio parametri e valori per la maschera
    ''' <summary>
    ''' Bound to the ARTICO table of dsArti in the Load handler; its Position selects the shown
    ''' article, so toolbar moves and jumps act on it.
    ''' </summary>
    Public dcArti As New BindingSource         'datasource principale
    ''' <summary>
    ''' Set only through ImpostaStato; its value decides whether the article code field is editable.
    ''' </summary>
    Public nStato As Integer                    'Stato della maschera

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public Sub New()
    End Sub

#Region "Init"

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' oMenu is assigned first because oApp is read from it on the next line.
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' An empty company falls back to the application's current one.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        ' The document-type setting is cleared for every fresh Init.
        GctlTipoDoc = ""
        InitializeComponent()
        ' The designed size becomes the minimum, so this line must follow InitializeComponent.
        Me.MinimumSize = Me.Size
        ' Init has no failing path of its own: it reaches Return True unless an earlier statement
        ' throws.
        Return True
    End Function

    Public Overridable Sub InitEntity(ByRef cleArti As CLEMGARTI)
        ' Must run before the form loads, since Load, Salva and the toolbar handlers all call into
        ' oCleArti without a null check.
        oCleArti = cleArti
        ' Events raised by the entity are routed to GestisciEventiEntity for as long as the form
        ' lives.
        AddHandler oCleArti.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub

    Public Overridable Sub InitControls()
        Dim dttTipokit As New DataTable, dttFlricmar As New DataTable
        ' Opens the initialisation bracket; the closing call sits after the Try block, so it runs
        ' even when a setup step throws and the error is reported.
        InitControlsBeginEndInit(Me, False)
        Try
            ' A missing image file leaves the toolbar button without its image.
            tlbNuovo.GlyphPath = oApp.ChildImageDir + "\new.gif"
            tlbSalva.GlyphPath = oApp.ChildImageDir + "\save.gif"
            tlbCancella.GlyphPath = oApp.ChildImageDir + "\delete.gif"
            tlbRipristina.GlyphPath = oApp.ChildImageDir + "\restore.gif"
            tlbZoom.GlyphPath = oApp.ChildImageDir + "\zoom.gif"
            tlbGuida.GlyphPath = oApp.ChildImageDir + "\help.gif"
            tlbEsci.GlyphPath = oApp.ChildImageDir + "\exit.gif"
            tlbMain.NTSSetToolTip()

            ' Each combo list is a two-column table: "val" is the translated text shown, "cod" is
            ' the single-letter value stored in the bound row, for example "K" for a kit.
            dttTipokit.Columns.Add("cod", GetType(String))
            dttTipokit.Columns.Add("val", GetType(String))
            dttTipokit.Rows.Add("N", oApp.Tr(Me, 128800000000000001, "Articolo semplice"))
            dttTipokit.Rows.Add("K", oApp.Tr(Me, 128800000000000002, "Kit"))
            dttFlricmar.Columns.Add("cod", GetType(String))
            dttFlricmar.Columns.Add("val", GetType(String))
            dttFlricmar.Rows.Add("R", oApp.Tr(Me, 128800000000000003, "Ricarico sul costo"))
            dttFlricmar.Rows.Add("M", oApp.Tr(Me, 128800000000000004, "Margine sul prezzo"))
            ' Display member "val" and value member "cod" match the columns built above; tlbKit
            ' later compares the selected value with "K".
            cbAr_tipokit.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000005, "Tipo kit"), dttTipokit, "val", "cod")
            cbAr_flricmar.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000006, "Ricarico/margine"), dttFlricmar, "val", "cod")
            ' Code fields take their length from CodartMaxLen, so both code fields accept the same
            ' number of characters.
            edAr_codart.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000007, "Codice articolo"), CodartMaxLen)
            edAr_codalt.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000008, "Codice alternativo"), CodartMaxLen)
            edAr_descr.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000009, "Descrizione"), 40)
            edAr_desint.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000010, "Descrizione interna"), 40)
            edAr_unmis.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000011, "Unità di misura"), 3)
            edAr_unmis2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000012, "Seconda unità di misura"), 3)
            edAr_confez2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000013, "Confezione"), 3)
            edAr_tipo.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000014, "Tipo"), 1)
            edAr_famprod.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000015, "Famiglia"), 3)
            edAr_gif1.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000016, "Immagine 1"), 255)
            edAr_gif2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000017, "Immagine 2"), 255)
            ' Length 0 is passed for the notes field, unlike every other text field here.
            edAr_note.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000018, "Note"), 0)
            ' Numeric fields take a display mask and a maximum length: "#,##0.000" shows three
            ' decimals with a thousands separator, "0" shows whole numbers.
            edAr_conver.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000019, "Conversione"), "#,##0.000", 9)
            edAr_qtacon2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000020, "Quantità confezione"), "#,##0.000", 9)
            edAr_codpdon.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000021, "Cod. PDO"), "0", 4)
            edAr_reparto.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000022, "Reparto"), "0", 4)
            edAr_perqta.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000023, "Per quantità"), "#,##0.000", 9)
            edAr_codiva.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000024, "Cod. IVA"), "0", 4)
            edAr_gruppo.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000025, "Gruppo"), "0", 4)
            edAr_sotgru.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000026, "Sottogruppo"), "0", 4)
            edAr_controp.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000027, "Contropartita vendite"), "0", 9)
            edAr_controa.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000028, "Contropartita acquisti"), "0", 9)
            edAr_pesolor.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000029, "Peso lordo"), "#,##0.000", 9)
            edAr_pesonet.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000030, "Peso netto"), "#,##0.000", 9)
            edAr_forn.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000031, "Fornitore"), "0", 9)
            edAr_forn2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000032, "Fornitore 2"), "0", 9)
            edAr_scomin.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000033, "Sconto minimo"), "#,##0.00", 5)
            edAr_scomax.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000034, "Sconto massimo"), "#,##0.00", 5)
            edAr_claprov.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000035, "Classe provvigioni"), "0", 4)
            edAr_clascon.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000036, "Classe sconto"), "0", 4)
            edAr_ricar1.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000037, "Ricarico/margine 1"), "#,##0.00", 5)
            edAr_ricar2.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000038, "Ricarico/margine 2"), "#,##0.00", 5)
            ' Check boxes store "S" when ticked and "N" when cleared in the bound column.
            ckAr_stainv.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000039, "Stampa in inventario"), "S", "N")
            ckAr_stasche.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000040, "Stampa scheda"), "S", "N")
            ckAr_pesoca.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000041, "Peso a carico"), "S", "N")
            ckAr_stalist.NTSSetParam(oMenu, oApp.Tr(Me, 128800000000000042, "Stampa in listino"), "S", "N")
            OpenFileDialog1.Filter = oApp.Tr(Me, 128800000000000043, "Immagini|*.gif;*.jpg;*.jpeg;*.png;*.bmp|Tutti i file|*.*")

            ' Runs after every control is configured, so whatever it does sees the final captions,
            ' lists and formats.
            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

#End Region

#Region "Load e chiusura"

    Public Overridable Sub FRMMGARTI_F_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Controls are set up before the data is opened, so combos and formats already exist
            ' when the bindings are created.
            InitControls()
            ' When the entity cannot open the articles for the company, the form closes at once
            ' and no binding is set up.
            If Not oCleArti.ArtiApri(DittaCorrente, dsArti) Then
                Close()
                Return
            End If
            ' dsArti must contain a table named "ARTICO" once ArtiApri succeeds; the binding
            ' source exposes its rows to every bound control.
            dcArti.DataSource = dsArti.Tables("ARTICO")
            NTSSetDataSource(dcArti)
            ' The form starts in state 0, with the code of the first shown article locked.
            ImpostaStato(0)
            GctlSetRoules()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub FRMMGARTI_F_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is cancelled while the shown article cannot be saved.
        If Not Salva() Then e.Cancel = True
    End Sub

    Public Overridable Sub FRMMGARTI_F_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Both objects are released after the form is gone; any error while disposing is
            ' swallowed so closing always completes.
            dcArti.Dispose()
            dsArti.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Salva e stato"

    ''' <summary>Saves the shown article when it has changes; False when the save is refused.</summary>
    Public Overridable Function Salva() As Boolean
        Try
            ' The field being edited is validated and EndEdit pushes its value into the bound row
            ' before the change check, otherwise the last typed value would not be seen as a
            ' change.
            ValidaLastControl()
            dcArti.EndEdit()
            ' Nothing changed means nothing to save: this counts as success, so navigation and
            ' closing proceed without any check.
            If Not oCleArti.ArtiRecordIsChanged Then Return True
            ' A failed field check stops the save before the entity is asked to write.
            If Not GctlControllaOutNotEqual() Then Return False
            If Not oCleArti.ArtiSalva() Then Return False
            ' After a successful save the code is locked again, so a new article's code cannot be
            ' edited once stored.
            ImpostaStato(0)
            Return True
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Return False
        End Try
    End Function

    ''' <summary>0: an article is shown, its code fixed; 1: a new article, its code editable.</summary>
    Public Overridable Sub ImpostaStato(ByVal nNuovoStato As Integer)
        ' Any value other than 0 leaves the code editable: ImpostaStato(1) gives ReadOnly False,
        ' ImpostaStato(0) gives ReadOnly True.
        nStato = nNuovoStato
        edAr_codart.ReadOnly = (nStato = 0)
    End Sub

    ''' <summary>Shows the article with the code, after saving the shown one.</summary>
    Public Overridable Sub VaiArticolo(ByVal strCodart As String)
        ' The shown article is saved first; if the save is refused the form stays on it.
        If Not Salva() Then Exit Sub
        ' Find returns -1 when no row has that code; the position is then left unchanged and the
        ' current article stays shown.
        Dim nPos As Integer = dcArti.Find("ar_codart", strCodart)
        If nPos >= 0 Then dcArti.Position = nPos
    End Sub

#End Region

#Region "Toolbar"

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            ' Pending changes are saved before a new row is added, so edits to the shown article
            ' are not lost.
            If Not Salva() Then Exit Sub
            ' The entity adds the row and returns its position, which becomes the current record
            ' of the binding source.
            dcArti.Position = oCleArti.ArtiNuovo()
            ' State 1 unlocks the code field so the new article's code can be typed, and focus
            ' moves there.
            ImpostaStato(1)
            edAr_codart.Focus()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            ' The result is ignored here; a refused save just leaves the edits on screen.
            Salva()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' With no current row there is nothing to delete.
            If dcArti.Current Is Nothing Then Exit Sub
            If Not oApp.MsgBoxSiNo(oApp.Tr(Me, 128800000000000044, "Cancellare l'articolo e i suoi attributi?")) Then Exit Sub
            ' Pending edits are discarded before the delete, so they are never written for a row
            ' about to go.
            dcArti.CancelEdit()
            ' The row is removed by its position in the binding source.
            oCleArti.ArtiCancella(dcArti.Position)
            ImpostaStato(0)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' Pending edits are dropped, then the entity reloads the row at that position, taking
            ' the active filter into account.
            dcArti.CancelEdit()
            oCleArti.ArtiRipristina(dcArti.Position, dcArti.Filter)
            ' False means only values changed, not the schema, so bound controls just reread the
            ' restored row.
            dcArti.ResetBindings(False)
            ImpostaStato(0)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDuplica_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDuplica.ItemClick
        Dim strCodart As String
        Try
            ' Duplication needs a current article whose changes are saved, so the copy starts from
            ' the stored values.
            If dcArti.Current Is Nothing OrElse Not Salva() Then Exit Sub
            strCodart = oApp.InputBox(oApp.Tr(Me, 128800000000000045, "Codice del nuovo articolo"))
            ' The copy is made from the code on screen to the entered code; only on success does
            ' the form jump to it.
            If oCleArti.ArtiDuplica(edAr_codart.Text, strCodart) Then VaiArticolo(strCodart)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbApri_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApri.ItemClick
        Try
            ZoomArticolo()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>Opens the article zoom and shows the chosen article; a cancel leaves the shown one.</summary>
    Public Overridable Sub ZoomArticolo()
        Dim oPatb As New CLE__PATB
        ' The fast-zoom parameters are filled from the code typed so far.
        SetFastZoom(edAr_codart.Text, oPatb)
        ' strIn is seeded with the shown code; after the zoom an unchanged value means no new
        ' choice was made.
        NTSZOOM.strIn = edAr_codart.Text
        NTSZOOM.ZoomStrIn("ZOOMARTICO", DittaCorrente, oPatb)
        ' A different code returned by the zoom moves to that article through VaiArticolo, which
        ' saves first.
        If NTSZOOM.strIn <> edAr_codart.Text Then VaiArticolo(NTSZOOM.strIn)
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Try
            ' The article zoom is used only when the zoom target is the code field, since it also
            ' moves the form; other fields get their standard zoom.
            If NTSFindControlForZoom() Is edAr_codart Then
                ZoomArticolo()
            Else
                NTSCallStandardZoom()
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrimo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPrimo.ItemClick
        Try
            ' Each move acts only after the shown article saves successfully, so unsaved edits
            ' never stay behind on a row that is no longer shown.
            If Salva() Then dcArti.MoveFirst()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbPrecedente_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPrecedente.ItemClick
        Try
            If Salva() Then dcArti.MovePrevious()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSuccessivo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSuccessivo.ItemClick
        Try
            If Salva() Then dcArti.MoveNext()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbUltimo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbUltimo.ItemClick
        Try
            If Salva() Then dcArti.MoveLast()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help sends an F1 keystroke so the standard help handling runs.
        System.Windows.Forms.SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            ' Exit closes only after a successful save.
            If Not Salva() Then Exit Sub
            Close()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

#Region "Pulsanti"

    Public Overridable Sub cmdCodarfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCodarfo.Click
        Dim frmSecf As FRMMGSECF = Nothing
        Dim strCodart As String
        Try
            ' The lookup form is modal and shares this form's entity, so both work on the same
            ' article data.
            frmSecf = NTSNewFormModal("FRMMGSECF")
            frmSecf.Init(oMenu, New CLE__CLDP, DittaCorrente)
            frmSecf.InitEntity(oCleArti)
            frmSecf.ShowDialog()
            ' A cancelled lookup leaves the shown article unchanged.
            If frmSecf.bSecfAnnullato Then Exit Sub
            ' An empty string from the entity means no article matches that customer/supplier
            ' code.
            strCodart = oCleArti.ArtiDaCodarfo(frmSecf.strSecfCodarfo)
            If strCodart = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128800000000000046, "Codice articolo cliente/fornitore inesistente: ") & frmSecf.strSecfCodarfo)
            Else
                VaiArticolo(strCodart)
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' The lookup form is released whether the lookup succeeded, was cancelled or threw.
            If frmSecf IsNot Nothing Then frmSecf.Dispose()
        End Try
    End Sub

    ''' <summary>Shows the image file in imArtGif; a path with no file gives a message and clears it.</summary>
    Public Overridable Sub VisualizzaImmagine(ByVal strFile As String)
        ' The picture is cleared first, so a blank or missing path leaves an empty picture box
        ' rather than the previous image.
        imArtGif.Image = Nothing
        ' A blank or whitespace-only path is not an error and shows no message.
        If strFile.Trim = "" Then Exit Sub
        If Not System.IO.File.Exists(strFile) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128800000000000047, "File immagine inesistente: ") & strFile)
            Exit Sub
        End If
        ' The loaded image is copied into a new Bitmap and then disposed; Image.FromFile keeps the
        ' file locked until disposal, so the copy lets the file be freed while the picture remains
        ' shown.
        Using img As Image = Image.FromFile(strFile)
            imArtGif.Image = New Bitmap(img)
        End Using
    End Sub

    ''' <summary>Picks an image file into the field and shows it.</summary>
    Public Overridable Sub ScegliImmagine(ByVal edGif As NTSTextBoxStr)
        ' Any result other than OK, such as Cancel, leaves the field unchanged.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        edGif.Text = OpenFileDialog1.FileName
        ' Setting Text from code does not go through validation, so the value is written to the
        ' bound row explicitly; the record then counts as changed.
        edGif.DataBindings("Text").WriteValue()
        VisualizzaImmagine(edGif.Text)
    End Sub

    Public Overridable Sub cmdArtGif1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdArtGif1.Click
        Try
            ScegliImmagine(edAr_gif1)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdArtgif2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdArtgif2.Click
        Try
            ScegliImmagine(edAr_gif2)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs both on the button and when the path field is validated, so leaving the field refreshes
    ''' the picture and a bad path shows its message at that moment.
    ''' </summary>
    Public Overridable Sub cmdVisGif1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVisGif1.Click, edAr_gif1.Validated
        Try
            VisualizzaImmagine(edAr_gif1.Text)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdVisGif2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVisGif2.Click, edAr_gif2.Validated
        Try
            VisualizzaImmagine(edAr_gif2.Text)
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub edAr_note_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles edAr_note.Enter
        ' Return breaks lines in the notes instead of moving to the next field.
        NTSInvioComeTab = False
    End Sub

    Public Overridable Sub edAr_note_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles edAr_note.Leave
        ' Return goes back to moving between fields once the notes are left.
        NTSInvioComeTab = True
    End Sub

#End Region

#Region "Liste, simulazione e stampa"

    ''' <summary>Opens the lookup window on the shown article's rows of the zoom.</summary>
    Public Overridable Sub ApriLista(ByVal strZoom As String)
        Dim oPatb As New CLE__PATB
        ' Only the article code is passed, so the lookup lists that article's rows.
        oPatb.strCodart = edAr_codart.Text
        ' strIn is cleared so the lookup opens with no preset selection; whatever is chosen is not
        ' used here.
        NTSZOOM.strIn = ""
        NTSZOOM.ZoomStrIn(strZoom, DittaCorrente, oPatb)
    End Sub

    Public Overridable Sub cmdProgressivi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProgressivi.Click
        Try
            ApriLista("ZOOMARTPRO")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdProgtot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProgtot.Click
        Dim dTot() As Double
        Try
            ' The array must hold at least three values: stock, committed, ordered. Fewer raise an
            ' error that the handler reports.
            dTot = oCleArti.ArtiProgressiviTotali(edAr_codart.Text)
            ' The totals are shown with default number formatting, each on its own line under the
            ' title.
            oApp.MsgBoxInfo(oApp.Tr(Me, 128800000000001001, "Totali di tutti i magazzini") & vbCrLf & oApp.Tr(Me, 128800000000001002, "Esistenza") & ": " & dTot(0) & vbCrLf &
                            oApp.Tr(Me, 128800000000001003, "Impegnato") & ": " & dTot(1) & vbCrLf & oApp.Tr(Me, 128800000000001004, "Ordinato") & ": " & dTot(2))
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub cmdValuta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdValuta.Click
        Try
            ApriLista("ZOOMLISTINI")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbBarcode_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbBarcode.ItemClick
        Try
            ApriLista("ZOOMBARCODE")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbKit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbKit.ItemClick
        Try
            ' The kit structure list opens only when the combo value is "K", as set in the kit
            ' type list built in InitControls.
            If NTSCStr(cbAr_tipokit.SelectedValue) <> "K" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128800000000001005, "L'articolo non è un kit"))
                Exit Sub
            End If
            ApriLista("ZOOMDISTBAS")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbSimula_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSimula.ItemClick
        Dim strCosto As String
        Try
            ' The cost is asked once and used for both simulated prices.
            strCosto = oApp.InputBox(oApp.Tr(Me, 128800000000001006, "Costo di acquisto"))
            ' The check stops CDbl from failing on text; an empty or non-numeric entry gives a
            ' message and no simulation.
            If Not IsNumeric(strCosto) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128800000000001007, "Il costo deve essere un numero"))
                Exit Sub
            End If
            ' Each price uses the same cost with its own markup field and the single markup/margin
            ' choice from the combo ("R" or "M").
            oApp.MsgBoxInfo(oApp.Tr(Me, 128800000000001008, "Prezzo 1") & ": " & oCleArti.ArtiPrezzoSimulato(CDbl(strCosto), NTSCDbl(edAr_ricar1.Text), NTSCStr(cbAr_flricmar.SelectedValue)) & vbCrLf &
                            oApp.Tr(Me, 128800000000001009, "Prezzo 2") & ": " & oCleArti.ArtiPrezzoSimulato(CDbl(strCosto), NTSCDbl(edAr_ricar2.Text), NTSCStr(cbAr_flricmar.SelectedValue)))
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaEtichette_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaEtichette.ItemClick
        Try
            ' Both the document and the preview are disposed when the preview closes; the page
            ' handler is attached only to this local document.
            Using doc As New System.Drawing.Printing.PrintDocument, frmAnteprima As New BitmapPrintPreviewDialog
                doc.DocumentName = oApp.Tr(Me, 128800000000001010, "Etichetta") & " " & edAr_codart.Text
                ' The preview raises PrintPage to draw the label, so the content is read from the
                ' form at preview time.
                AddHandler doc.PrintPage, AddressOf StampaEtichetta
                frmAnteprima.Document = doc
                frmAnteprima.ShowDialog(Me)
            End Using
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>The label: code, description and barcode of the shown article.</summary>
    Public Overridable Sub StampaEtichetta(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Both fonts are disposed once the page is drawn; the code and barcode use a bold
        ' monospace font so characters line up.
        Using fnt As New Font(FontFamily.GenericSansSerif, 14), fntCodice As New Font(FontFamily.GenericMonospace, 18, FontStyle.Bold)
            ' Lines sit at the top margin and 50 and 100 page units below it; with a top margin of
            ' 100 they are drawn at 100, 150 and 200.
            e.Graphics.DrawString(edAr_codart.Text, fntCodice, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top)
            e.Graphics.DrawString(edAr_descr.Text, fnt, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + 50)
            ' The barcode text comes from the entity for the shown code, not from a field on the
            ' form.
            e.Graphics.DrawString(oCleArti.ArtiBarcode(edAr_codart.Text), fntCodice, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top + 100)
        End Using
    End Sub

    Public Overridable Sub tlbVisualizzaMovimenti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbVisualizzaMovimenti.ItemClick
        Try
            ApriLista("ZOOMMOVMAG")
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer container is disposed only on an explicit dispose, then the base form
        ' releases its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
