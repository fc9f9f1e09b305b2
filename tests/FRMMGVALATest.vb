''' <summary>The attribute window of one article, as the start opens it.</summary>
Public Class FRMMGVALATest

  Private Function Riga(ByVal f As FRMMGVALA, ByVal strDescamp As String) As Integer
    Return f.grAtt.Rows.Cast(Of DataGridViewRow).First(Function(r) NTSCStr(r.Cells("alv_descamp").Value) = strDescamp).Index
  End Function

  <Fact>
  Public Sub V1_ApreGliAttributiDellArticoloECreaIMancanti()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Assert.Equal("A001", f.edCodart.Text)
    Assert.Equal("SEDIA IN FAGGIO", f.lbXx_codart.Text)
    Assert.Equal(8, f.grAtt.Rows.Count)
    Assert.Equal("Faggio", f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore").Value)
    Assert.Contains(f.dttTipoCombo.Rows.Cast(Of DataRow), Function(r) r("cod") = "OP" AndAlso r("val") = "Opaco")
    Assert.False(f.tlbNuovo.Enabled)
    Assert.False(f.tlbCancella.Enabled)
    f.Close()
  End Sub

  <Fact>
  Public Sub V1_ArticoloInesistenteMessaggioEChiusura()
    Dim f As FRMMGVALA = Nothing
    Dim testi As List(Of String) = Rispondi(Sub() f = Apri(NuovoMenu(), "FRMMGVALA", "XXX"), Sub(x) Return)
    Assert.Equal(2, testi.Count)
    Assert.Contains("XXX", testi(1))
    Assert.False(f.Visible)
  End Sub

  <Fact>
  Public Sub V2_UnValoreSalvatoStaNellaSuaColonnaEtorna()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", "A001")
    Digita(f.grAtt, Riga(f, "Peso kg"), f.xx_valore, "7.25")
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore")
    Application.DoEvents()
    Assert.Equal(7.25, CDbl(Rileggi(oMenu).Righe("VALARTI", "PROVA", "alv_codart", "A001", "alv_ncampo", 2)(0)("alv_valdouble")))
    f.Close()
    f = Apri(oMenu, "FRMMGVALA", "A001")
    Assert.Equal("7.25", f.grAtt.Rows(Riga(f, "Peso kg")).Cells("xx_valore").Value)
    f.Close()
  End Sub

  <Fact>
  Public Sub V3_RipristinaLasciaIlValoreSalvato()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Digita(f.grAtt, Riga(f, "Materiale"), f.xx_valore, "Pino")
    Rispondi(Sub() Premi("{F8}"), Risposta(DialogResult.Yes))
    Assert.Equal("Faggio", f.grAtt.Rows(Riga(f, "Materiale")).Cells("xx_valore").Value)
    Assert.False(f.oCleArti.ValaRecordIsChanged)
    f.Close()
  End Sub

  <Fact>
  Public Sub V4_IZoomPortanoLaSceltaNellaCella()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Dim testi As List(Of String)
    f.grAtt.Focus()
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Colore")).Cells("alv_codvari")
    testi = Rispondi(Sub() Premi("{F5}"), Scegli("TAG"))
    Assert.Equal({"ZOOMTABVARI"}, testi)
    Assert.Equal("TAG", f.grvAtt.GetFocusedRowCellValue(f.alv_codvari))
    Rispondi(Sub() f.tlbRipristina.PerformClick(), Risposta(DialogResult.Yes))
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Articolo abbinato")).Cells("alv_codartl")
    Rispondi(Sub() f.tlbZoom.PerformClick(), Scegli("A002"))
    Assert.Equal("A002", f.grvAtt.GetFocusedRowCellValue(f.alv_codartl))
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Colore")).Cells("xx_valore")
    testi = Rispondi(Sub() f.tlbZoom.PerformClick(), Scegli("BLU"))
    Assert.Equal("BLU", f.grvAtt.GetFocusedRowCellValue(f.xx_valore))
    ' On a row whose link flag is N the article zoom does not open.
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_codartl")
    Assert.Empty(Rispondi(Sub() f.tlbZoom.PerformClick()))
    Premi("{F9}")
    Dim rVal() As DataRow = f.oCleArti.oCld.Righe("VALARTI", "PROVA", "alv_codart", "A001", "alv_ncampo", 6)
    Assert.Equal({"BLU", "Blu"}, {rVal(0)("alv_valvari"), rVal(0)("alv_desvvar")})
    f.Close()
  End Sub

  <Fact>
  Public Sub V5_CtrlAAggiungeGliAttributiNuoviDelTipo()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Dim rDef As DataRow = f.oCleArti.oCld.dsDati.Tables("ATTRTIPA").Rows(0)
    Dim rNuova As DataRow = rDef.Table.NewRow
    rNuova.ItemArray = rDef.ItemArray
    rNuova("alv_ncampo") = 9
    rNuova("alv_descamp") = "Garanzia"
    rDef.Table.Rows.Add(rNuova)
    f.Activate()
    f.grAtt.Focus()
    Premi("^a")
    Application.DoEvents()
    Assert.Equal(9, f.grAtt.Rows.Count)
    Assert.Equal("Garanzia", f.grAtt.Rows(8).Cells("alv_descamp").Value)
    f.Close()
  End Sub

  <Fact>
  Public Sub V6_RegoleDiRiga()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Articolo abbinato")).Cells("alv_descamp")
    Assert.True(f.alv_codartl.Enabled AndAlso f.xx_codartl.Enabled)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_descamp")
    Assert.False(f.alv_codartl.Enabled OrElse f.xx_codartl.Enabled)
    Assert.True(f.xx_valore.Enabled)
    Assert.False(f.xx_valcombo.Enabled)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Certificazioni")).Cells("alv_descamp")
    Assert.False(f.alv_codartl.Enabled)
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Finitura")).Cells("xx_valcombo")
    Assert.True(f.xx_valcombo.Enabled)
    Assert.False(f.xx_valore.Enabled)
    Assert.True(f.grvAtt.liListCmb.Visible)
    Assert.Equal(3, f.grvAtt.liListCmb.Items.Count)
    Assert.Equal("OP", f.grvAtt.liListCmb.SelectedValue)
    f.Close()
  End Sub

  <Fact>
  Public Sub V7_ValoriMultipliSoloSullaRigaF()
    Dim f As FRMMGVALA = Apri(NuovoMenu(), "FRMMGVALA", "A001")
    Dim frmVal2 As FRMMGVAL2 = Nothing
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Materiale")).Cells("alv_descamp")
    Assert.Empty(Rispondi(Sub() f.cmdValori.PerformClick()))
    f.grAtt.CurrentCell = f.grAtt.Rows(Riga(f, "Certificazioni")).Cells("alv_descamp")
    Rispondi(Sub() f.cmdValori.PerformClick(), Sub(x)
                                                 frmVal2 = CType(x, FRMMGVAL2)
                                                 x.Close()
                                               End Sub)
    Assert.Equal({"CE", "ISO 9001"}, frmVal2.dsVal2.Tables("VALARTI").Rows.Cast(Of DataRow).Select(Function(r) r("alv_valtext")))
    f.Close()
  End Sub

  <Fact>
  Public Sub V8_GuidaEdEsci()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", "A001")
    Dim bGuida As Boolean
    AddHandler f.HelpRequested, Sub() bGuida = True
    f.grAtt.Focus()
    Premi("{F5}")
    f.tlbGuida.PerformClick()
    Application.DoEvents()
    Assert.True(bGuida)
    ' A number attribute refuses a text: the window stays open with the message.
    Digita(f.grAtt, Riga(f, "Peso kg"), f.xx_valore, "molto")
    Assert.Single(Rispondi(Sub() f.tlbEsci.PerformClick()))
    Assert.True(f.Visible)
    Rispondi(Sub() f.tlbRipristina.PerformClick(), Risposta(DialogResult.Yes))
    Digita(f.grAtt, Riga(f, "Materiale"), f.xx_valore, "Noce")
    f.tlbEsci.PerformClick()
    Assert.False(f.Visible)
    Assert.Equal("Noce", Rileggi(oMenu).Valore("VALARTI", "alv_valtext", "PROVA", "alv_codart", "A001", "alv_ncampo", 1))
  End Sub

End Class
