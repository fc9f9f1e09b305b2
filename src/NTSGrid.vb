Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Public Class NTSGrid
  Inherits GridControl
End Class

''' <summary>The combo of a grid column: DataSource rows, DisplayMember shown, ValueMember stored.</summary>
Public Class NTSRepositoryItemComboBox
  Inherits RepositoryItemComboBox
End Class

''' <summary>A grid column; NTSSetParam sets its caption, length, format, check codes or combo list.</summary>
Public Class NTSGridColumn
  Inherits Columns.GridColumn

  Public NTSRepositoryComboBox As RepositoryItem
  Public NTSRepositoryItemCheck As RepositoryItem
  Public NTSRepositoryItemMemo As RepositoryItem
  Public NTSRepositoryItemText As RepositoryItem

  Public Sub NTSSetParamSTR(ByVal oMenu As CLE__MENU, ByVal strCaption As String, Optional ByVal nLen As Integer = 0, Optional ByVal bEmpty As Boolean = True)
    Caption = strCaption
    ImpostaTesto(nLen, "")
  End Sub

  Public Sub NTSSetParamNUM(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strFormat As String, ByVal nLen As Integer,
                            Optional ByVal dMin As Double = Double.MinValue, Optional ByVal dMax As Double = Double.MaxValue)
    Caption = strCaption
    ImpostaTesto(nLen + 4, strFormat)
  End Sub

  Public Sub NTSSetParamDATA(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal bEmpty As Boolean)
    Caption = strCaption
    ImpostaTesto(10, "d")
  End Sub

  Public Sub NTSSetParamCHK(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal strChecked As String, ByVal strUnchecked As String)
    Caption = strCaption
    ColumnEdit = New RepositoryItemCheckEdit With {.ValueChecked = strChecked, .ValueUnchecked = strUnchecked}
  End Sub

  Public Sub NTSSetParamCMB(ByVal oMenu As CLE__MENU, ByVal strCaption As String, ByVal dttSource As DataTable, ByVal strDisplay As String, ByVal strValue As String)
    Caption = strCaption
    ColumnEdit = New NTSRepositoryItemComboBox With {.DataSource = dttSource, .DisplayMember = strDisplay, .ValueMember = strValue}
  End Sub
End Class

Public Delegate Sub NTSRowAllowEventHandler(ByVal sender As Object, ByVal e As RowAllowEventArgs)
Public Delegate Sub NTSFocusedRowChangedEventHandler(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
Public Delegate Sub NTSFocusedColumnChangedEventHandler(ByVal sender As Object, ByVal e As FocusedColumnChangedEventArgs)

''' <summary>
''' The grid's view with the program's row commands: new, save, delete and restore the current row,
''' and liListCmb, the list of a combo's options shown under the focused cell.
''' </summary>
Public Class NTSGridView
  Inherits Views.Grid.GridView

  Public NTSAllowInsert As Boolean = True
  Public NTSAllowDelete As Boolean = True
  Public NTSAllowUpdate As Boolean = True
  Public NTSMenuContext As ContextMenuStrip
  Public ReadOnly liListCmb As New ListBox With {.Visible = False, .DisplayMember = "val", .ValueMember = "cod"}
  Private oMenu As CLE__MENU
  Public Event NTSBeforeRowUpdate As NTSRowAllowEventHandler
  Public Event NTSFocusedRowChanged As NTSFocusedRowChangedEventHandler
  Public Event NTSFocusedColumnChanged As NTSFocusedColumnChangedEventHandler

  Public Sub New()
    AddHandler liListCmb.VisibleChanged, AddressOf MostraLista
    AddHandler liListCmb.Click, AddressOf ScegliDaLista
  End Sub

  Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strCaption As String)
    oMenu = Menu
  End Sub

  Protected Overrides Sub OnFocusedRowChanged(ByVal e As FocusedRowChangedEventArgs)
    liListCmb.Visible = False
    MyBase.OnFocusedRowChanged(e)
    RaiseEvent NTSFocusedRowChanged(Me, e)
  End Sub

  Protected Overrides Sub OnFocusedColumnChanged(ByVal e As FocusedColumnChangedEventArgs)
    liListCmb.Visible = False
    MyBase.OnFocusedColumnChanged(e)
    RaiseEvent NTSFocusedColumnChanged(Me, e)
  End Sub

  Protected Overrides Sub OnBeforeRowUpdate(ByVal e As RowAllowEventArgs)
    MyBase.OnBeforeRowUpdate(e)
    RaiseEvent NTSBeforeRowUpdate(Me, e)
  End Sub

  ''' <summary>Puts the shown list under the focused cell; a disabled cell shows none.</summary>
  Private Sub MostraLista(ByVal sender As Object, ByVal e As EventArgs)
    If Not liListCmb.Visible OrElse GridControl Is Nothing OrElse GridControl.CurrentCell Is Nothing Then Return
    If Not FocusedColumn.Enabled Then
      liListCmb.Visible = False
      Return
    End If
    If liListCmb.Parent IsNot GridControl Then GridControl.Controls.Add(liListCmb)
    Dim r As Rectangle = GridControl.GetCellDisplayRectangle(GridControl.CurrentCell.ColumnIndex, GridControl.CurrentCell.RowIndex, False)
    liListCmb.SetBounds(r.Left, r.Bottom, Math.Max(r.Width, 120), 80)
    liListCmb.BringToFront()
  End Sub

  Private Sub ScegliDaLista(ByVal sender As Object, ByVal e As EventArgs)
    If liListCmb.SelectedValue Is Nothing Then Return
    SetFocusedValue(liListCmb.SelectedValue)
    liListCmb.Visible = False
  End Sub

  Public Function NTSGetCurrentDataRow() As DataRow
    Return GetFocusedDataRow()
  End Function

  ''' <summary>Adds a row to the table of dc and puts the cursor on it.</summary>
  Public Sub NTSNuovo(ByVal strTag As String)
    If Not NTSAllowInsert OrElse GridControl Is Nothing Then Return
    Dim dc As BindingSource = CType(GridControl.DataSource, BindingSource)
    Dim dt As DataTable = CType(dc.List, DataView).Table
    dt.Rows.Add(dt.NewRow)
    GridControl.Focus()
    GridControl.CurrentCell = GridControl.Rows(GridControl.Rows.Count - 1).Cells(FocusedColumn.Name)
  End Sub

  ''' <summary>What to do with the current row: Yes to save its changes, Abort when there is nothing to
  ''' save. The callers ask no question (bAsk False).</summary>
  Public Function NTSSalvaRigaCorrente(ByVal dc As BindingSource, ByVal bChanged As Boolean, ByVal bAsk As Boolean) As DialogResult
    Return If(bChanged, DialogResult.Yes, DialogResult.Abort)
  End Function

  ''' <summary>Deletes the current row of dc, after a Yes when bAsk; oRX gets the deleted row.</summary>
  Public Function NTSDeleteRigaCorrente(ByVal dc As BindingSource, ByVal bAsk As Boolean, ByRef oRX As DataRow) As Boolean
    If Not NTSAllowDelete OrElse dc.Current Is Nothing Then Return False
    If bAsk AndAlso Not oMenu.App.MsgBoxSiNo(oMenu.App.Tr(Me, 128553000000000003, "Cancellare la riga?")) Then Return False
    oRX = CType(dc.Current, DataRowView).Row
    GridControl.CancelEdit()
    dc.CancelEdit()
    oRX.Delete()
    Return True
  End Function

  ''' <summary>Ends the cell's edit before the row is restored, after a Yes when bAsk.</summary>
  Public Function NTSRipristinaRigaCorrenteBefore(ByVal dc As BindingSource, ByVal bAsk As Boolean) As Boolean
    If dc.Current Is Nothing Then Return False
    If bAsk AndAlso Not oMenu.App.MsgBoxSiNo(oMenu.App.Tr(Me, 128553000000000004, "Ripristinare la riga?")) Then Return False
    GridControl.CancelEdit()
    dc.CancelEdit()
    Return True
  End Function

  Public Sub NTSRipristinaRigaCorrenteAfter()
    GridControl.Refresh()
  End Sub
End Class
