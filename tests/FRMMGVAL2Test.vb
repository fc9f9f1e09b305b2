''' <summary>The values of a multi-value attribute, opened by FRMMGVALA's cmdValori.</summary>
Public Class FRMMGVAL2Test

  ''' <summary>Opens the attributes of the article and, from the attribute's row, its values window.</summary>
  Private Sub ConValori(ByVal oMenu As CLE__MENU, ByVal strDescamp As String, ByVal azione As Action(Of FRMMGVAL2), Optional ByVal strCodart As String = "A001")
    ' Opens FRMMGVALA on the article and makes the row whose alv_descamp equals strDescamp the
    ' current one. It then clicks cmdValori and expects "Valori" as the only text Rispondi
    ' collects. The attribute window is closed once azione returns.
    Dim f As FRMMGVALA = Apri(oMenu, "FRMMGVALA", strCodart)
    f.grAtt.CurrentCell = f.grAtt.Rows.Cast(Of DataGridViewRow).First(Function(r) NTSCStr(r.Cells("alv_descamp").Value) = strDescamp).Cells("alv_descamp")
    Assert.Equal({"Valori"}, Rispondi(Sub() f.cmdValori.PerformClick(), Sub(x)
                                                                           ' Waiting until the values window is the active form
                                                                           ' means the keys that azione sends with Premi land
                                                                           ' on it and not on FRMMGVALA.
                                                                           Attendi(Function() Form.ActiveForm Is x)
                                                                           azione(CType(x, FRMMGVAL2))
                                                                         End Sub))
    f.Close()
  End Sub

  Private Function Valori(ByVal frm As FRMMGVAL2) As String()
    ' Reads the xx_valore2 cell of every grid row, top to bottom, turned to strings with NTSCStr,
    ' so tests can compare the whole list in order.
    Return frm.grMulti.Rows.Cast(Of DataGridViewRow).Select(Function(r) NTSCStr(r.Cells("xx_valore2").Value)).ToArray
  End Function

  <Fact>
  Public Sub ApreIValoriDellAttributo()
    ConValori(NuovoMenu(), "Certificazioni", Sub(frm)
                                                ' For A001 the multi-value attribute Certificazioni
                                                ' holds two values, in this order.
                                                Assert.Equal({"CE", "ISO 9001"}, Valori(frm))
                                                frm.Close()
                                              End Sub)
  End Sub

  <Fact>
  Public Sub NuovoSalvaCancellaRipristina()
    Dim oMenu As CLE__MENU = NuovoMenu()
    ConValori(oMenu, "Certificazioni", Sub(frm)
                                          frm.grMulti.Focus()
                                          ' F2 adds a row: the count goes from 2 to 3 and the new
                                          ' last row, index 2, becomes current.
                                          Premi("{F2}")
                                          Assert.Equal({3, 2}, {frm.grMulti.Rows.Count, frm.grMulti.CurrentRow.Index})
                                          Digita(frm.grMulti, 2, frm.xx_valore2, "FSC")
                                          frm.tlbSalva.PerformClick()
                                          Digita(frm.grMulti, 0, frm.xx_valore2, "CE-X")
                                          ' Ripristina, answered Yes, throws away the unsaved edit
                                          ' "CE-X" on row 0, while "FSC", saved just before, stays
                                          ' as the third value.
                                          Rispondi(Sub() frm.tlbRipristina.PerformClick(), Risposta(DialogResult.Yes))
                                          Assert.Equal({"CE", "ISO 9001", "FSC"}, Valori(frm))
                                          frm.grMulti.CurrentCell = frm.grMulti.Rows(1).Cells("xx_valore2")
                                          ' Deleting row 1 ("ISO 9001") is done only after the Yes
                                          ' answer.
                                          Rispondi(Sub() frm.tlbCancella.PerformClick(), Risposta(DialogResult.Yes))
                                          ' The rows of field 7 with alv_index above 0 are the
                                          ' stored values. Reading them back shows the deletion
                                          ' already stored, with "CE" and "FSC" left in order.
                                          Assert.Equal({"CE", "FSC"}, Rileggi(oMenu).Righe("VALARTI", "PROVA", "alv_codart", "A001", "alv_ncampo", 7).
                                                       Where(Function(r) r("alv_index") > 0).Select(Function(r) NTSCStr(r("alv_valtext"))))
                                          frm.Close()
                                        End Sub)
    ' Reopening the window shows the same two values, so the grid is rebuilt from what was stored.
    ConValori(oMenu, "Certificazioni", Sub(frm)
                                          Assert.Equal({"CE", "FSC"}, Valori(frm))
                                          frm.Close()
                                        End Sub)
  End Sub

  <Fact>
  Public Sub ZoomArticoloEValoreVariante()
    Dim oMenu As CLE__MENU = NuovoMenu()
    ' A002 has no values stored: the first one takes the attribute's row in FRMMGVALA.
    ConValori(oMenu, "Colori disponibili", Sub(frm)
                                              frm.grMulti.Focus()
                                              Premi("{F5}")
                                              Premi("{F2}")
                                              ' After F5 and F2 the grid holds exactly one row, as
                                              ' A002 starts with no stored values.
                                              Assert.Equal(1, frm.grMulti.Rows.Count)
                                              frm.grMulti.CurrentCell = frm.grMulti.Rows(0).Cells("alv_codartl")
                                              ' F5 in the alv_codartl cell opens the article zoom,
                                              ' and choosing A002 fills the cell.
                                              Assert.Equal({"ZOOMARTICO"}, Rispondi(Sub() Premi("{F5}"), Scegli("A002")))
                                              frm.grMulti.CurrentCell = frm.grMulti.Rows(0).Cells("alv_valvari")
                                              ' The toolbar zoom on alv_valvari opens the
                                              ' variant-value zoom instead, and here BLU is
                                              ' chosen.
                                              Assert.Equal({"ZOOMVALVARI"}, Rispondi(Sub() frm.tlbZoom.PerformClick(), Scegli("BLU")))
                                              frm.tlbSalva.PerformClick()
                                              frm.Close()
                                            End Sub, "A002")
    ' The saved row has alv_index 1. Besides the two chosen codes it carries the description "Blu"
    ' and the attribute's own fields (type, description, multi flag F, variant COL).
    Dim r As DataRow = Rileggi(oMenu).Righe("VALARTI", "PROVA", "alv_codart", "A002", "alv_ncampo", 8, "alv_index", 1)(0)
    Assert.Equal({"A002", "BLU", "Blu", "1", "Colori disponibili", "F", "COL"},
                 {"alv_codartl", "alv_valvari", "alv_desvvar", "alv_codtipa", "alv_descamp", "alv_multi", "alv_codvari"}.Select(Function(c) NTSCStr(r(c))))
    ' No error log file was written during the whole sequence.
    Assert.False(IO.File.Exists(oMenu.App.ErrorLogFile))
  End Sub

  <Fact>
  Public Sub GuidaEdEsci()
    Dim oMenu As CLE__MENU = NuovoMenu()
    ConValori(oMenu, "Certificazioni", Sub(frm)
                                          frm.grMulti.Focus()
                                          frm.tlbGuida.PerformClick()
                                          ' The help button opens the help for FRMMGVAL2.
                                          Assert.True(GuidaAperta(oMenu, "FRMMGVAL2"))
                                          Digita(frm.grMulti, 0, frm.xx_valore2, "CE-2")
                                          ' Esci after an edit closes the window with no question
                                          ' asked, and the reopening below shows that "CE-2" was
                                          ' stored on row 0.
                                          frm.tlbEsci.PerformClick()
                                          Assert.False(frm.Visible)
                                        End Sub)
    ' The value saved keeps its place.
    ConValori(oMenu, "Certificazioni", Sub(frm)
                                          Assert.Equal({"CE-2", "ISO 9001"}, Valori(frm))
                                          frm.Close()
                                        End Sub)
  End Sub

End Class
