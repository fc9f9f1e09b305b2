' Stand-in for the DevExpress WinForms controls (DevExpress.XtraGrid): the grid is a DataGridView
' that shows its view's visible columns, with only the members that SytaVan calls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace XtraGrid

  Public Enum ColumnFilterMode
    Value
    DisplayText
  End Enum

  Public Class ControlNavigator
    Public Name As String = ""
  End Class

  ''' <summary>A DataGridView over its MainView's columns; the user's moves and edits reach the view.</summary>
  Public Class GridControl
    Inherits DataGridView
    Implements ISupportInitialize

    Public ReadOnly EmbeddedNavigator As New ControlNavigator
    Public ReadOnly ViewCollection As New List(Of BaseView)
    Private oMainView As BaseView
    Private nInit As Integer
    Private bRicrea As Boolean
    Private nRiga As Integer = -1
    Private oColonna As GridColumn
    Private oRigaPrec As DataRowView

    Public Sub New()
      AutoGenerateColumns = False
      AllowUserToAddRows = False
      AllowUserToDeleteRows = False
      MultiSelect = False
      SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub

    Public Property MainView As BaseView
      Get
        Return oMainView
      End Get
      Set(ByVal value As BaseView)
        oMainView = value
        CreaColonne()
      End Set
    End Property

    Public ReadOnly Property DefaultView As BaseView
      Get
        Return oMainView
      End Get
    End Property

    Private ReadOnly Property Vista As GridView
      Get
        Return TryCast(oMainView, GridView)
      End Get
    End Property

    ''' <summary>True also while a cell editor of the grid has the focus.</summary>
    Public Shadows ReadOnly Property Focused As Boolean
      Get
        Return ContainsFocus
      End Get
    End Property

    Public Shadows Sub BeginInit() Implements ISupportInitialize.BeginInit
      nInit += 1
    End Sub

    Public Shadows Sub EndInit() Implements ISupportInitialize.EndInit
      nInit -= 1
      CreaColonne()
    End Sub

    ''' <summary>Makes the grid's columns anew from the view's visible ones, in VisibleIndex order.</summary>
    Friend Sub CreaColonne()
      If nInit > 0 OrElse Vista Is Nothing Then Return
      Dim ds As Object = DataSource
      bRicrea = True
      Try
        If ds IsNot Nothing Then DataSource = Nothing
        Columns.Clear()
        For Each c As GridColumn In Vista.Columns.Where(Function(x) x.Visible AndAlso x.VisibleIndex >= 0).OrderBy(Function(x) x.VisibleIndex)
          Columns.Add(c.CreaColonna())
        Next
        If ds IsNot Nothing Then DataSource = ds
      Finally
        bRicrea = False
      End Try
      nRiga = -1
      oRigaPrec = Nothing
      OnCurrentCellChanged(EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
      MyBase.OnDataSourceChanged(e)
      nRiga = -1
      oRigaPrec = Nothing
    End Sub

    ''' <summary>After the rows are made anew the focused column stays the same.</summary>
    Protected Overrides Sub OnDataBindingComplete(ByVal e As DataGridViewBindingCompleteEventArgs)
      MyBase.OnDataBindingComplete(e)
      If bRicrea Then Return
      If nRiga = -1 Then
        OnCurrentCellChanged(EventArgs.Empty)
      ElseIf oColonna IsNot Nothing AndAlso oColonna.Colonna.DataGridView Is Me AndAlso CurrentRow IsNot Nothing Then
        bRicrea = True
        CurrentCell = CurrentRow.Cells(oColonna.Colonna.Index)
        bRicrea = False
      End If
    End Sub

    ''' <summary>A move to another row first asks the view about the row left, when it has changes;
    ''' a refusal keeps the user on it. Then the view hears of the new row and column.</summary>
    Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
      MyBase.OnCurrentCellChanged(e)
      If bRicrea OrElse Vista Is Nothing OrElse CurrentCell Is Nothing Then Return
      Dim nPrec As Integer = nRiga, oPrec As GridColumn = oColonna
      If CurrentCell.RowIndex <> nPrec AndAlso oRigaPrec IsNot Nothing Then
        If oRigaPrec.IsEdit Then oRigaPrec.EndEdit()
        If oRigaPrec.Row.RowState = DataRowState.Added OrElse oRigaPrec.Row.RowState = DataRowState.Modified Then
          Dim a As New RowAllowEventArgs
          Dim nRigaNuova As Integer = CurrentCell.RowIndex, nColNuova As Integer = CurrentCell.ColumnIndex
          bRicrea = True
          Try
            Vista.OnBeforeRowUpdate(a)
            ' A save resets the rows: the user goes on to the cell chosen, or back when refused.
            If Not a.Allow Then nRigaNuova = nPrec
            If nRigaNuova < Rows.Count Then CurrentCell = Rows(nRigaNuova).Cells(nColNuova)
          Finally
            bRicrea = False
          End Try
          If Not a.Allow Then Return
        End If
      End If
      nRiga = CurrentCell.RowIndex
      oColonna = Vista.FocusedColumn
      oRigaPrec = TryCast(CurrentRow.DataBoundItem, DataRowView)
      If nRiga <> nPrec Then Vista.OnFocusedRowChanged(New FocusedRowChangedEventArgs)
      If oColonna IsNot oPrec Then Vista.OnFocusedColumnChanged(New FocusedColumnChangedEventArgs)
    End Sub

    ''' <summary>A key that ends the cell's edit (Esc) leaves the focus on the grid: Mono's grid leaves it on
    ''' the editor that it closed, and no key reaches the window.</summary>
    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
      Dim bEdit As Boolean = IsCurrentCellInEditMode
      ProcessDataGridViewKey = MyBase.ProcessDataGridViewKey(e)
      If bEdit AndAlso Not IsCurrentCellInEditMode Then Focus()
    End Function

    ''' <summary>While a cell is edited, Mono's grid keeps every key from the window's KeyPreview, which
    ''' is how sent keys reach it: a function key goes to the window's command keys, as a key from the
    ''' keyboard does.</summary>
    Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
      Dim k As Keys = CType(m.WParam.ToInt32, Keys)
      If m.Msg = &H100 AndAlso IsCurrentCellInEditMode AndAlso k >= Keys.F1 AndAlso k <= Keys.F24 AndAlso ProcessCmdKey(m, k Or ModifierKeys) Then Return True
      Return MyBase.ProcessKeyPreview(m)
    End Function

    ''' <summary>A combo cell shows the description of its code.</summary>
    Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
      MyBase.OnCellFormatting(e)
      Dim cb As DataGridViewComboBoxColumn = TryCast(Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
      If cb Is Nothing OrElse Not TypeOf cb.DataSource Is DataTable OrElse IsDBNull(e.Value) OrElse e.Value Is Nothing Then Return
      For Each r As DataRow In CType(cb.DataSource, DataTable).Rows
        If r(cb.ValueMember).Equals(e.Value) Then
          e.Value = r(cb.DisplayMember)
          e.FormattingApplied = True
        End If
      Next
    End Sub

    ''' <summary>A value that a cell can't show is left blank rather than reported.</summary>
    Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
      e.ThrowException = False
    End Sub
  End Class

  Namespace Columns
    Public Class OptionsColumn
      Public AllowEdit As Boolean = True
      Public AllowSort As DefaultBoolean
      Public [ReadOnly] As Boolean
    End Class

    Public Class OptionsColumnFilter
      Public AllowFilter As Boolean = True
    End Class

    ''' <summary>A column of a view; the grid makes a DataGridView column of it when it is visible.</summary>
    Public Class GridColumn
      Inherits Component

      Public Name As String = ""
      Public FieldName As String = ""
      Public FilterMode As ColumnFilterMode
      Public Visible As Boolean
      Public VisibleIndex As Integer = -1
      Public ReadOnly AppearanceCell As New AppearanceObject
      Public ReadOnly OptionsColumn As New OptionsColumn
      Public ReadOnly OptionsFilter As New OptionsColumnFilter
      Friend View As GridView
      Friend Colonna As DataGridViewColumn
      Private strCaption As String = ""
      Private bEnabled As Boolean = True
      Private oColumnEdit As RepositoryItem
      Private nMaxLength As Integer
      Private strFormato As String = ""

      Public Property Caption As String
        Get
          Return strCaption
        End Get
        Set(ByVal value As String)
          strCaption = value
          If Colonna IsNot Nothing Then Colonna.HeaderText = value
        End Set
      End Property

      Public Property Enabled As Boolean
        Get
          Return bEnabled
        End Get
        Set(ByVal value As Boolean)
          bEnabled = value
          If Colonna IsNot Nothing Then Colonna.ReadOnly = Not Modificabile
        End Set
      End Property

      Private ReadOnly Property Modificabile As Boolean
        Get
          Return bEnabled AndAlso OptionsColumn.AllowEdit AndAlso Not OptionsColumn.ReadOnly
        End Get
      End Property

      ''' <summary>The editor of the cells: a combo box or a check box; Nothing for text.</summary>
      Public Property ColumnEdit As RepositoryItem
        Get
          Return oColumnEdit
        End Get
        Set(ByVal value As RepositoryItem)
          If TypeOf oColumnEdit Is RepositoryItemComboBox Then RemoveHandler CType(oColumnEdit, RepositoryItemComboBox).DataSourceChanged, AddressOf CambioLista
          oColumnEdit = value
          If TypeOf value Is RepositoryItemComboBox Then AddHandler CType(value, RepositoryItemComboBox).DataSourceChanged, AddressOf CambioLista
          If View IsNot Nothing AndAlso View.GridControl IsNot Nothing Then View.GridControl.CreaColonne()
        End Set
      End Property

      ''' <summary>The length and display format of the cells' text.</summary>
      Protected Sub ImpostaTesto(ByVal nLen As Integer, ByVal strFormat As String)
        nMaxLength = nLen
        strFormato = strFormat
      End Sub

      Private Sub CambioLista(ByVal sender As Object, ByVal e As EventArgs)
        Dim cb As DataGridViewComboBoxColumn = TryCast(Colonna, DataGridViewComboBoxColumn)
        If cb IsNot Nothing Then cb.DataSource = CType(sender, RepositoryItemComboBox).DataSource
      End Sub

      Friend Function CreaColonna() As DataGridViewColumn
        If TypeOf oColumnEdit Is RepositoryItemComboBox Then
          Dim r As RepositoryItemComboBox = CType(oColumnEdit, RepositoryItemComboBox)
          Colonna = New DataGridViewComboBoxColumn With {.DisplayMember = r.DisplayMember, .ValueMember = r.ValueMember,
            .DataSource = r.DataSource, .DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing}
        ElseIf TypeOf oColumnEdit Is RepositoryItemCheckEdit Then
          Dim r As RepositoryItemCheckEdit = CType(oColumnEdit, RepositoryItemCheckEdit)
          Colonna = New DataGridViewCheckBoxColumn With {.CellTemplate = New CellaCheck, .TrueValue = r.ValueChecked, .FalseValue = r.ValueUnchecked}
        Else
          Colonna = New DataGridViewTextBoxColumn With {.MaxInputLength = If(nMaxLength > 0, nMaxLength, 32767)}
          Colonna.DefaultCellStyle.Format = strFormato
        End If
        Colonna.Name = Name
        Colonna.DataPropertyName = FieldName
        Colonna.HeaderText = strCaption
        Colonna.Tag = Me
        Colonna.SortMode = DataGridViewColumnSortMode.NotSortable
        Colonna.ReadOnly = Not Modificabile
        Return Colonna
      End Function
    End Class

    ''' <summary>A check cell over a column of two codes: Mono's check cell shows and stores only True
    ''' and False, so the codes are turned into those and back.</summary>
    Friend Class CellaCheck
      Inherits DataGridViewCheckBoxCell

      Protected Overrides Function GetValue(ByVal rowIndex As Integer) As Object
        Dim v As Object = MyBase.GetValue(rowIndex)
        Return If(v Is Nothing OrElse TypeOf v Is Boolean, v, v.Equals(TrueValue))
      End Function

      Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle,
                                                    ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
        Return If(CBool(formattedValue), TrueValue, FalseValue)
      End Function
    End Class

    Public Class GridColumnCollection
      Inherits List(Of GridColumn)

      Private ReadOnly oView As GridView

      Friend Sub New(ByVal view As GridView)
        oView = view
      End Sub

      Public Shadows Sub AddRange(ByVal cols() As GridColumn)
        For Each c As GridColumn In cols : c.View = oView : Next
        MyBase.AddRange(cols)
      End Sub
    End Class
  End Namespace

  Namespace Views.Base
    Public Enum ShowFilterPanelMode
      [Default]
      ShowAlways
      Never
    End Enum

    Public Class RowAllowEventArgs
      Inherits EventArgs
      Public Allow As Boolean = True
    End Class

    Public Class FocusedRowChangedEventArgs
      Inherits EventArgs
    End Class

    Public Class FocusedColumnChangedEventArgs
      Inherits EventArgs
    End Class

    Public Class BaseView
      Inherits Component
      Implements ISupportInitialize

      Public Name As String = ""
      Private oGrid As GridControl

      Public Property GridControl As GridControl
        Get
          Return oGrid
        End Get
        Set(ByVal value As GridControl)
          oGrid = value
        End Set
      End Property

      Public Sub BeginInit() Implements ISupportInitialize.BeginInit
      End Sub

      Public Sub EndInit() Implements ISupportInitialize.EndInit
        If oGrid IsNot Nothing Then oGrid.CreaColonne()
      End Sub
    End Class
  End Namespace

  Namespace Views.Grid
    Public Enum GroupFooterShowMode
      Hidden
      VisibleIfExpanded
      VisibleAlways
    End Enum

    Public Enum NewItemRowPosition
      None
      Top
      Bottom
    End Enum

    Public Class OptionsCustomization
      Public AllowRowSizing As Boolean
    End Class

    Public Class OptionsFilter
      Public AllowFilterEditor As Boolean = True
    End Class

    Public Class OptionsNavigation
      Public EnterMoveNextColumn As Boolean
      Public UseTabKey As Boolean = True
    End Class

    Public Class OptionsSelection
      Public EnableAppearanceFocusedRow As Boolean = True
    End Class

    Public Class OptionsView
      Public ColumnAutoWidth As Boolean = True
      Public EnableAppearanceEvenRow As Boolean
      Public NewItemRowPosition As NewItemRowPosition
      Public ShowFilterPanelMode As ShowFilterPanelMode
      Public ShowGroupPanel As Boolean = True
    End Class

    ''' <summary>The rows and columns of a grid: the focused cell, its value and the user's moves.</summary>
    Public Class GridView
      Inherits BaseView

      Public ActiveFilterEnabled As Boolean = True
      Public CustomizationFormBounds As Rectangle
      Public Enabled As Boolean = True
      Public GroupFooterShowMode As GroupFooterShowMode
      Public RowHeight As Integer
      Public ReadOnly OptionsCustomization As New OptionsCustomization
      Public ReadOnly OptionsFilter As New OptionsFilter
      Public ReadOnly OptionsNavigation As New OptionsNavigation
      Public ReadOnly OptionsSelection As New OptionsSelection
      Public ReadOnly OptionsView As New OptionsView
      Public ReadOnly Columns As GridColumnCollection

      Public Sub New()
        Columns = New GridColumnCollection(Me)
      End Sub

      ''' <summary>The view hears of a move to another row or column, and of leaving a changed row.</summary>
      Protected Friend Overridable Sub OnFocusedRowChanged(ByVal e As FocusedRowChangedEventArgs)
      End Sub

      Protected Friend Overridable Sub OnFocusedColumnChanged(ByVal e As FocusedColumnChangedEventArgs)
      End Sub

      Protected Friend Overridable Sub OnBeforeRowUpdate(ByVal e As RowAllowEventArgs)
      End Sub

      ''' <summary>The column of the focused cell; with no rows, the first column.</summary>
      Public ReadOnly Property FocusedColumn As GridColumn
        Get
          If GridControl Is Nothing OrElse GridControl.Columns.Count = 0 Then Return Nothing
          Return CType(GridControl.Columns(If(GridControl.CurrentCell Is Nothing, 0, GridControl.CurrentCell.ColumnIndex)).Tag, GridColumn)
        End Get
      End Property

      Public Function GetFocusedDataRow() As DataRow
        Dim drv As DataRowView = RigaCorrente()
        Return If(drv Is Nothing, Nothing, drv.Row)
      End Function

      Private Function RigaCorrente() As DataRowView
        If GridControl Is Nothing OrElse GridControl.CurrentRow Is Nothing Then Return Nothing
        Return TryCast(GridControl.CurrentRow.DataBoundItem, DataRowView)
      End Function

      ''' <summary>The value in the focused cell's editor, or the cell's value when it is not being edited.</summary>
      Public ReadOnly Property EditingValue As Object
        Get
          If GridControl Is Nothing OrElse GridControl.CurrentCell Is Nothing Then Return Nothing
          If GridControl.IsCurrentCellInEditMode AndAlso TypeOf GridControl.EditingControl Is TextBox Then Return GridControl.EditingControl.Text
          Return GridControl.CurrentCell.Value
        End Get
      End Property

      Public Function GetFocusedValue() As Object
        If FocusedColumn Is Nothing OrElse RigaCorrente() Is Nothing Then Return Nothing
        Return RigaCorrente()(FocusedColumn.FieldName)
      End Function

      Public Function GetFocusedRowCellValue(ByVal col As GridColumn) As Object
        If RigaCorrente() Is Nothing Then Return Nothing
        Return RigaCorrente()(col.FieldName)
      End Function

      ''' <summary>Writes the value into the focused cell's row, ending any edit of the cell first.</summary>
      Public Sub SetFocusedValue(ByVal value As Object)
        Dim drv As DataRowView = RigaCorrente()
        If drv Is Nothing OrElse FocusedColumn Is Nothing Then Return
        GridControl.EndEdit()
        drv(FocusedColumn.FieldName) = value
        GridControl.InvalidateRow(GridControl.CurrentRow.Index)
      End Sub

      Public Sub Focus()
        If GridControl IsNot Nothing Then GridControl.Focus()
      End Sub
    End Class
  End Namespace

End Namespace
