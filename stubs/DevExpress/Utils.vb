' Stand-in for the DevExpress WinForms controls (DevExpress.Utils): only what SytaVan calls.
Imports System.Drawing.Drawing2D

Namespace Utils

  Public Enum DefaultBoolean
    [Default]
    [True]
    [False]
  End Enum

  Public Enum WordWrap
    [Default]
    Wrap
    NoWrap
  End Enum

  Public Class AppearanceOptions
    Public UseBackColor As Boolean
    Public UseForeColor As Boolean
    Public UseImage As Boolean
    Public UseTextOptions As Boolean
  End Class

  Public Class TextOptions
    Public WordWrap As WordWrap
  End Class

  ''' <summary>Colours and image of a control or cell; the owner applies them where Options asks.</summary>
  Public Class AppearanceObject
    Public BackColor As Color = Color.Empty
    Public ForeColor As Color = Color.Empty
    Public GradientMode As LinearGradientMode
    Public Image As Image
    Public ReadOnly Options As New AppearanceOptions
    Public ReadOnly TextOptions As New TextOptions
  End Class

End Namespace
