''' <summary>The article window, as the start opens it.</summary>
Public Class FRMMGARTI_FTest

  ''' <summary>The column's cell of each row of the lookup window that the action opens.</summary>
  Private Function Lista(ByVal azione As Action, ByVal strColonna As String) As String()
    ' Stays Nothing when the action opens no window; otherwise the only answer reads the cells of
    ' strColonna from every row of the zoom's grid, in grid order, and then closes the zoom.
    Dim righe As String() = Nothing
    Rispondi(azione, Sub(x)
                       righe = CType(x, NTSZOOM).grZoom.Rows.Cast(Of DataGridViewRow).Select(Function(r) NTSCStr(r.Cells(strColonna).Value)).ToArray
                       x.Close()
                     End Sub)
    Return righe
  End Function

  <Fact>
  Public Sub ApreIlPrimoArticoloConTuttiIControlliLegati()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    ' Every field whose type lives in a SytaVan or DevExpress namespace, public or not, must hold
    ' an object once the window is open.
    For Each fi As Reflection.FieldInfo In GetType(FRMMGARTI_F).GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).
        Where(Function(x) x.FieldType.Namespace.StartsWith("SytaVan") OrElse x.FieldType.Namespace.StartsWith("DevExpress"))
      ' The field's name is the failure message, so a missing control is reported by name.
      Assert.True(fi.GetValue(f) IsNot Nothing, fi.Name)
    Next
    Assert.Equal({"A001", "SEDIA IN FAGGIO", "PZ", "22"}, {f.edAr_codart.Text, f.edAr_descr.Text, f.edAr_unmis.Text, f.edAr_codiva.Text})
    Assert.True(f.ckAr_stalist.Checked)
    Assert.False(f.ckAr_stainv.Checked)
    Assert.Equal("N", f.cbAr_tipokit.SelectedValue)
    Assert.Equal("R", f.cbAr_flricmar.SelectedValue)
    ' The code of an article already saved can't be edited.
    Assert.True(f.edAr_codart.ReadOnly)
    f.Close()
  End Sub

  <Fact>
  Public Sub ScorreGliArticoliSalvandoPrima()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGARTI_F = Apri(oMenu)
    ' On the first article a move back stays on A001.
    f.tlbPrecedente.PerformClick()
    Assert.Equal("A001", f.edAr_codart.Text)
    Compila(f.edAr_descr, "SEDIA")
    ' The move saves the changed description first; the check below reads the file again, so it
    ' sees what is on disk, not the window's data.
    f.tlbSuccessivo.PerformClick()
    Assert.Equal("A002", f.edAr_codart.Text)
    Assert.Equal("SEDIA", Rileggi(oMenu).Valore("ARTICO", "ar_descr", "PROVA", "ar_codart", "A001"))
    f.tlbUltimo.PerformClick()
    ' Past the last article the window stays on KIT01.
    f.tlbSuccessivo.PerformClick()
    Assert.Equal("KIT01", f.edAr_codart.Text)
    f.tlbPrimo.PerformClick()
    Assert.Equal("A001", f.edAr_codart.Text)
    f.Close()
  End Sub

  <Fact>
  Public Sub ApriDallaRicerca()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    ' Exactly one window opens, titled ZOOMARTICO; Scegli picks the row holding KIT01 and confirms
    ' it.
    Assert.Equal({"ZOOMARTICO"}, Rispondi(Sub() f.tlbApri.PerformClick(), Scegli("KIT01")))
    Assert.Equal("KIT01", f.edAr_codart.Text)
    ' Cancelling the zoom leaves the article shown as it was.
    Rispondi(Sub() f.tlbApri.PerformClick(), Risposta(DialogResult.Cancel))
    Assert.Equal("KIT01", f.edAr_codart.Text)
    f.Close()
  End Sub

  <Fact>
  Public Sub NuovoSalvatoERifiutato()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGARTI_F = Apri(oMenu)
    f.tlbNuovo.PerformClick()
    Assert.False(f.edAr_codart.ReadOnly)
    Compila(f.edAr_codart, "A002")
    Compila(f.edAr_descr, "DOPPIO")
    ' A002 already exists, so saving opens exactly one window, which Rispondi closes with no
    ' answer.
    Assert.Single(Rispondi(Sub() f.tlbSalva.PerformClick()))
    Compila(f.edAr_codart, "B200")
    Compila(f.edAr_descr, "")
    ' An empty description also opens one window and writes nothing to the file.
    Assert.Single(Rispondi(Sub() f.tlbSalva.PerformClick()))
    Assert.Empty(Rileggi(oMenu).Righe("ARTICO", "PROVA", "ar_codart", "B200"))
    Compila(f.edAr_descr, "LAMPADA")
    Assert.Empty(Rispondi(Sub() f.tlbSalva.PerformClick()))
    Assert.True(f.edAr_codart.ReadOnly)
    f.Close()
    f = Apri(oMenu)
    f.tlbUltimo.PerformClick()
    f.tlbPrecedente.PerformClick()
    ' Articles come back sorted by code: A001, A002, B200, KIT01, so one step back from the last
    ' is B200.
    Assert.Equal({"B200", "LAMPADA"}, {f.edAr_codart.Text, f.edAr_descr.Text})
    f.Close()
  End Sub

  <Fact>
  Public Sub CancellaDopoConferma()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGARTI_F = Apri(oMenu)
    ' Answering No keeps the article; Yes deletes it and shows the next one, A002.
    Rispondi(Sub() f.tlbCancella.PerformClick(), Risposta(DialogResult.No))
    Assert.Equal("A001", f.edAr_codart.Text)
    Rispondi(Sub() f.tlbCancella.PerformClick(), Risposta(DialogResult.Yes))
    Assert.Equal("A002", f.edAr_codart.Text)
    Assert.Empty(Rileggi(oMenu).Righe("ARTICO", "PROVA", "ar_codart", "A001"))
    ' Its VALARTI rows go with the article.
    Assert.Empty(Rileggi(oMenu).Righe("VALARTI", "PROVA", "alv_codart", "A001"))
    f.Close()
  End Sub

  <Fact>
  Public Sub RipristinaLasciaCadereLeModifiche()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    Compila(f.edAr_descr, "ALTRO")
    f.tlbRipristina.PerformClick()
    Assert.Equal("SEDIA IN FAGGIO", f.edAr_descr.Text)
    f.Close()
  End Sub

  <Fact>
  Public Sub DuplicaConUnCodiceNuovo()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGARTI_F = Apri(oMenu)
    ' Two windows: the input box and then a message, since A002 is taken; the blank code below
    ' gets two as well.
    Assert.Equal(2, Rispondi(Sub() f.tlbDuplica.PerformClick(), Scrivi("A002")).Count)
    Assert.Equal(2, Rispondi(Sub() f.tlbDuplica.PerformClick(), Scrivi(" ")).Count)
    Rispondi(Sub() f.tlbDuplica.PerformClick(), Scrivi("A001B"))
    Assert.Equal({"A001B", "SEDIA IN FAGGIO"}, {f.edAr_codart.Text, f.edAr_descr.Text})
    ' The copy keeps the original's note as well as its description.
    Assert.Equal("Seduta imbottita", Rileggi(oMenu).Valore("ARTICO", "ar_note", "PROVA", "ar_codart", "A001B"))
    f.Close()
  End Sub

  <Fact>
  Public Sub F5SulCodiceApreLaRicerca()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    f.edAr_codart.Focus()
    Assert.Equal({"ZOOMARTICO"}, Rispondi(Sub() Premi("{F5}"), Scegli("A002")))
    Assert.Equal("A002", f.edAr_codart.Text)
    ' On a check box, the zoom of the last editor that had the focus.
    f.tsArti.SelectedTab = f.NtsTabPage3
    f.ckAr_stainv.Focus()
    Assert.Equal({"ZOOMARTICO"}, Rispondi(Sub() Premi("{F5}")))
    f.edAr_descr.Focus()
    ' The description has no zoom, and after it took the focus the check box opens nothing either.
    Assert.Empty(Rispondi(Sub() Premi("{F5}")))
    f.ckAr_stainv.Focus()
    Assert.Empty(Rispondi(Sub() Premi("{F5}")))
    f.Close()
  End Sub

  <Fact>
  Public Sub CodiceClienteFornitore()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    f.tlbUltimo.PerformClick()
    ' Cancelling that window leaves the article shown unchanged.
    Rispondi(Sub() f.cmdCodarfo.PerformClick(), Sub(x) CType(x, FRMMGSECF).cmdAnnulla.PerformClick())
    Assert.Equal("KIT01", f.edAr_codart.Text)
    Dim testi As List(Of String) = Rispondi(Sub() f.cmdCodarfo.PerformClick(), Sub(x)
                                                                              CType(x, FRMMGSECF).edCodarfo.Text = "xyz"
                                                                              CType(x, FRMMGSECF).cmdOk.PerformClick()
                                                                            End Sub)
    ' testi(0) is that window and testi(1) the message that follows; the message holds the typed
    ' code in capitals.
    Assert.Contains("XYZ", testi(1))
    Rispondi(Sub() f.cmdCodarfo.PerformClick(), Sub(x)
                                                  CType(x, FRMMGSECF).edCodarfo.Text = "cli-sedia-01"
                                                  CType(x, FRMMGSECF).cmdOk.PerformClick()
                                                End Sub)
    ' With this data, that code leads to article A001.
    Assert.Equal("A001", f.edAr_codart.Text)
    f.Close()
  End Sub

  <Fact>
  Public Sub ImmagineSceltaEMostrata()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    ' The image is 40 by 30, so its size in the picture box proves this file was loaded.
    Dim strFile As String = IO.Path.GetTempFileName & ".png"
    Using b As New Bitmap(40, 30)
      b.Save(strFile, Imaging.ImageFormat.Png)
    End Using
    f.tsArti.SelectedTab = f.NtsTabPage6
    Rispondi(Sub() f.cmdArtGif1.PerformClick(), Sub(x)
                                                   ' The file dialog is answered through its own
                                                   ' controls: its drop-down combo takes the name and
                                                   ' its Open button confirms.
                                                   x.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                                                   x.Controls.OfType(Of Button).First(Function(c) c.Text = "Open").PerformClick()
                                                 End Sub)
    Assert.Equal(strFile, f.edAr_gif1.Text)
    Assert.Equal(New Size(40, 30), f.imArtGif.Image.Size)
    Compila(f.edAr_gif2, strFile & ".manca")
    ' A missing file opens one message and clears the picture.
    Assert.Single(Rispondi(Sub() f.cmdVisGif2.PerformClick()))
    Assert.Null(f.imArtGif.Image)
    f.tlbSalva.PerformClick()
    ' The check reads the window's own data object, not a fresh read of the file.
    Assert.Equal(strFile, f.oCleArti.oCld.Valore("ARTICO", "ar_gif1", "PROVA", "ar_codart", "A001"))
    ' Any window that closing opens is closed unanswered.
    Rispondi(Sub() f.Close())
  End Sub

  <Fact>
  Public Sub InvioPassaAlCampoSeguenteTranneNelleNote()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    f.edAr_descr.Focus()
    Premi("{ENTER}")
    Assert.True(f.edAr_desint.Focused)
    f.tsArti.SelectedTab = f.NtsTabPage7
    f.edAr_note.Focus()
    Compila(f.edAr_note, "")
    Premi("a{ENTER}b")
    ' Line ends are made CRLF whatever the editor stores: "a\nb" becomes "a\r\nb", and "a\r\nb"
    ' first becomes "a\r\r\nb" and then, with CRCR turned to CR, "a\r\nb" again.
    Assert.Equal("a" & vbCrLf & "b", f.edAr_note.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
    f.edAr_descr.Focus()
    ' Enter moves on again once the notes have lost the focus.
    Assert.True(f.NTSInvioComeTab)
    f.Close()
  End Sub

  <Fact>
  Public Sub ListeDellArticolo()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    Assert.Equal({"1", "2"}, Lista(Sub() f.cmdProgressivi.PerformClick(), "ap_magaz"))
    ' Rispondi returns texts, so (0) is the message's text.
    Assert.Contains("Esistenza: 14", Rispondi(Sub() f.cmdProgtot.PerformClick())(0))
    Assert.Equal({"EUR", "USD"}, Lista(Sub() f.cmdValuta.PerformClick(), "lc_valuta"))
    Assert.Equal({"8001234567890"}, Lista(Sub() f.tlbBarcode.PerformClick(), "bc_code"))
    Assert.Equal({"101", "140"}, Lista(Sub() f.tlbVisualizzaMovimenti.PerformClick(), "mm_numdoc"))
    f.Close()
  End Sub

  <Fact>
  Public Sub KitSoloPerGliArticoliKit()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    ' The first article isn't a kit, so a message opens instead of the list.
    Assert.Contains("kit", Rispondi(Sub() f.tlbKit.PerformClick())(0))
    f.tlbUltimo.PerformClick()
    Assert.Equal({"A001", "A002"}, Lista(Sub() f.tlbKit.PerformClick(), "md_codfigli"))
    f.Close()
  End Sub

  <Fact>
  Public Sub SimulazionePrezziRicaricoEMargine()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    Dim testi As List(Of String) = Rispondi(Sub() f.tlbSimula.PerformClick(), Scrivi("100"))
    ' testi(0) is the input box and testi(1) the message with the prices worked out from the typed
    ' cost.
    Assert.Contains("Prezzo 1: 140", testi(1))
    Assert.Contains("Prezzo 2: 110", testi(1))
    ' A value that isn't a number opens a message about it instead.
    Assert.Contains("numero", Rispondi(Sub() f.tlbSimula.PerformClick(), Scrivi("cento"))(1))
    f.tlbSuccessivo.PerformClick()
    Assert.Contains("Prezzo 1: 80", Rispondi(Sub() f.tlbSimula.PerformClick(), Scrivi("60"))(1))
    f.Close()
  End Sub

  <Fact>
  Public Sub EtichettaInAnteprima()
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    Dim frmAnteprima As BitmapPrintPreviewDialog = Nothing
    Rispondi(Sub() f.tlbStampaEtichette.PerformClick(), Sub(x)
                                                          frmAnteprima = CType(x, BitmapPrintPreviewDialog)
                                                          x.Close()
                                                        End Sub)
    ' Single also checks that the label fills exactly one page.
    Dim b As Bitmap = frmAnteprima.Pages.Single
    ' The preview's pages are 250 high by default, so row 125 is the middle line; some pixel on it
    ' must be dark, which shows that something was drawn there.
    Assert.Contains(Enumerable.Range(0, b.Width), Function(x) b.GetPixel(x, 125).R < 128)
    f.Close()
  End Sub

  <Fact>
  Public Sub GuidaEdEsci()
    Dim oMenu As CLE__MENU = NuovoMenu()
    Dim f As FRMMGARTI_F = Apri(oMenu)
    f.edAr_descr.Focus()
    f.tlbGuida.PerformClick()
    ' The help viewer touch makes the topic file, so its presence proves the window's topic was
    ' asked for.
    Assert.True(GuidaAperta(oMenu, "FRMMGARTI_F"))
    Compila(f.edAr_descr, "")
    ' With an empty description, closing opens one message and the window stays open.
    Assert.Single(Rispondi(Sub() f.Close()))
    Assert.True(f.Visible)
    Compila(f.edAr_descr, "SEDIA NUOVA")
    ' Esci saves the valid description before the window closes, as the read of the file below
    ' shows.
    f.tlbEsci.PerformClick()
    Assert.False(f.Visible)
    Assert.Equal("SEDIA NUOVA", Rileggi(oMenu).Valore("ARTICO", "ar_descr", "PROVA", "ar_codart", "A001"))
  End Sub

End Class
