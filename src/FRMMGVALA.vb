''' <summary>
''' A form for editing the attribute values of one article, one grid row per attribute. The rows
''' come from `CLEMGARTI` and are saved or reverted through it. `Init` and `InitEntity` must run
''' before the form loads. `Load` then configures the columns, fills `dsVala` through `ValaApri` and
''' binds its `VALARTI` table to the grid through `dcVala`. Toolbar actions, leaving a row, opening
''' the multi-value editor and closing the form all go through `Salva`, so pending row edits are
''' saved or reverted first. Focus changes switch which value columns are editable and fill the
''' per-row combo list from the entity.
''' </summary>
Public Class FRMMGVALA

#Region " Entity "
    ''' <summary>
    ''' Filled by `oCleArti.ValaApri` in `Load`, which reads its `VALARTI` table by name throughout,
    ''' and disposed in `FormClosed`.
    ''' </summary>
    Public dsVala As DataSet
    ''' <summary>
    ''' Set only by `InitEntity`, and handlers that can fire before then check it for Nothing.
    ''' </summary>
    Public oCleArti As CLEMGARTI
    ''' <summary>
    ''' Holds the `Param` object passed to `Init`.
    ''' </summary>
    Public oCallParams As CLE__CLDP
#End Region


    ''' <summary>
    ''' Shared combo source for `xx_valcombo`, filled in `Load` for the first row's `alv_codtipa`.
    ''' `grvAtt_RowColChange` puts it back on the combo editor before any per-row list is loaded.
    ''' </summary>
    Public dttTipoCombo As New DataTable
    ''' <summary>
    ''' Sits between `VALARTI` and `grAtt`; its `Position` and `Filter` identify the current row for
    ''' `cmdValori_Click`, `Salva` and the restore button.
    ''' </summary>
    Public dcVala As New BindingSource

    ''' <summary>
    ''' Called first in `Load`, between `InitControlsBeginEndInit` calls with False and True, which
    ''' bracket all column setup.
    ''' </summary>
    Public Overridable Sub InitControls()

        Dim oDttTipoCombo As DataTable
        InitControlsBeginEndInit(Me, False)
        oDttTipoCombo = New DataTable
        Try

            ' Glyph errors are swallowed here, so a missing image does not stop the rest of the
            ' control setup.
            Try
                tlbNuovo.GlyphPath = oApp.ChildImageDir + "\new.gif"
                tlbSalva.GlyphPath = oApp.ChildImageDir + "\save.gif"
                tlbCancella.GlyphPath = oApp.ChildImageDir + "\delete.gif"
                tlbRipristina.GlyphPath = oApp.ChildImageDir + "\restore.gif"
                tlbZoom.GlyphPath = oApp.ChildImageDir + "\zoom.gif"
                tlbGuida.GlyphPath = oApp.ChildImageDir + "\help.gif"
                tlbEsci.GlyphPath = oApp.ChildImageDir + "\exit.gif"
            Catch ex As Exception
            End Try
            tlbMain.NTSSetToolTip()

            ' Code/label pairs for the `alv_multi` combo. The code "F" is the value that
            ' `cmdValori_Click` and `grvAtt_NTSFocusedRowChanged` test for.
            oDttTipoCombo.Columns.Add("cod", GetType(System.String))
            oDttTipoCombo.Columns.Add("val", GetType(System.String))
            oDttTipoCombo.Rows.Add("S", "Attributi articolo")
            oDttTipoCombo.Rows.Add("N", "Attributi articolo")
            oDttTipoCombo.Rows.Add("F", "Valori multipli")
            oDttTipoCombo.AcceptChanges()

            ' Each column gets its caption through `oApp.Tr`, with the text argument as the
            ' default label, plus a type-specific setup such as length, format or the S/N checkbox
            ' values.
            grvAtt.NTSSetParam(oMenu, oApp.Tr(Me, 128581694016022339, "Attributi articolo"))
            alv_codart.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385460614537, "Cod. articolo"), CodartMaxLen, False)
            alv_ncampo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385535930893, "N. campo"), "0", 4, 0, 9999)
            alv_index.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385560619657, "Indice"), "0", 4, 0, 9999)
            alv_valdouble.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385579370617, "Valdouble"), "#,##0.00", 15)
            alv_valtext.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385593590095, "Valtext"), 255, True)
            alv_valdata.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128788385608122089, "Valdata"), True)
            alv_tipcamp.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385634529691, "Tipo campo"), "0", 4, 0, 9999)
            alv_codtipa.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385648905427, "Cod. tipo articolo"), "0", 4, 0, 9999)
            alv_desval.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385662812389, "Descr. valore combo"), 30, True)
            alv_descamp.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385677656899, "Nome attributo"), 30, True)
            alv_multi.NTSSetParamCMB(oMenu, oApp.Tr(Me, 128788385693438957, "Campo multiplo"), oDttTipoCombo, "val", "cod")
            xx_tipovalore.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385707189661, "Tipo valore"), 0, True)
            xx_valore.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385720940365, "Valore"), 0, True)
            xx_destipa.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128581805016135093, "Des. tipo articolo"), 0, True)
            alv_valvari.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385779224599, "Val. variante"), 8, True)
            alv_desvvar.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385816726519, "Descr. valore variante"), 60, True)
            alv_linkpr.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128788385834071157, "Link prodotto"), "S", "N")
            alv_codartl.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385924857055, "Cod. articolo (link)"), CodartMaxLen, True)
            xx_codartl.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788385867510369, "Desc. articolo"), 0, True)
            alv_linkric.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128788385940639113, "Link nuova ricerca"), "S", "N")
            alv_gestling.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128788385956421171, "Gest. lingua"), "S", "N")
            alv_codling.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128788385994860639, "Cod. lingua"), "0", 4)
            xx_codling.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788386012361535, "Des. lingua"), 0, True)
            alv_codvari.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788386030331205, "Cod. variante"), 6, True)
            xx_codvari.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788386046738295, "Des. variante"), 0, True)
            alv_flcamporic.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128788386065489255, "Camp/att. di ricerca"), "S", "N")
            alv_flurl.NTSSetParamCHK(oMenu, oApp.Tr(Me, 128788386078927443, "Url"), "S", "N")
            codditt.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128788386104866271, "codditt"), 12, False)

            ' Shows the article code for display only, since it is disabled and filled in `Load`
            ' from `oCleArti.strValaCodart`.
            edCodart.NTSSetParam(oMenu, oApp.Tr(Me, 128581694018209223, "Codice articolo"), CodartMaxLen)
            edCodart.Enabled = False

            ' Runs after every column is configured, so the script sees the final setup.
            NTSScriptExec("InitControls", Me, Nothing)


        Catch exC As Exception
            GestError(exC, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
        End Try
        ' Sits outside the Try, so the end-init call runs even when setup fails, because the Catch
        ' does not rethrow.
        InitControlsBeginEndInit(Me, True)
    End Sub


    ''' <summary>
    ''' Must be called after `Init` and before the form is shown, because `Load` calls
    ''' `oCleArti.ValaApri`. The same entity object can be handed on to child forms, as
    ''' `cmdValori_Click` does.
    ''' </summary>
    Public Overridable Sub InitEntity(ByRef cleArti As CLEMGARTI)
        oCleArti = cleArti
        AddHandler oCleArti.RemoteEvent, AddressOf Me.GestisciEventiEntity
    End Sub


    ''' <summary>
    ''' Stores the menu, application and parameters before `InitializeComponent`, so
    ''' designer-created controls can already reach `oApp`. Returns True in every path.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, _
                         ByRef Param As CLE__CLDP, _
                         Optional ByVal Ditta As String = "", _
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean


        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        'Ribalto la ditta su variabili...
        If Ditta <> "" Then
            ' An empty `Ditta` falls back to the application's current company code.
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()
        ' Uses the designer size as the floor, so the window can grow but not shrink below its
        ' initial layout.
        Me.MinimumSize = Me.Size

        Return True

    End Function


    ''' <summary>
    ''' Order matters: controls are configured, data is opened and bound, the header and combo
    ''' source are filled, and `GctlSetRoules` runs last.
    ''' </summary>
    Public Overridable Sub FRMMGVALA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            InitControls()

            'Per forzare la comparsa della grid appena aperta la finestra
            pnVala.Visible = False
            pnVala.Visible = True

            ' If the entity cannot open the data, the form closes at once without binding
            ' anything.
            If Not oCleArti.ValaApri(DittaCorrente, dsVala) Then
                Close()
                Return
            End If

            ' Both data sources are detached before rebinding, so the grid does not keep its old
            ' binding while the new table is attached.
            grAtt.DataSource = Nothing
            dcVala.DataSource = Nothing

            dcVala.DataSource = dsVala.Tables("VALARTI")

            ' Marks the loaded rows as unchanged, so later row states reflect only the user's
            ' edits.
            dsVala.AcceptChanges()


            grAtt.DataSource = dcVala

            edCodart.Text = oCleArti.strValaCodart
            lbXx_codart.Text = oCleArti.strValaDesart
            ' The grid cannot add or delete rows: the row set comes only from `ValaApri`.
            tlbNuovo.Enabled = False
            tlbCancella.Enabled = False
            grvAtt.NTSAllowInsert = False
            grvAtt.NTSAllowDelete = False

            'Carico i valori della combo [Valcombo]
            oCleArti.CaricaTipoCombo(NTSCInt(dsVala.Tables("VALARTI").Rows(0).Item("alv_codtipa")), dttTipoCombo)
            dttTipoCombo.AcceptChanges()
            xx_valcombo.NTSSetParamCMB(oMenu, oApp.Tr(Me, 128788385619841439, "Valcombo"), dttTipoCombo, "val", "cod")

            GctlSetRoules()

        Catch exC As Exception
            GestError(exC, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Disposes the binding source before the dataset. The empty Catch ignores failures such as
    ''' `dsVala` never having been filled.
    ''' </summary>
    Public Overridable Sub FRMMGVALA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            'Close dei datatable
            dcVala.Dispose()
            dsVala.Dispose()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Blocks closing whenever `Salva` returns False: user cancel, failed validation, failed save
    ''' or an exception inside `Salva`.
    ''' </summary>
    Public Overridable Sub FRMMGVALA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Salva() Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Opens the multi-value editor for the current row, but only after pending edits are saved and
    ''' only when that row's `alv_multi` is "F".
    ''' </summary>
    Public Overridable Sub cmdValori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValori.Click

        Dim oCallParamsVal2 As CLE__CLDP = New CLE__CLDP
        Dim frmVal2 As FRMMGVAL2 = Nothing

        Try

            If Not Salva() Then
                Exit Sub
            End If

            If dsVala.Tables("VALARTI").Rows.Count > 0 Then
                ' Reads the current row by indexing the table's Rows with `dcVala.Position`.
                If NTSCStr(dsVala.Tables("VALARTI").Rows(dcVala.Position).Item("alv_multi")) <> "F" Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            'passo all'entity i dati della riga corrente
            oCleArti.strVal2Campo = NTSCStr(dsVala.Tables("VALARTI").Rows(dcVala.Position).Item("alv_ncampo"))
            oCleArti.strVal2CodLing = NTSCStr(dsVala.Tables("VALARTI").Rows(dcVala.Position).Item("alv_codling"))
            oCleArti.strVal2XxCodLing = NTSCStr(dsVala.Tables("VALARTI").Rows(dcVala.Position).Item("xx_codling"))
            oCleArti.strVal2Tipcamp = NTSCStr(dsVala.Tables("VALARTI").Rows(dcVala.Position).Item("alv_tipcamp"))

            ' The child form gets a fresh parameter object and this form's company code. It is
            ' initialised in the same `Init`-then-`InitEntity` order and shares `oCleArti`.
            frmVal2 = NTSNewFormModal("FRMMGVAL2")
            frmVal2.Init(oMenu, oCallParamsVal2, DittaCorrente, Nothing)
            frmVal2.InitEntity(oCleArti)

            frmVal2.ShowDialog()

        Catch exc As Exception
            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            ' The modal form is disposed whether or not it opened, and focus goes back to the
            ' grid.
            If Not frmVal2 Is Nothing Then frmVal2.Dispose()
            frmVal2 = Nothing
            grvAtt.Focus()
        End Try

    End Sub

    ''' <summary>
    ''' `Load` disables this button, so the handler runs only if something re-enables it.
    ''' </summary>
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick

        Try
            grvAtt.NTSNuovo("")

        Catch ex As Exception
            ' Resets the cursor before reporting, so an error does not leave a busy cursor
            ' showing.
            Cursor = Cursors.Default
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' The result of `Salva` is ignored here, because `Salva` itself handles prompts and error
    ''' reporting.
    ''' </summary>
    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the focused row and then persists at once with `ValaSalva(True)`, whereas `Salva`
    ''' passes False.
    ''' </summary>
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick

        Try


            ' Exits quietly when there are no rows, no focused data row, or the grid helper
            ' declines the delete.
            If dsVala.Tables("VALARTI").Rows.Count = 0 Then Exit Sub
            If grvAtt.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            If Not grvAtt.NTSDeleteRigaCorrente(dcVala, True, Nothing) Then Exit Sub

            oCleArti.ValaSalva(True)

        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

    ''' <summary>
    ''' The grid helper decides first whether to restore. The entity then restores the row at
    ''' `dcVala`'s position and filter, and the grid is refreshed afterwards.
    ''' </summary>
    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick

        Try
            If Not grvAtt.NTSRipristinaRigaCorrenteBefore(dcVala, True) Then Exit Sub
            oCleArti.ValaRipristina(dcVala.Position, dcVala.Filter)
            grvAtt.NTSRipristinaRigaCorrenteAfter()

        Catch ex As Exception

            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub

    ''' <summary>
    ''' Finds the control the zoom applies to and picks a lookup by the focused grid column.
    ''' Non-grid controls and other columns use the standard zoom.
    ''' </summary>
    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick

        Dim objCntrl As System.Windows.Forms.Control
        Dim oPatb As CLE__PATB

        Try
            objCntrl = NTSFindControlForZoom()

            If objCntrl Is Nothing Then Exit Sub
            oPatb = New CLE__PATB

            If objCntrl.GetType.ToString.IndexOf("NTSGrid") > -1 Then

                ' Primes the fast zoom with the value currently being edited before any
                ' column-specific lookup runs.
                SetFastZoom(NTSCStr(CType(CType(objCntrl, NTSGrid).DefaultView, NTSGridView).EditingValue), oPatb)

                'Se sono sul campo [codvari] e il contenitore tabelle è attivo
                'faccio comparire lo zoom al suo interno
                If grAtt.Focused And grvAtt.FocusedColumn.Name.ToLower = "alv_codvari" Then
                    NTSZOOM.strIn = NTSCStr(grvAtt.EditingValue)
                    NTSZOOM.ZoomStrIn("ZOOMTABVARI", DittaCorrente, oPatb)

                    If NTSZOOM.strIn <> NTSCStr(grvAtt.EditingValue) Then
                        grvAtt.SetFocusedValue(NTSZOOM.strIn)
                    End If
                    grAtt.Focus()
                    Exit Sub
                End If

                'Gestione dello ZOOM su alv_codartl (articolo correlato)
                If grvAtt.FocusedColumn.Equals(alv_codartl) Then
                    If grvAtt.NTSGetCurrentDataRow Is Nothing Then _
                        Exit Sub
                    If NTSCStr(grvAtt.NTSGetCurrentDataRow()("alv_linkpr")) = "N" Then
                        Exit Sub
                    End If
                    NTSZOOM.strIn = NTSCStr(grvAtt.GetFocusedValue)
                    oPatb.nMagaz = 0
                    oPatb.nListino = 0
                    NTSZOOM.ZoomStrIn("ZOOMARTICO", DittaCorrente, oPatb)
                    If NTSZOOM.strIn <> NTSCStr(grvAtt.GetFocusedValue) Then
                        grvAtt.SetFocusedValue(NTSZOOM.strIn)
                    End If

                ElseIf grvAtt.FocusedColumn.Equals(xx_valore) Then
                    'Gestione dello ZOOM su xx_valore (valori variante)
                    If grvAtt.NTSGetCurrentDataRow Is Nothing Then _
                        Exit Sub
                    If NTSCStr(grvAtt.NTSGetCurrentDataRow()("alv_codvari")) = "" Then
                        Exit Sub
                    End If
                    ' A code of only spaces also exits, because it is trimmed before the check.
                    If NTSCStr(grvAtt.NTSGetCurrentDataRow()("alv_codvari")).Trim = "" Then
                        Exit Sub
                    End If
                    NTSZOOM.strIn = NTSCStr(grvAtt.GetFocusedValue)
                    oPatb.strCodPdc = NTSCStr(grvAtt.NTSGetCurrentDataRow()("alv_codvari"))
                    NTSZOOM.ZoomStrIn("ZOOMVALVARI", DittaCorrente, oPatb)
                    If NTSZOOM.strIn <> NTSCStr(grvAtt.GetFocusedValue) Then
                        grvAtt.SetFocusedValue(NTSZOOM.strIn)
                    End If

                Else
                    ' Any other grid column falls back to the standard zoom.
                    NTSCallStandardZoom()
                End If

            Else
                'Zoom standard nei Bitmap, DropDown ecc...
                NTSCallStandardZoom()
            End If

        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

    ''' <summary>
    ''' Asks the entity to refresh the attribute list held in `dsVala`. A False result only ends the
    ''' handler early.
    ''' </summary>
    Public Overridable Sub tlbAggiornaAttrib_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbAggiornaAttrib.ItemClick

        Try
            If Not oCleArti.AggiornaElencoAttributi(dsVala) Then Return

        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

    End Sub

    ''' <summary>
    ''' Opens help by simulating an F1 keypress, so the form's normal F1 handling applies.
    ''' </summary>
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        System.Windows.Forms.SendKeys.SendWait("{F1}")
    End Sub

    ''' <summary>
    ''' Saves first and closes only on success. `Close` then raises `FormClosing`, which calls
    ''' `Salva` again.
    ''' </summary>
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick

        Try
            If Not Salva() Then Exit Sub
            Close()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub


    ''' <summary>
    ''' Returns True when the form may proceed and False to stop the caller. On an exception,
    ''' `GestError` reports it and the function returns False, the Boolean default.
    ''' </summary>
    Public Overridable Function Salva() As Boolean

        Try
            'Controllo l'ultimo CONTROLLO
            ValidaLastControl()

            ' The grid helper decides from `ValaRecordIsChanged` whether the row needs saving.
            ' Cancel stops the caller. Yes runs the control checks and then `ValaSalva(False)`. No
            ' reverts the current row through the entity. Abort, like any other result, lets the
            ' caller proceed.
            Select Case grvAtt.NTSSalvaRigaCorrente(dcVala, oCleArti.ValaRecordIsChanged, False)

                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Yes
                    'SE TUTTO OK salva
                    If Not GctlControllaOutNotEqual() Then
                        Return False
                    End If

                    If Not oCleArti.ValaSalva(False) Then
                        Return False
                    End If

                Case DialogResult.No
                    oCleArti.ValaRipristina(dcVala.Position, dcVala.Filter)
                Case DialogResult.Abort
            End Select

            Return True

        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
            Exit Function

        End Try

    End Function


    ''' <summary>
    ''' Vetoes the grid's row commit whenever `Salva` fails.
    ''' </summary>
    Public Overridable Sub grvAtt_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvAtt.NTSBeforeRowUpdate

        Try
            If Not Salva() Then
                e.Allow = False
            End If
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    ''' <summary>
    ''' Sets which columns are editable for the newly focused row. For example, `alv_linkpr` "S"
    ''' with `alv_multi` "N" enables the linked-article columns, while "S" with "F" disables them.
    ''' </summary>
    Public Overridable Sub grvAtt_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAtt.NTSFocusedRowChanged
        Dim rx As DataRow = Nothing

        Try

            If oCleArti Is Nothing Then
                Exit Sub
            End If

            rx = grvAtt.NTSGetCurrentDataRow()
            If rx Is Nothing Then Exit Sub
            If NTSCStr(rx("alv_linkpr")) = "N" Or NTSCStr(rx("alv_multi")) = "F" Then
                alv_codartl.Enabled = False
                xx_codartl.Enabled = False
            Else
                alv_codartl.Enabled = True
                xx_codartl.Enabled = True
            End If

            ' Combo-type fields are edited through `xx_valcombo` and all other types through
            ' `xx_valore`, so only one of the two is enabled at a time.
            If NTSCInt(rx("alv_tipcamp")) = CLEMGARTI.TIPO_COMBO Then
                xx_valore.Enabled = False

                xx_valcombo.Enabled = True

            Else
                xx_valore.Enabled = True
                xx_valcombo.Enabled = False

            End If

            ' Refreshes the combo list for the new row as well.
            grvAtt_RowColChange()


        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try
    End Sub


    Public Overridable Sub grvAtt_NTSFocusedColumnChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedColumnChangedEventArgs) Handles grvAtt.NTSFocusedColumnChanged
        Try
            grvAtt_RowColChange()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grAtt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grAtt.Enter
        Try
            grvAtt_RowColChange()
        Catch ex As Exception
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on row change, column change and grid entry. It restores the shared combo source, then
    ''' fills per-row options only when `xx_valcombo` is focused.
    ''' </summary>
    Public Overridable Sub grvAtt_RowColChange()

        Dim dttTemp As New DataTable
        Dim ldTemp As New BindingSource

        Try

            If oCleArti Is Nothing Then
                Exit Sub
            End If

            If dttTipoCombo Is Nothing Then
                Exit Sub
            End If

            If Not xx_valcombo.ColumnEdit Is Nothing Then
                'Sul cambio di colonna..
                CType(xx_valcombo.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttTipoCombo

                If grvAtt.FocusedColumn.Name = "xx_valcombo" Then

                    ' The list is hidden while the options for this field number and article type
                    ' are loaded.
                    grvAtt.liListCmb.Visible = False
                    grAtt.Refresh()
                    oCleArti.GetArticoCmb(NTSCInt(grvAtt.GetFocusedRowCellValue(alv_ncampo)), NTSCInt(grvAtt.GetFocusedRowCellValue(alv_codtipa)), dttTemp)

                    dttTemp.AcceptChanges()

                    CType(xx_valcombo.ColumnEdit, NTSRepositoryItemComboBox).DataSource = dttTemp

                    ldTemp.DataSource = dttTemp

                    'posiziono il binding source della opzioni sul valore attuale
                    For j As Integer = 0 To (ldTemp.List.Count - 1)
                        If NTSCStr(DirectCast(ldTemp.Current(), System.Data.DataRowView).Row("cod")).ToUpper <> NTSCStr(grvAtt.GetFocusedRowCellValue(xx_valcombo)).ToUpper Then
                            ldTemp.MoveNext()
                        Else
                            Exit For
                        End If
                    Next

                    ' The list is shown again, bound to the newly loaded options and positioned on
                    ' the cell's current value.
                    grvAtt.liListCmb.DataSource = ldTemp
                    grvAtt.liListCmb.Visible = True
                End If

            End If


        Catch exc As Exception

            GestError(exc, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

End Class
