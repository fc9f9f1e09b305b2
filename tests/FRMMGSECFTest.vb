''' <summary>The customer/supplier code dialog, as the article window's cmdCodarfo opens it.</summary>
Public Class FRMMGSECFTest

  <Fact>
  Public Sub OkMaiuscoloVuotoRifiutatoAnnulla()
    ' The first of two rounds opens the code dialog from the article window. The dialog is closed
    ' without OK, and then the flag bSecfAnnullato is read after the dialog has gone.
    Dim f As FRMMGARTI_F = Apri(NuovoMenu())
    Dim frm As FRMMGSECF = Nothing
    Rispondi(Sub() f.cmdCodarfo.PerformClick(), Sub(x)
                                                  frm = CType(x, FRMMGSECF)
                                                  ' With the code box still empty, OK brings exactly
                                                  ' one message, and the dialog stays visible instead
                                                  ' of closing.
                                                  Assert.Single(Rispondi(Sub() frm.cmdOk.PerformClick()))
                                                  Assert.True(frm.Visible)
                                                  frm.edCodarfo.Focus()
                                                  frm.edCodarfo.Text = "for-778"
                                                  ' Moving the focus away from the code box is the
                                                  ' step after which the typed "for-778" reads as
                                                  ' "FOR-778".
                                                  frm.cmdAnnulla.Focus()
                                                  Assert.Equal("FOR-778", frm.edCodarfo.Text)
                                                  frm.Close()
                                                End Sub)
    Assert.True(frm.bSecfAnnullato)
    ' The second round confirms with OK, so the flag is cleared and strSecfCodarfo keeps the
    ' upper-case code.
    Rispondi(Sub() f.cmdCodarfo.PerformClick(), Sub(x)
                                                  frm = CType(x, FRMMGSECF)
                                                  frm.edCodarfo.Text = "for-778"
                                                  frm.cmdOk.PerformClick()
                                                End Sub)
    Assert.False(frm.bSecfAnnullato)
    Assert.Equal("FOR-778", frm.strSecfCodarfo)
    Assert.Equal("A002", f.edAr_codart.Text)
    f.Close()
  End Sub

End Class
