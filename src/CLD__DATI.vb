''' <summary>
''' Data access: the program's data file, a DataSet with its schema saved as XML. Every table is
''' keyed by company (codditt); every save writes the file.
''' </summary>
Public Class CLD__DATI

  Public ReadOnly strFile As String
  Public ReadOnly dsDati As New DataSet

  Public Sub New(ByVal strDataFile As String)
    strFile = strDataFile
    dsDati.ReadXml(strFile, XmlReadMode.ReadSchema)
  End Sub

  ''' <summary>The company's rows of the table whose columns hold the given values (column, value, ...).</summary>
  Public Function Righe(ByVal strTable As String, ByVal strDitta As String, ByVal ParamArray oFiltri() As Object) As DataRow()
    Return dsDati.Tables(strTable).Rows.Cast(Of DataRow)().Where(
      Function(r) r.RowState <> DataRowState.Deleted AndAlso NTSCStr(r("codditt")) = strDitta AndAlso Enumerable.Range(0, oFiltri.Length \ 2).All(
        Function(i) NTSCStr(r(CStr(oFiltri(i * 2)))) = NTSCStr(oFiltri(i * 2 + 1)))).ToArray
  End Function

  ''' <summary>A copy of the rows that Righe finds, in a table of the same columns.</summary>
  Public Function Copia(ByVal strTable As String, ByVal strDitta As String, ByVal ParamArray oFiltri() As Object) As DataTable
    Dim dt As DataTable = dsDati.Tables(strTable).Clone
    For Each r As DataRow In Righe(strTable, strDitta, oFiltri)
      dt.ImportRow(r)
    Next
    dt.AcceptChanges()
    Return dt
  End Function

  ''' <summary>The value of a column in the first row that Righe finds, or "" when there is none.</summary>
  Public Function Valore(ByVal strTable As String, ByVal strColumn As String, ByVal strDitta As String, ByVal ParamArray oFiltri() As Object) As String
    Dim r() As DataRow = Righe(strTable, strDitta, oFiltri)
    Return If(r.Length = 0, "", NTSCStr(r(0)(strColumn)))
  End Function

  ''' <summary>
  ''' Carries a changed row of a copy into the table: a deleted one is removed, another one is written
  ''' over the row with its key columns, in its place, or is added. Columns that the table lacks are left out.
  ''' </summary>
  Public Sub Aggiorna(ByVal strTable As String, ByVal rx As DataRow, ByVal ParamArray strChiavi() As String)
    Dim v As DataRowVersion = If(rx.RowState = DataRowState.Deleted Or rx.RowState = DataRowState.Modified, DataRowVersion.Original, DataRowVersion.Current)
    Dim dt As DataTable = dsDati.Tables(strTable)
    Dim oFiltri As New List(Of Object)
    For Each c As String In strChiavi.Where(Function(x) x <> "codditt")
      oFiltri.AddRange({c, rx(c, v)})
    Next
    Dim rTrovate() As DataRow = Righe(strTable, NTSCStr(rx("codditt", v)), oFiltri.ToArray)
    If rx.RowState = DataRowState.Deleted Then
      For Each r As DataRow In rTrovate
        r.Delete()
      Next
      Return
    End If
    Dim rn As DataRow = If(rTrovate.Length > 0, rTrovate(0), dt.NewRow)
    For Each c As DataColumn In dt.Columns
      If rx.Table.Columns.Contains(c.ColumnName) Then rn(c) = rx(c.ColumnName)
    Next
    If rTrovate.Length = 0 Then dt.Rows.Add(rn)
  End Sub

  Public Sub Scrivi()
    dsDati.AcceptChanges()
    dsDati.WriteXml(strFile, XmlWriteMode.WriteSchema)
  End Sub

End Class
