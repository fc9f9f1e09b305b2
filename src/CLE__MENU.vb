''' <summary>The menu object that opens the windows; App is the application object.</summary>
Public Class CLE__MENU

  Public App As CLE__APP

  Public Sub New(ByVal oApp As CLE__APP)
    App = oApp
  End Sub

End Class

''' <summary>The parameters that a caller passes to a window.</summary>
Public Class CLE__CLDP
End Class

''' <summary>A message that an entity raises through RemoteEvent for its window to show.</summary>
Public Class CLE__EVNT
  Inherits EventArgs

  Public Const ERRORE As String = "ERROR"

  Public strEvent As String
  Public strMessage As String

  Public Sub New(ByVal strEventType As String, ByVal strText As String)
    strEvent = strEventType
    strMessage = strText
  End Sub

End Class

''' <summary>The values that a zoom or a list works on: warehouse, price list, the code that filters
''' it (a variant for ZOOMVALVARI, the article for the article's lists) and the fast-zoom text.</summary>
Public Class CLE__PATB

  Public nMagaz As Integer
  Public nListino As Integer
  Public strCodPdc As String = ""
  Public strCodart As String = ""
  Public strFastZoom As String = ""

End Class
