' Stand-in for the DevExpress WinForms controls (DevExpress.XtraBars): the bars are ToolStrips,
' with only the members that SytaVan calls.
Imports System.ComponentModel
Imports System.Linq

Namespace XtraBars

  ' The designers add the dock controls in this order: top, bottom, left, right.
  Public Enum BarDockStyle
    None
    Top
    Bottom
    Left
    Right
  End Enum

  Public Enum BarItemPaintStyle
    Standard
    Caption
    CaptionInMenu
    CaptionGlyph
  End Enum

  Public Class BarShortcut
    Public ReadOnly Key As Keys

    Public Sub New(ByVal key As Keys)
      Me.Key = key
    End Sub
  End Class

  Public Class ItemClickEventArgs
    Inherits EventArgs
  End Class

  Public Delegate Sub ItemClickEventHandler(ByVal sender As Object, ByVal e As ItemClickEventArgs)

  Public Class LinkPersistInfo
    Public ReadOnly Item As BarItem
    Public ReadOnly BeginGroup As Boolean

    Public Sub New(ByVal item As BarItem, Optional ByVal beginGroup As Boolean = False)
      Me.Item = item
      Me.BeginGroup = beginGroup
    End Sub
  End Class

  ''' <summary>A command: each link to it is a ToolStripItem, and Enabled and Visible follow it.</summary>
  Public Class BarItem
    Inherits Component

    Public Id As Integer
    Public Name As String = ""
    Public ItemShortcut As BarShortcut
    ''' <summary>
    ''' PaintStyle is stored but the links ignore it and always show both caption and glyph, while
    ''' DevExpress draws what the style names.
    ''' </summary>
    Public PaintStyle As BarItemPaintStyle
    Public Event ItemClick As ItemClickEventHandler
    Friend ReadOnly Links As New List(Of ToolStripItem)
    Private strCaption As String = ""
    Private imGlyph As Image
    Private bEnabled As Boolean = True
    Private bVisible As Boolean = True

    Public Property Caption As String
      Get
        Return strCaption
      End Get
      Set(ByVal value As String)
        strCaption = value
        For Each l As ToolStripItem In Links : l.Text = value : Next
      End Set
    End Property

    Public Property Glyph As Image
      Get
        Return imGlyph
      End Get
      Set(ByVal value As Image)
        imGlyph = value
        For Each l As ToolStripItem In Links : l.Image = value : Next
      End Set
    End Property

    Public Property Enabled As Boolean
      Get
        Return bEnabled
      End Get
      Set(ByVal value As Boolean)
        bEnabled = value
        For Each l As ToolStripItem In Links : l.Enabled = value : Next
      End Set
    End Property

    Public Property Visible As Boolean
      Get
        Return bVisible
      End Get
      Set(ByVal value As Boolean)
        bVisible = value
        For Each l As ToolStripItem In Links : l.Visible = value : Next
      End Set
    End Property

    ''' <summary>Raises ItemClick, as a click on a link or the shortcut does, when the item is enabled.</summary>
    Public Sub PerformClick()
      If bEnabled Then RaiseEvent ItemClick(Me, New ItemClickEventArgs)
    End Sub

    Friend Overridable Function CreaLink(ByVal bMenu As Boolean) As ToolStripItem
      Dim l As ToolStripItem = If(bMenu, New ToolStripMenuItem(), CType(New ToolStripButton(), ToolStripItem))
      ' The shortcut is only displayed, as the text of Keys.ToString. ShortcutKeys is not set, so
      ' the key does not click the link by itself: a caller must find the item through
      ' ItemOfShortcut and call PerformClick. DevExpress's BarManager handles item shortcuts
      ' itself.
      If ItemShortcut IsNot Nothing AndAlso bMenu Then CType(l, ToolStripMenuItem).ShortcutKeyDisplayString = ItemShortcut.Key.ToString
      AddHandler l.Click, Sub() PerformClick()
      Return AggiungiLink(l)
    End Function

    Friend Function AggiungiLink(ByVal l As ToolStripItem) As ToolStripItem
      l.Text = strCaption
      l.Image = imGlyph
      l.Enabled = bEnabled
      l.Visible = bVisible
      l.Name = Name
      Links.Add(l)
      Return l
    End Function
  End Class

  Public Class BarButtonItem
    Inherits BarItem
  End Class

  ''' <summary>A drop-down whose menu holds its links.</summary>
  Public Class BarSubItem
    Inherits BarItem

    Public ReadOnly LinksPersistInfo As New List(Of LinkPersistInfo)

    Friend Overrides Function CreaLink(ByVal bMenu As Boolean) As ToolStripItem
      Dim l As ToolStripDropDownItem = If(bMenu, New ToolStripMenuItem(), CType(New ToolStripDropDownButton(), ToolStripDropDownItem))
      For Each lp As LinkPersistInfo In LinksPersistInfo
        If lp.BeginGroup Then l.DropDownItems.Add(New ToolStripSeparator)
        l.DropDownItems.Add(lp.Item.CreaLink(True))
      Next
      Return AggiungiLink(l)
    End Function
  End Class

  Public Class OptionsBar
    Public AllowQuickCustomization As Boolean
    Public DisableClose As Boolean
    Public DrawDragBorder As Boolean
    Public UseWholeRow As Boolean
  End Class

  Public Class Bar
    Inherits Component

    Public BarName As String = ""
    Public Text As String = ""
    Public DockCol As Integer
    Public DockRow As Integer
    Public DockStyle As BarDockStyle = BarDockStyle.Top
    Public ReadOnly LinksPersistInfo As New List(Of LinkPersistInfo)
    Public ReadOnly OptionsBar As New OptionsBar
    Public ToolStrip As ToolStrip
  End Class

  ''' <summary>The strip of the form's edge where the manager puts its bars.</summary>
  Public Class BarDockControl
    Inherits Panel

    Private oManager As BarManager

    Public ReadOnly Property Manager As BarManager
      Get
        Return oManager
      End Get
    End Property

    Friend Sub Ospita(ByVal manager As BarManager, ByVal dock As DockStyle, ByVal ts As ToolStrip)
      oManager = manager
      Me.Dock = dock
      Size = If(ts Is Nothing, Size.Empty, ts.PreferredSize)
      If ts Is Nothing Then Return
      ts.Dock = DockStyle.Fill
      Controls.Add(ts)
    End Sub
  End Class

  ''' <summary>Builds a ToolStrip for each bar in the dock control of its side, and runs the items'
  ''' shortcuts for the form.</summary>
  Public Class BarManager
    Inherits Component
    Implements ISupportInitialize

    Public AllowCustomization As Boolean
    Public MaxItemId As Integer
    Public Form As Control
    Public ReadOnly Bars As New List(Of Bar)
    Public ReadOnly DockControls As New List(Of BarDockControl)
    Public ReadOnly Items As New List(Of BarItem)

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    ''' <summary>
    ''' Only one ToolStrip is kept per side, so a later bar on the same side replaces an earlier
    ''' one. DockRow and DockCol are ignored, and a bar docked None is never shown. DevExpress, by
    ''' contrast, stacks several bars on a side and floats a None bar.
    ''' </summary>
    Public Sub EndInit() Implements ISupportInitialize.EndInit
      Dim lati() As DockStyle = {DockStyle.Top, DockStyle.Bottom, DockStyle.Left, DockStyle.Right}
      For i As Integer = 0 To DockControls.Count - 1
        Dim ts As ToolStrip = Nothing
        For Each b As Bar In Bars
          If CInt(b.DockStyle) - 1 = i Then ts = CreaToolStrip(b)
        Next
        DockControls(i).Ospita(Me, lati(i Mod 4), ts)
      Next
    End Sub

    Private Function CreaToolStrip(ByVal b As Bar) As ToolStrip
      b.ToolStrip = New ToolStrip With {.Name = b.BarName, .Text = b.Text, .GripStyle = ToolStripGripStyle.Hidden, .Font = Form.Font}
      For Each lp As LinkPersistInfo In b.LinksPersistInfo
        If lp.BeginGroup Then b.ToolStrip.Items.Add(New ToolStripSeparator)
        b.ToolStrip.Items.Add(lp.Item.CreaLink(False))
      Next
      Return b.ToolStrip
    End Function

    ''' <summary>The enabled, visible item whose shortcut is keyData, or Nothing.</summary>
    Public Function ItemOfShortcut(ByVal keyData As Keys) As BarItem
      Return Items.FirstOrDefault(Function(it) it.ItemShortcut IsNot Nothing AndAlso it.ItemShortcut.Key = keyData AndAlso it.Enabled AndAlso it.Visible)
    End Function
  End Class

End Namespace
