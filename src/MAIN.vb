''' <summary>
''' The start: the application and menu objects, CLEMGARTI over the data file of the settings, then
''' the article window; "FRMMGVALA code" opens the attribute window of that article instead.
''' </summary>
Public Module MAIN

  Public Sub Main(ByVal args() As String)
    Application.EnableVisualStyles()
    Application.Run(Avvia(New CLE__MENU(New CLE__APP), args))
  End Sub

  Public Function Avvia(ByVal oMenu As CLE__MENU, ByVal args() As String) As FRM__CHIL
    Dim oCld As New CLD__DATI(oMenu.App.DataFile)
    Dim oCleArti As New CLEMGARTI(oCld)
    NTSZOOM.oDati = oCld
    If args.Length >= 2 AndAlso args(0).ToUpper = "FRMMGVALA" Then
      Dim frmVala As New FRMMGVALA
      oCleArti.strValaCodart = args(1)
      frmVala.Init(oMenu, New CLE__CLDP, oMenu.App.Ditta)
      frmVala.InitEntity(oCleArti)
      Return frmVala
    End If
    Dim frmArti As New FRMMGARTI_F
    frmArti.Init(oMenu, New CLE__CLDP, oMenu.App.Ditta)
    frmArti.InitEntity(oCleArti)
    Return frmArti
  End Function

End Module
