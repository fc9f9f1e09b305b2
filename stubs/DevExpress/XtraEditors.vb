' Stand-in for the DevExpress WinForms controls (DevExpress.XtraEditors): panels and editors over
' System.Windows.Forms, with only the members that SytaVan calls.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace XtraEditors

  Namespace Controls
    Public Enum BorderStyles
      [Default]
      NoBorder
      Simple
    End Enum

    Public Class EditorButton
    End Class

    Public Class EditorButtonCollection
      Inherits List(Of EditorButton)
    End Class
  End Namespace

  Namespace Repository
    ''' <summary>The settings of an editor, in a control or in a grid column.</summary>
    Public Class RepositoryItem
      Inherits Component
      Implements ISupportInitialize

      Public ReadOnly AppearanceDisabled As New AppearanceObject
      Friend Owner As TextBox

      Public Sub BeginInit() Implements ISupportInitialize.BeginInit
      End Sub

      Public Sub EndInit() Implements ISupportInitialize.EndInit
      End Sub
    End Class

    Public Class RepositoryItemTextEdit
      Inherits RepositoryItem

      Private nMaxLength As Integer

      Public Property MaxLength As Integer
        Get
          Return nMaxLength
        End Get
        Set(ByVal value As Integer)
          nMaxLength = value
          If Owner IsNot Nothing Then Owner.MaxLength = If(value <= 0, Integer.MaxValue, value)
        End Set
      End Property
    End Class

    Public Class RepositoryItemButtonEdit
      Inherits RepositoryItemTextEdit
      ''' <summary>
      ''' Buttons added here are never drawn, because ButtonEdit is a plain TextBox in this stub,
      ''' while DevExpress draws each editor button beside the text.
      ''' </summary>
      Public ReadOnly Buttons As New Controls.EditorButtonCollection
    End Class

    ''' <summary>A drop-down list of DataSource rows: DisplayMember is shown, ValueMember is stored.</summary>
    Public Class RepositoryItemComboBox
      Inherits RepositoryItem

      Public DisplayMember As String = ""
      Public ValueMember As String = ""
      Private oDataSource As Object
      Friend Event DataSourceChanged As EventHandler

      Public Property DataSource As Object
        Get
          Return oDataSource
        End Get
        Set(ByVal value As Object)
          oDataSource = value
          RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
        End Set
      End Property
    End Class

    ''' <summary>A check box that stores ValueChecked or ValueUnchecked.</summary>
    Public Class RepositoryItemCheckEdit
      Inherits RepositoryItem
      Public ValueChecked As Object = True
      Public ValueUnchecked As Object = False
    End Class
  End Namespace

  Public Class PanelControl
    Inherits Panel
    Implements ISupportInitialize

    Public ReadOnly Appearance As New AppearanceObject
    Public Shadows BorderStyle As Controls.BorderStyles

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
      ' Only the back colour is applied, once, at EndInit. The fore colour, gradient and image of
      ' Appearance, and BorderStyle, change nothing here, unlike DevExpress, which paints them.
      If Appearance.Options.UseBackColor Then BackColor = Appearance.BackColor
    End Sub
  End Class

  ''' <summary>A text box whose Properties.MaxLength limits what is typed.</summary>
  Public Class TextEdit
    Inherits TextBox

    Private oProperties As Repository.RepositoryItemTextEdit

    Public Sub New()
      Properties = New Repository.RepositoryItemButtonEdit
    End Sub

    Public Property Properties As Repository.RepositoryItemTextEdit
      Get
        Return oProperties
      End Get
      Set(ByVal value As Repository.RepositoryItemTextEdit)
        oProperties = value
        value.Owner = Me
      End Set
    End Property
  End Class

  Public Class ButtonEdit
    Inherits TextEdit

    Public Shadows ReadOnly Property Properties As Repository.RepositoryItemButtonEdit
      Get
        Return CType(MyBase.Properties, Repository.RepositoryItemButtonEdit)
      End Get
    End Property
  End Class

End Namespace
