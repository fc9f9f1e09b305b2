''' <summary>
''' The lookup window: the rows of the table that a zoom names, for the company and the code in
''' CLE__PATB, starting on the row of the fast-zoom text. The chosen row's code goes into strIn;
''' Annulla leaves strIn as it was.
''' </summary>
Public Class NTSZOOM
  Inherits Form

  Public Shared strIn As String = ""
  Public Shared oDati As CLD__DATI

  Public ReadOnly grZoom As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
    .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
  Public ReadOnly cmdOk As New Button With {.Text = "&Ok", .DialogResult = DialogResult.OK}
  Public ReadOnly cmdAnnulla As New Button With {.Text = "&Annulla", .DialogResult = DialogResult.Cancel}
  Private strChiave As String
  Private strFastZoom As String

  ''' <summary>Table, code column, and the column that the CLE__PATB code filters, of each zoom.</summary>
  Private Shared Function Definizione(ByVal strZoom As String, ByVal oPatb As CLE__PATB) As String()
    Select Case strZoom
      Case "ZOOMARTICO" : Return {"ARTICO", "ar_codart", "", ""}
      Case "ZOOMTABVARI" : Return {"TABVARI", "tb_codvari", "", ""}
      Case "ZOOMVALVARI" : Return {"VALVARI", "vv_valvari", "vv_codvari", oPatb.strCodPdc}
      Case "ZOOMARTPRO" : Return {"ARTPRO", "ap_magaz", "ap_codart", oPatb.strCodart}
      Case "ZOOMLISTINI" : Return {"LISTINI", "lc_listino", "lc_codart", oPatb.strCodart}
      Case "ZOOMBARCODE" : Return {"BARCODE", "bc_code", "bc_codart", oPatb.strCodart}
      Case "ZOOMDISTBAS" : Return {"DISTBAS", "md_codfigli", "md_coddb", oPatb.strCodart}
      Case "ZOOMMOVMAG" : Return {"MOVMAG", "mm_numdoc", "mm_codart", oPatb.strCodart}
    End Select
    Throw New ArgumentException("Zoom " & strZoom)
  End Function

  Public Shared Sub ZoomStrIn(ByVal strZoom As String, ByVal strDitta As String, ByVal oPatb As CLE__PATB)
    Dim d() As String = Definizione(strZoom, oPatb)
    Using f As New NTSZOOM
      f.Text = strZoom
      f.strChiave = d(1)
      f.strFastZoom = oPatb.strFastZoom
      f.grZoom.DataSource = If(d(2) = "", oDati.Copia(d(0), strDitta), oDati.Copia(d(0), strDitta, d(2), d(3)))
      If f.ShowDialog() = DialogResult.OK AndAlso f.grZoom.CurrentRow IsNot Nothing Then
        strIn = NTSCStr(f.grZoom.CurrentRow.Cells(d(1)).Value)
      End If
    End Using
  End Sub

  Public Sub New()
    Dim pn As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
    pn.Controls.AddRange({cmdAnnulla, cmdOk})
    Controls.AddRange({grZoom, pn})
    Size = New Size(640, 400)
    StartPosition = FormStartPosition.CenterParent
    AcceptButton = cmdOk
    CancelButton = cmdAnnulla
    AddHandler grZoom.CellDoubleClick, Sub() DialogResult = DialogResult.OK
  End Sub

  ''' <summary>Starts on the first row whose code begins with the fast-zoom text.</summary>
  Protected Overrides Sub OnShown(ByVal e As EventArgs)
    MyBase.OnShown(e)
    grZoom.Columns("codditt").Visible = False
    For Each r As DataGridViewRow In grZoom.Rows
      If strFastZoom <> "" AndAlso NTSCStr(r.Cells(strChiave).Value).StartsWith(strFastZoom, StringComparison.OrdinalIgnoreCase) Then
        grZoom.CurrentCell = r.Cells(strChiave)
        Exit For
      End If
    Next
  End Sub

End Class
