Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

''' <summary>The program's labels, buttons, panels and containers.</summary>
Public Class NTSLabel
  Inherits Label
  Public NTSDbField As String = ""
  Public Tooltip As String = ""
End Class

Public Class NTSButton
  Inherits Button
  Public ImageText As String = ""
End Class

Public Class NTSPanel
  Inherits PanelControl
End Class

Public Class NTSGroupBox
  Inherits GroupBox
End Class

Public Class NTSTabControl
  Inherits TabControl
End Class

Public Class NTSTabPage
  Inherits TabPage
End Class

Public Class NTSPictureBox
  Inherits PictureBox
End Class

''' <summary>The panels of an article's price lists, discounts and commissions.</summary>
Public Class NTSXXLIST
  Inherits NTSPanel
End Class

Public Class NTSXXSCON
  Inherits NTSPanel
End Class

Public Class NTSXXPROV
  Inherits NTSPanel
End Class

''' <summary>The file chooser (OpenFileDialog can't be inherited, so this holds one).</summary>
Public Class NTSOpenFileDialog
  Inherits System.ComponentModel.Component

  Public ReadOnly Dialog As New OpenFileDialog

  Public Property Filter As String
    Get
      Return Dialog.Filter
    End Get
    Set(ByVal value As String)
      Dialog.Filter = value
    End Set
  End Property

  Public ReadOnly Property FileName As String
    Get
      Return Dialog.FileName
    End Get
  End Property

  Public Function ShowDialog() As DialogResult
    Return Dialog.ShowDialog()
  End Function
End Class

''' <summary>
''' A text editor: NTSSetParam sets its caption and length, NTSSetRichiesto makes it required and
''' NTSDbField names the column it is bound to.
''' </summary>
Public Class NTSTextBox
  Inherits ButtonEdit

  Public NTSDbField As String = ""
  Public NTSForzaVisZoom As Boolean
  Public NTSOldValue As String = ""
  Public NTSCaption As String = ""
  Public NTSRichiesto As Boolean

  Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, Optional ByVal nLen As Integer = 0, Optional ByVal bEmpty As Boolean = True)
    NTSCaption = strCaption
    Properties.MaxLength = nLen
    NTSRichiesto = Not bEmpty
  End Sub

  Public Sub NTSSetRichiesto()
    NTSRichiesto = True
  End Sub

  ''' <summary>The zoom of the field: the editors of these windows name no zoom of their own, so it
  ''' opens nothing.</summary>
  Public Overridable Sub Zoom()
  End Sub
End Class

Public Class NTSTextBoxStr
  Inherits NTSTextBox
End Class

''' <summary>A number editor: it refuses a text that is not a number.</summary>
Public Class NTSTextBoxNum
  Inherits NTSTextBox

  Public NTSFormat As String = ""

  Public Overloads Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strFormat As String, ByVal nLen As Integer)
    NTSSetParam(oMenu, strCaption, nLen + 4)
    NTSFormat = strFormat
  End Sub

  Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
    MyBase.OnValidating(e)
    If Text.Trim <> "" AndAlso Not IsNumeric(Text) Then e.Cancel = True
  End Sub
End Class

''' <summary>The notes editor: several lines, Return breaks lines while the form lets it.</summary>
Public Class NTSMemoBox
  Inherits NTSTextBox

  Public Sub New()
    Multiline = True
    AcceptsReturn = True
    ScrollBars = ScrollBars.Vertical
  End Sub
End Class

''' <summary>A check box that stores its two codes (S/N) in NTSValue.</summary>
Public Class NTSCheckBox
  Inherits CheckBox

  Public NTSDbField As String = ""
  Public Event NTSValueChanged As EventHandler
  Private strChecked As String = "S"
  Private strUnchecked As String = "N"

  Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strValChecked As String, ByVal strValUnchecked As String)
    Text = strCaption
    strChecked = strValChecked
    strUnchecked = strValUnchecked
  End Sub

  Public Property NTSValue As String
    Get
      Return If(Checked, strChecked, strUnchecked)
    End Get
    Set(ByVal value As String)
      Checked = (value = strChecked)
    End Set
  End Property

  Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
    MyBase.OnCheckedChanged(e)
    RaiseEvent NTSValueChanged(Me, e)
  End Sub
End Class

''' <summary>A drop-down list over a table of codes: the description is shown, the code stored.</summary>
Public Class NTSComboBox
  Inherits ComboBox

  Public NTSDbField As String = ""

  Public Sub New()
    DropDownStyle = ComboBoxStyle.DropDownList
  End Sub

  Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal dttSource As DataTable, ByVal strDisplay As String, ByVal strValue As String)
    AccessibleName = strCaption
    DisplayMember = strDisplay
    ValueMember = strValue
    DataSource = dttSource
  End Sub
End Class

Public Class NTSBarManager
  Inherits BarManager
End Class

Public Class NTSBar
  Inherits Bar

  ''' <summary>Gives each button of the bar its caption as a tool tip.</summary>
  Public Sub NTSSetToolTip()
    For Each it As ToolStripItem In ToolStrip.Items
      it.ToolTipText = it.Text
    Next
  End Sub
End Class

Public Class NTSBarButtonItem
  Inherits BarButtonItem

  ''' <summary>Loads the button's image from the file, when it exists.</summary>
  Public WriteOnly Property GlyphPath As String
    Set(ByVal value As String)
      value = value.Replace("\"c, Path.DirectorySeparatorChar)
      If File.Exists(value) Then Glyph = Image.FromFile(value)
    End Set
  End Property
End Class

Public Class NTSBarMenuItem
  Inherits NTSBarButtonItem
End Class

Public Class NTSBarSubItem
  Inherits BarSubItem
End Class
