''' <summary>The attribute window of one article, as the start opens it.</summary>
Public Class FRMMGVALATest

  Private Function Riga(ByVal f As FRMMGVALA, ByVal strDescamp As String) As Integer
    ' Gives the index of the first row whose alv_descamp matches. First throws when no row
    ' matches, which fails the calling test.
    Return f.grAtt.Rows.Cast(Of DataGridViewRow).First(Function(r) NTSCStr(r.Cells("alv_descamp").Value) = strDescamp).Index
  End Function

  <Fact>
  Public Sub ApreGliAttributiSalvatiOQuelliDelTipo()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Assert.Equal("A001", f.edCodart.Text)
    Assert.Equal("SEDIA IN FAGGIO", f.lbXx_codart.Text)
    ' A001's stored attributes come in their stored order, six rows.
    Assert.Equal({"Materiale", "Peso kg", "Finitura", "Colore", "Certificazioni", "Colori disponibili"},
                 f.grAtt.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("alv_descamp").Value))
    Assert.Equal("Faggio", f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore").Value)
    ' The combo table used by the grid offers the pair OP / Opaco.
    Assert.Contains(f.dttTipoCombo.Rows.Cast(Of DataRow), Function(r) r("cod") = "OP" AndAlso r("val") = "Opaco")
    ' New and Delete are disabled on the article's attribute list.
    Assert.False(f.tlbNuovo.Enabled)
    Assert.False(f.tlbCancella.Enabled)
    f.Close()
    ' A002 has none stored: the rows of its type.
    f = Apri(NuovoMenu(), "FRMMGVALA", "A002")
    ' With nothing stored, A002 shows the eight attributes of its type, the same eight that Ctrl+A
    ' gives A001 below.
    Assert.Equal(8, f.grAtt.Rows.Count)
    f.Close()
  End Sub

  <Fact>
  Public Sub ArticoloInesistenteOSenzaAttributiMessaggioEChiusura()
    For Each strCodart As String In {"XXX", "KIT01"}
      Dim f As FRMMGVALA = Nothing
      ' The handler does nothing with any window shown. Each code gives two texts, the second
      ' naming the code, and the window ends up not visible.
      Dim testi As List(Of String) = Rispondi(Sub() f = Apri(NuovoMenu(), "FRMMGVALA", strCodart), Sub(x) Return)
      Assert.Equal(2, testi.Count)
      Assert.Contains(strCodart, testi(1))
      Assert.False(f.Visible)
    Next
  End Sub

  <Fact>
  Public Sub UnValoreSalvatoStaNellaSuaColonnaEtorna()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", "A001")
    Digita(f.grAtt, Riga(f, "Peso kg"), f.xx_valore, "7.25")
    ' Leaving the edited row, and letting the message queue run with DoEvents, is what stores 7.25
    ' in alv_valdouble of field 2.
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore")
    Application.DoEvents()
    Assert.Equal(7.25, CDbl(Rileggi(oMenu).Righe("VALARTI", "PROVA", "alv_codart", "A001", "alv_ncampo", 2)(0)("alv_valdouble")))
    f.Close()
    f = Apri(oMenu, "FRMMGVALA", "A001")
    Assert.Equal("7.25", f.grAtt.Rows(Riga(f, "Peso kg")).Cells("xx_valore").Value)
    f.Close()
  End Sub

  <Fact>
  Public Sub RipristinaLasciaIlValoreSalvato()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    ' Esc, from the keyboard (SendKeys has no Esc under Mono), drops the cell's edit and leaves the keys to the window.
    Digita(f.grAtt, Riga(f, "Materiale"), f.xx_valore, "Pino")
    ' &H100 is the Windows WM_KEYDOWN message. Sending Escape through PreProcessMessage cancels
    ' the cell edit, and the following DOWN then moves the current row.
    f.grAtt.EditingControl.PreProcessMessage(Message.Create(f.grAtt.EditingControl.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero))
    Premi("{DOWN}")
    Assert.Equal(Riga(f, "Peso kg"), f.grAtt.CurrentRow.Index)
    Digita(f.grAtt, Riga(f, "Materiale"), f.xx_valore, "Pino")
    ' F8, answered Yes, restores "Faggio" and leaves no pending change in oCleArti.
    Rispondi(Sub() Premi("{F8}"), Risposta(DialogResult.Yes))
    Assert.Equal("Faggio", f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore").Value)
    Assert.False(f.oCleArti.ValaRecordIsChanged)
    f.Close()
  End Sub

  <Fact>
  Public Sub IZoomPortanoLaSceltaNellaCella()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A002")
    Dim testi As List(Of String)
    f.grAtt.Focus()
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Colore")).Cells("alv_codvari")
    ' F5 on alv_codvari opens ZOOMTABVARI, and the choice TAG lands in the focused row.
    testi = Rispondi(Sub() Premi("{F5}"), Scegli("TAG"))
    Assert.Equal({"ZOOMTABVARI"}, testi)
    Assert.Equal("TAG", f.grvAtt.GetFocusedRowCellValue(f.alv_codvari))
    ' Ripristina discards TAG before the next zoom is tried.
    Rispondi(Sub() f.tlbRipristina.PerformClick(), Risposta(DialogResult.Yes))
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Articolo abbinato")).Cells("alv_codartl")
    Rispondi(Sub() f.tlbZoom.PerformClick(), Scegli("A002"))
    Assert.Equal("A002", f.grvAtt.GetFocusedRowCellValue(f.alv_codartl))
    ' The zoom starts on the row of the text typed in the cell.
    Digita(f.grAtt, Riga(f, "Colore"), f.xx_valore, "bl")
    ' OK on the zoom without picking anything gives BLU, because the zoom opened positioned on the
    ' row matching "bl".
    Rispondi(Sub() Premi("{F5}"), Sub(x) CType(x, NTSZOOM).cmdOk.PerformClick())
    Assert.Equal("BLU", f.grvAtt.GetFocusedRowCellValue(f.xx_valore))
    ' On a row whose link flag is N the article zoom does not open.
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_codartl")
    Assert.Empty(Rispondi(Sub() f.tlbZoom.PerformClick()))
    ' F9 stores the row. Read through oCleArti.oCld, field 6 holds BLU and its description Blu.
    Premi("{F9}")
    Dim rVal() As DataRow = f.oCleArti.oCld.Righe("VALARTI", "PROVA", "alv_codart", "A002", "alv_ncampo", 6)
    Assert.Equal({"BLU", "Blu"}, {rVal(0)("alv_valvari"), rVal(0)("alv_desvvar")})
    f.Close()
  End Sub

  <Fact>
  Public Sub CtrlAAggiungeGliAttributiMancantiDelTipo()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim strAttributi() As String = {"Materiale", "Peso kg", "Data introduzione", "Finitura", "Articolo abbinato", "Colore", "Certificazioni", "Colori disponibili"}
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", "A001")
    f.grAtt.Focus()
    ' Ctrl+A inserts the type's missing attributes, "Data introduzione" and "Articolo abbinato",
    ' into their places in the type's order rather than at the end.
    Premi("^a")
    Assert.Equal(strAttributi, f.grAtt.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("alv_descamp").Value))
    ' F9 stores the eight rows, and reopening gives them back in the same order.
    Premi("{F9}")
    f.Close()
    ' Stored, they come again in their order.
    f = Apri(oMenu, "FRMMGVALA", "A001")
    Assert.Equal(strAttributi, f.grAtt.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("alv_descamp").Value))
    f.Close()
  End Sub

  <Fact>
  Public Sub RegoleDiRiga()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    f.grAtt.Focus()
    Premi("^a")
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Articolo abbinato")).Cells("alv_descamp")
    ' On "Articolo abbinato" the link columns are enabled and the alv_linkpr flag shows as
    ' checked.
    Assert.True(f.alv_codartl.Enabled AndAlso f.xx_codartl.Enabled)
    Assert.Equal(True, f.grAtt.CurrentRow.Cells("alv_linkpr").FormattedValue)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_descamp")
    ' On "Materiale" only the free-text value is enabled. Even with the combo cell current, its
    ' list stays hidden.
    Assert.False(f.alv_codartl.Enabled OrElse f.xx_codartl.Enabled)
    Assert.True(f.xx_valore.Enabled)
    Assert.False(f.xx_valcombo.Enabled)
    f.grAtt.CurrentCell = f.grAtt.CurrentRow.Cells("xx_valcombo")
    Assert.False(f.grvAtt.liListCmb.Visible)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Certificazioni")).Cells("alv_descamp")
    Assert.False(f.alv_codartl.Enabled)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Finitura")).Cells("xx_valcombo")
    ' On "Finitura" it is the other way round: the combo is enabled with three entries, and OP is
    ' selected.
    Assert.True(f.xx_valcombo.Enabled)
    Assert.False(f.xx_valore.Enabled)
    Assert.True(f.grvAtt.liListCmb.Visible)
    Assert.Equal(3, f.grvAtt.liListCmb.Items.Count)
    Assert.Equal("OP", f.grvAtt.liListCmb.SelectedValue)
    ' With no row focused, the row rules have nothing to read: no error.
    f.grAtt.CurrentCell = Nothing
    ' Calling the row handler directly with no current row brings no message.
    Assert.Empty(Rispondi(Sub() f.grvAtt_NTSFocusedRowChanged(f.grvAtt, Nothing)))
    f.Close()
  End Sub

  <Fact>
  Public Sub ValoriMultipliSoloSullaRigaF()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Dim frmVal2 As FRMMGVAL2 = Nothing
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_descamp")
    ' cmdValori opens nothing on "Materiale", whose row is not multi-value.
    Assert.Empty(Rispondi(Sub() f.cmdValori.PerformClick()))
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Certificazioni")).Cells("alv_descamp")
    Rispondi(Sub() f.cmdValori.PerformClick(), Sub(x)
                                                 frmVal2 = CType(x, FRMMGVAL2)
                                                 x.Close()
                                               End Sub)
    ' The values dataset can still be read after its window has closed.
    Assert.Equal({"CE", "ISO 9001"}, frmVal2.dsVal2.Tables("VALARTI").Rows.Cast(Of DataRow).Select(Function(r) r("alv_valtext")))
    f.Close()
  End Sub

  <Fact>
  Public Sub GuidaEdEsci()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", "A001")
    ' F1 reaches the window also while a cell is edited.
    Digita(f.grAtt, Riga(f, "Peso kg"), f.xx_valore, "molto")
    f.tlbGuida.PerformClick()
    Assert.True(GuidaAperta(oMenu, "FRMMGVALA"))
    ' A number attribute refuses a text: the window stays open with the message.
    Assert.Single(Rispondi(Sub() f.tlbEsci.PerformClick()))
    Assert.True(f.Visible)
    ' After Ripristina, a valid text is typed. Esci then closes the window and stores "Noce" in
    ' alv_valtext of field 1.
    Rispondi(Sub() f.tlbRipristina.PerformClick(), Risposta(DialogResult.Yes))
    Digita(f.grAtt, Riga(f, "Materiale"), f.xx_valore, "Noce")
    f.tlbEsci.PerformClick()
    Assert.False(f.Visible)
    Assert.Equal("Noce", Rileggi(oMenu).Valore("VALARTI", "alv_valtext", "PROVA", "alv_codart", "A001", "alv_ncampo", 1))
  End Sub

End Class
