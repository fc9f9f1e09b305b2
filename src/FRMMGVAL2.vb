' A child form that lists and edits, in a grid, the rows of a VALARTI table supplied by a
' CLEMGARTI entity. The caller must call Init first, which builds the components, and then
' InitEntity before the form loads, since Load reads the table through the entity. Load configures
' the columns, fills dsVal2 and binds it to the grid through dcVal2. Salva decides what happens to
' pending row edits, and the save button, the exit button, form closing and grid row updates all
' depend on it. Delete and restore pass the binding source's position and filter on to the entity.
Imports BeMGArti

Imports BEFunzioni.CLN__NUM
Imports BEFunzioni.CLN__DAT
Imports BEFunzioni.CLN__STD

Imports DevExpress.Utils
Imports DevExpress.Skins
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views


Partial Public Class FRMMGVAL2
    Inherits FRM__CHIL

    ''' <summary>
    ''' Stores the menu, application and call parameters, then picks the working company and builds
    ''' the designer components. Controls exist only after this call. The designer size becomes the
    ''' minimum size. Always returns True.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, _
                         ByRef [Param] As CLE__CLDP, _
                           Optional ByVal Ditta As String = "", _
                            Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = [Param]

        ' An empty Ditta, which is the default, falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        'ok richiama la inizializza form
        InitializeComponent()
        '-------------------------------
        MinimumSize = Size
        Return True
    End Function
    '----------------------
    Public oCleArti As CLEMGARTI
    Public oCallParams As CLE__CLDP
    '------------------------------
    Public dsVal2 As New DataSet
    ''' <summary>
    ''' The binding source sits between the VALARTI table and the grid. Its Position and Filter
    ''' identify the current row when Val2Ripristina is called.
    ''' </summary>
    Public dcVal2 As New BindingSource
    Public dttVal2 As DataTable = Nothing
    Public dtrVal2 As DataRow() = Nothing

 
    ''' <summary>
    ''' Sets the toolbar icons and the caption, format and limits of each grid column between the
    ''' begin and end init calls. For example, "0", 4, 0, 9999 gives a four-digit integer column
    ''' limited to the range 0 to 9999.
    ''' </summary>
    Public Sub InitControls()
        InitControlsBeginEndInit(Me, False)

        Try
            ' Icon loading has its own Try that ignores errors, so an image file that cannot be
            ' loaded does not stop the column setup.
            Try
                tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
                tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.gif"
                tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.gif"
                tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.gif"
                tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.gif"
                tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
            Catch ex As Exception
            End Try

            tlbMain.NTSSetToolTip()

            grvMulti.NTSSetParam(oMenu, (oApp.Tr(Me, 128511031986669954, "Valori")))

            alv_ncampo.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391092954955, "N. campo")), "0", 4, 0, 9999)
            alv_index.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391109353540, "Index")), "0", 4, 0, 9999)
            alv_valdouble.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391125595948, "Valdouble")), "#,##0.00", 15)
            alv_valtext.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391139964232, "Valtext")), 255, True)
            alv_valdata.NTSSetParamDATA(oMenu, (oApp.Tr(Me, 128788391164640198, "Valdata")), True)
            alv_valvari.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391181351137, "Valore variante")), 8, True)
            alv_desvvar.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391195094713, "Desc. valore variante")), 60, True)
            alv_codvari.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391209931528, "Cod. variante")), 4, False)
            xx_codvari.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391226798644, "Desc. variante")), , True)
            alv_codling.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391239448981, "Cod. lingua")), "0", 4, 0, 9999)
            xx_codling.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391255379035, "Desc. lingua")), , True)
            alv_codartl.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391293954754, "Cod. articolo (link)")), CLN__STD.CodartMaxLen, True)
            xx_codartl.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391312071286, "Desc. articolo")), , True)
            alv_codart.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391323628384, "Cod. articolo")), CLN__STD.CodartMaxLen, False)
            alv_multi.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391340651677, "Att. multi")), 1, False)
            alv_linkpr.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391353145837, "Linkpr")), 1, False)
            alv_linkric.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391367670298, "Link ric")), 1, False)
            alv_gestling.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391383756529, "Gest. ling")), 1, False)
            alv_codtipa.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391397187751, "Cod. tip. articolo")), "0", 4, 0, 9999)
            alv_descamp.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391413742513, "Descamp")), 30, False)
            alv_tipcamp.NTSSetParamNUM(oMenu, (oApp.Tr(Me, 128788391428110797, "Tipo campo")), "0", 4, 0, 9999)
            ' Check columns are given "S" and "N" as their two stored values.
            alv_flcamporic.NTSSetParamCHK(oMenu, (oApp.Tr(Me, 128788391442947612, "Camp/att. di ricerca")), "S", "N")
            alv_flurl.NTSSetParamCHK(oMenu, (oApp.Tr(Me, 128788391460595613, "Url")), "S", "N")
            codditt.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391475744782, "codditt")), 12, False)
            xx_valore2.NTSSetParamSTR(oMenu, (oApp.Tr(Me, 128788391497609562, "Valore")), , True)

            ' The script hook runs after every column is configured, so a script sees the final
            ' settings.
            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

        ' Outside the Try, so the end-init call still runs when setup throws.
        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Keeps the entity reference and subscribes GestisciEventiEntity to its RemoteEvent. Each call
    ''' adds another handler, so calling it twice subscribes twice.
    ''' </summary>
    Public Sub InitEntity(ByRef cleArti As CLEMGARTI)
        oCleArti = cleArti

        ' Attach to a RemoteEvent
        AddHandler oCleArti.RemoteEvent, AddressOf GestisciEventiEntity
    End Sub
    ''' <summary>
    ''' Commits the active control's edit first, so the grid judges the row with its latest value.
    ''' An exception is logged, and the function then ends without a Return, so it yields False and
    ''' callers treat the action as refused.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Try
            ValidaLastControl()

            ' The DialogResult selects the path. Yes checks and saves through the entity, No
            ' restores the current row, and Cancel refuses.
            Select Case grvMulti.NTSSalvaRigaCorrente(dcVal2, oCleArti.Val2RecordIsChanged, False)
                Case Windows.Forms.DialogResult.Yes
                    '---------------------------------------------------------------------------
                    ' SVUOTA? LA MASCHERA E RIPRISTINA DB UGUALE A SCREEN
                    '---------------------------------------------------------------------------
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleArti.Val2Salva(False) Then Return False
                Case Windows.Forms.DialogResult.No
                    oCleArti.Val2Ripristina(dcVal2.Position, dcVal2.Filter)
                Case Windows.Forms.DialogResult.Cancel
                    Return False
                ' Abort takes no action and reaches Return True, so the caller carries on.
                Case Windows.Forms.DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Function

    ''' <summary>
    ''' InitControls must run before the data is opened, because the grid columns are configured
    ''' before the grid receives its data source.
    ''' </summary>
    Public Sub FRMMGVAL2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Inizializza graficamente
            InitControls()
            If Not oCleArti.Val2Apri(DittaCorrente, dsVal2) Then Close() ' è il cancel che da origine all'errore
            ' The grid is bound to the binding source rather than the table, so grid position and
            ' filter stay in step with dcVal2.
            dcVal2.DataSource = dsVal2.Tables("VALARTI")
            grMulti.DataSource = dcVal2

            'visualizza lo stato delle roules dei controls
            GctlSetRoules()

            Cursor = Windows.Forms.Cursors.Default

        Catch ex As Exception
            ' The cursor is reset on the error path as well, so a failed load does not leave a
            ' busy cursor.
            Cursor = Windows.Forms.Cursors.Default
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Releases the binding source and dataset and ignores any error, since the form is already
    ''' closed.
    ''' </summary>
    Public Sub FRMMGVAL2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            dcVal2.Dispose()
            dsVal2.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A False from Salva cancels the close, so choosing Cancel or failing a save keeps the form
    ''' open. Exiting through tlbEsci calls Salva and then Close, which raises this event and calls
    ''' Salva again.
    ''' </summary>
    Public Sub FRMMGVAL2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Salva() Then e.Cancel = True
    End Sub


#Region " Gestione  Menu' "
    Public Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            grvMulti.NTSNuovo("")
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Stops when no row is focused or the grid refuses the deletion. Otherwise the entity saves
    ''' with True so that the deletion is persisted.
    ''' </summary>
    Public Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            If grvMulti.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            If grvMulti.NTSDeleteRigaCorrente(dcVal2, True, Nothing) = False Then Exit Sub
            oCleArti.Val2Salva(True)
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the entity's restore of the row at the current position and filter with the grid's
    ''' before and after steps. A False from the before step skips the restore.
    ''' </summary>
    Public Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            If grvMulti.NTSRipristinaRigaCorrenteBefore(dcVal2, True) = False Then Exit Sub
            oCleArti.Val2Ripristina(dcVal2.Position, dcVal2.Filter)
            grvMulti.NTSRipristinaRigaCorrenteAfter()
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub


    ''' <summary>
    ''' The branch depends on the focused control. A text box zooms on its own text. In the grid,
    ''' the linked article column opens ZOOMARTICO and the variant value column opens ZOOMVALVARI.
    ''' Any other column or control gets the standard zoom.
    ''' </summary>
    Public Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim Ctl As Control = Nothing
        Dim oCleZoom As New CLE__PATB
        Try
            Ctl = NTSFindControlForZoom()
            If Ctl Is Nothing Then Exit Sub

            ' The check is a substring test on the full type name, so any type whose name contains
            ' NTSTextBox takes this branch.
            If Ctl.GetType.ToString.IndexOf("NTSTextBox") > -1 Then
                SetFastZoom(Ctl.Text, oCleZoom)
                CType(Ctl, NTSTextBox).Zoom()
            ElseIf Ctl.GetType.ToString.IndexOf("NTSGrid") > -1 Then
                SetFastZoom(NTSCStr(CType(CType(Ctl, NTSGrid).DefaultView, NTSGridView).EditingValue), oCleZoom)
                If grvMulti.FocusedColumn.Equals(alv_codartl) Then
                    If grvMulti.NTSGetCurrentDataRow Is Nothing Then Exit Sub
                    ' A row with alv_linkpr "N" gets no article zoom, which matches the columns
                    ' being disabled in FocusedRowChanged.
                    If NTSCStr(grvMulti.NTSGetCurrentDataRow().Item("alv_linkpr")) = "N" Then
                        Exit Sub
                    End If
                    NTSZOOM.strIn = NTSCStr(grvMulti.GetFocusedValue)
                    oCleZoom.nMagaz = 0
                    oCleZoom.nListino = 0
                    NTSZOOM.ZoomStrIn("ZOOMARTICO", DittaCorrente, oCleZoom)
                    ' The pick is written back only when it differs, so an unchanged choice leaves
                    ' the cell alone.
                    If NTSZOOM.strIn <> NTSCStr(grvMulti.GetFocusedValue) Then
                        grvMulti.SetFocusedValue(NTSZOOM.strIn)
                    End If
                Else
                    If grvMulti.FocusedColumn.Equals(alv_valvari) Then
                        If grvMulti.NTSGetCurrentDataRow Is Nothing Then Exit Sub
                        ' Variant values depend on the row's variant code, so an empty alv_codvari
                        ' means there is nothing to list. The code is passed through strCodPdc.
                        If NTSCStr(grvMulti.NTSGetCurrentDataRow().Item("alv_codvari")) = "" Then
                            Exit Sub
                        End If
                        NTSZOOM.strIn = NTSCStr(grvMulti.GetFocusedValue)
                        oCleZoom.strCodPdc = NTSCStr(grvMulti.NTSGetCurrentDataRow().Item("alv_codvari"))
                        NTSZOOM.ZoomStrIn("ZOOMVALVARI", DittaCorrente, oCleZoom)
                        If NTSZOOM.strIn <> NTSCStr(grvMulti.GetFocusedValue) Then
                            grvMulti.SetFocusedValue(NTSZOOM.strIn)
                        End If
                    Else
                        NTSCallStandardZoom()
                    End If
                End If
            Else
                NTSCallStandardZoom()
            End If
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    Public Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke so that the usual help key handling runs.
        SendKeys.Send("{F1}")
    End Sub

    Public Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        ' Closes only when Salva allows it.
        If Not Salva() Then Exit Sub '  se siamo in input salva il record corrente e poi se salva chiama invio classe
        Close()

    End Sub

#End Region
    
    ''' <summary>
    ''' Leaving an edited row goes through Salva, and a False result blocks the update so the user
    ''' stays on that row.
    ''' </summary>
    Public Sub grvMulti_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvMulti.NTSBeforeRowUpdate
        Try
            If Not Salva() Then e.Allow = False
        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    Public Sub grvMulti_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvMulti.NTSFocusedRowChanged
        Dim dtr As DataRow = Nothing

        Try

            ' Covers the event firing before InitEntity has attached the entity.
            If oCleArti Is Nothing Then Exit Sub

            dtr = grvMulti.NTSGetCurrentDataRow
            If dtr Is Nothing Then Exit Sub

            ' Example: a row with alv_linkpr "N" disables both linked article columns. Any other
            ' value, including an empty one, enables them.
            If NTSCStr(dtr.Item("alv_linkpr")) = "N" Then
                alv_codartl.Enabled = False
                xx_codartl.Enabled = False
            Else
                alv_codartl.Enabled = True
                xx_codartl.Enabled = True
            End If


        Catch ex As Exception
            GestError(ex, Me, , oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub


End Class
