''' <summary>
''' Common helpers: the article code length, conversions that take Nothing and DBNull, and the
''' error handler that logs an error and shows it when asked.
''' </summary>
Public Module CLN__STD

  Public Const CodartMaxLen As Integer = 18

  Public Function NTSCStr(ByVal oValue As Object) As String
    If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
    Return oValue.ToString
  End Function

  Public Function NTSCInt(ByVal oValue As Object) As Integer
    If oValue Is Nothing OrElse IsDBNull(oValue) OrElse Not IsNumeric(oValue) Then Return 0
    Return CInt(oValue)
  End Function

  Public Function NTSCDbl(ByVal oValue As Object) As Double
    If oValue Is Nothing OrElse IsDBNull(oValue) OrElse Not IsNumeric(oValue) Then Return 0
    Return CDbl(oValue)
  End Function

  ''' <summary>Appends the error to the log file and, when bShow is True, shows its message.</summary>
  Public Function GestError(ByVal ex As Exception, Optional ByVal oForm As Object = Nothing, Optional ByVal strMsg As String = "",
                            Optional ByVal strInfoError As String = "", Optional ByVal strLogFile As String = "",
                            Optional ByVal bShow As Boolean = False) As String
    Dim strErr As String = If(strMsg <> "", strMsg & vbCrLf, "") & ex.Message
    Try
      If strLogFile <> "" Then
        IO.File.AppendAllText(strLogFile, Now.ToString("s") & " " & strInfoError & " " & If(oForm Is Nothing, "", oForm.GetType.Name) & ": " & ex.ToString & vbCrLf)
      End If
    Catch
    End Try
    If bShow Then MessageBox.Show(strErr, strInfoError, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Return strErr
  End Function

End Module
