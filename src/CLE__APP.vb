Imports System.Configuration
Imports System.IO

''' <summary>
''' The application object behind CLE__MENU.App: the company and the files named in the settings,
''' the texts in the program's language and the message boxes.
''' </summary>
Public Class CLE__APP

  Public Ditta As String
  Public ChildImageDir As String
  Public DataFile As String
  Public HelpFile As String
  Public ErrorLogFile As String
  Public InfoError As String = "SytaVan"

  ''' <summary>Reads the settings; relative paths are taken from the program's folder.</summary>
  Public Sub New()
    Dim strDir As String = AppDomain.CurrentDomain.BaseDirectory
    Ditta = ConfigurationManager.AppSettings("Ditta")
    DataFile = Path.Combine(strDir, ConfigurationManager.AppSettings("DataFile"))
    ChildImageDir = Path.Combine(strDir, ConfigurationManager.AppSettings("ImageDir"))
    HelpFile = Path.Combine(strDir, ConfigurationManager.AppSettings("HelpFile"))
    ErrorLogFile = Path.Combine(strDir, ConfigurationManager.AppSettings("ErrorLogFile"))
  End Sub

  ''' <summary>The text in the program's language; with no translation, the given text.</summary>
  Public Function Tr(ByVal oForm As Object, ByVal lId As Long, ByVal strText As String) As String
    Return strText
  End Function

  Public Sub MsgBoxErr(ByVal strText As String)
    MessageBox.Show(strText, InfoError, MessageBoxButtons.OK, MessageBoxIcon.Error)
  End Sub

  Public Sub MsgBoxInfo(ByVal strText As String)
    MessageBox.Show(strText, InfoError, MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  ''' <summary>Asks a question; True when the answer is Yes.</summary>
  Public Function MsgBoxSiNo(ByVal strText As String) As Boolean
    Return MessageBox.Show(strText, InfoError, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
  End Function

  Public Function InputBox(ByVal strText As String) As String
    Return Interaction.InputBox(strText, InfoError)
  End Function

End Class
