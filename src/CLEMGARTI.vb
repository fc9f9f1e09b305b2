''' <summary>
''' The article entity: the articles of a company (ARTICO), their customer/supplier codes (CODARFO)
''' and their attribute values (VALARTI), over the data access of CLD__DATI. Its messages go to the
''' window through RemoteEvent.
''' </summary>
Public Class CLEMGARTI

  Public Event RemoteEvent(ByVal sender As Object, ByVal e As CLE__EVNT)

  ' alv_tipcamp: the column that holds an attribute's value
  Public Const TIPO_TESTO As Integer = 1
  Public Const TIPO_NUMERO As Integer = 2
  Public Const TIPO_DATA As Integer = 3
  Public Const TIPO_COMBO As Integer = 20

  Public oCld As CLD__DATI
  Public strDittaCorrente As String = ""

  Public strValaCodart As String = ""
  Public strValaDesart As String = ""
  Public dsVala As DataSet

  Public strVal2Campo As String = ""
  Public strVal2CodLing As String = ""
  Public strVal2XxCodLing As String = ""
  Public strVal2Tipcamp As String = ""
  Public dsVal2 As DataSet

  Public dsArti As DataSet

  Private ReadOnly strChiaviVala() As String = {"codditt", "alv_codart", "alv_ncampo", "alv_index", "alv_codling"}

  Public Sub New(ByVal cld As CLD__DATI)
    oCld = cld
  End Sub

  Private Sub Errore(ByVal strText As String)
    RaiseEvent RemoteEvent(Me, New CLE__EVNT(CLE__EVNT.ERRORE, strText))
  End Sub

#Region "Articoli (FRMMGARTI_F)"

  ''' <summary>The company's articles, by code, in table ARTICO.</summary>
  Public Function ArtiApri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    strDittaCorrente = strDitta
    Dim dt As DataTable = oCld.Copia("ARTICO", strDitta)
    dt.DefaultView.Sort = "ar_codart"
    dsArti = New DataSet
    dsArti.Tables.Add(dt.DefaultView.ToTable)
    dsArti.Tables("ARTICO").Columns("codditt").DefaultValue = strDitta
    dsArti.AcceptChanges()
    ds = dsArti
    Return True
  End Function

  Public ReadOnly Property ArtiRecordIsChanged As Boolean
    Get
      Return dsArti IsNot Nothing AndAlso dsArti.HasChanges
    End Get
  End Property

  ''' <summary>Adds an empty article; its position in ARTICO.</summary>
  Public Function ArtiNuovo() As Integer
    Dim dt As DataTable = dsArti.Tables("ARTICO")
    dt.Rows.Add(dt.NewRow)
    Return dt.Rows.Count - 1
  End Function

  ''' <summary>True when the code is not blank and no article has it; else a message.</summary>
  Private Function CodiceLibero(ByVal strCodart As String) As Boolean
    If strCodart.Trim = "" Then
      Errore("Indicare il codice articolo")
      Return False
    End If
    If oCld.Righe("ARTICO", strDittaCorrente, "ar_codart", strCodart).Length > 0 Then
      Errore("Codice articolo " & strCodart & " già esistente")
      Return False
    End If
    Return True
  End Function

  ''' <summary>Writes the changed articles; a blank code or description, or a new code that
  ''' exists, is refused and nothing is written.</summary>
  Public Function ArtiSalva() As Boolean
    Dim rChanged() As DataRow = dsArti.Tables("ARTICO").Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
    For Each r As DataRow In rChanged
      If r.RowState = DataRowState.Added AndAlso Not CodiceLibero(NTSCStr(r("ar_codart"))) Then Return False
      If NTSCStr(r("ar_descr")).Trim = "" Then
        Errore("Indicare la descrizione dell'articolo")
        Return False
      End If
    Next
    For Each r As DataRow In rChanged
      oCld.Aggiorna("ARTICO", r, "codditt", "ar_codart")
    Next
    oCld.Scrivi()
    dsArti.AcceptChanges()
    Return True
  End Function

  ''' <summary>Removes the article at nPos of ARTICO and its attribute values.</summary>
  Public Function ArtiCancella(ByVal nPos As Integer) As Boolean
    Dim r As DataRow = dsArti.Tables("ARTICO").Rows(nPos)
    If r.RowState <> DataRowState.Added Then
      For Each rv As DataRow In oCld.Righe("VALARTI", strDittaCorrente, "alv_codart", r("ar_codart"))
        rv.Delete()
      Next
      r.Delete()
      oCld.Aggiorna("ARTICO", r, "codditt", "ar_codart")
      oCld.Scrivi()
    End If
    dsArti.Tables("ARTICO").Rows.Remove(r)
    dsArti.AcceptChanges()
    Return True
  End Function

  Public Sub ArtiRipristina(ByVal nPos As Integer, ByVal strFilter As String)
    Ripristina(dsArti.Tables("ARTICO"), nPos, strFilter)
  End Sub

  ''' <summary>Saves a copy of the article under a new code; a blank or existing code is refused.</summary>
  Public Function ArtiDuplica(ByVal strCodart As String, ByVal strNuovoCodart As String) As Boolean
    If Not CodiceLibero(strNuovoCodart) Then Return False
    Dim dt As DataTable = dsArti.Tables("ARTICO")
    Dim r As DataRow = dt.NewRow
    r.ItemArray = oCld.Righe("ARTICO", strDittaCorrente, "ar_codart", strCodart)(0).ItemArray
    r("ar_codart") = strNuovoCodart
    dt.Rows.Add(r)
    Return ArtiSalva()
  End Function

  ''' <summary>Stock, committed and ordered quantities of the article over all warehouses (ARTPRO).</summary>
  Public Function ArtiProgressiviTotali(ByVal strCodart As String) As Double()
    Dim rPro() As DataRow = oCld.Righe("ARTPRO", strDittaCorrente, "ap_codart", strCodart)
    Return {"ap_esist", "ap_impeg", "ap_ordin"}.Select(Function(c) rPro.Sum(Function(r) NTSCDbl(r(c)))).ToArray
  End Function

  ''' <summary>The sale price that a percentage gives on a purchase cost: a markup (R) adds it to
  ''' the cost, a margin (M) is that share of the price.</summary>
  Public Function ArtiPrezzoSimulato(ByVal dCosto As Double, ByVal dPerc As Double, ByVal strFlricmar As String) As Double
    If strFlricmar = "M" Then Return Math.Round(dCosto / (1 - dPerc / 100), 2)
    Return Math.Round(dCosto * (1 + dPerc / 100), 2)
  End Function

  ''' <summary>The article's first barcode, or "".</summary>
  Public Function ArtiBarcode(ByVal strCodart As String) As String
    Return oCld.Valore("BARCODE", "bc_code", strDittaCorrente, "bc_codart", strCodart)
  End Function

  ''' <summary>The article of a customer/supplier code (CODARFO), or "" when there is none.</summary>
  Public Function ArtiDaCodarfo(ByVal strCodarfo As String) As String
    Return oCld.Valore("CODARFO", "caf_codart", strDittaCorrente, "caf_codarfo", strCodarfo)
  End Function

#End Region

#Region "Attributi (FRMMGVALA)"

  ''' <summary>The stored attribute rows of strValaCodart, in alv_ncampo order. The window shows the
  ''' first row, so an article with none stored gets the rows of its type; with none, it is refused.</summary>
  Public Function ValaApri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    strDittaCorrente = strDitta
    Dim rArt() As DataRow = oCld.Righe("ARTICO", strDitta, "ar_codart", strValaCodart)
    If rArt.Length = 0 Then
      Errore("Articolo " & strValaCodart & " inesistente")
      Return False
    End If
    strValaDesart = NTSCStr(rArt(0)("ar_descr"))
    Dim dt As DataTable = oCld.Copia("VALARTI", strDitta, "alv_codart", strValaCodart, "alv_index", 0)
    dt.DefaultView.Sort = "alv_ncampo"
    dsVala = New DataSet
    dsVala.Tables.Add(NuovaTabella(dt.DefaultView.ToTable))
    If dsVala.Tables("VALARTI").Rows.Count = 0 Then AggiornaElencoAttributi(dsVala)
    If dsVala.Tables("VALARTI").Rows.Count = 0 Then
      Errore("Il tipo dell'articolo " & strValaCodart & " non ha attributi")
      Return False
    End If
    ds = dsVala
    Return True
  End Function

  ''' <summary>Adds the attribute rows that the article's type defines and the article lacks, each in
  ''' its alv_ncampo place.</summary>
  Public Function AggiornaElencoAttributi(ByVal ds As DataSet) As Boolean
    Dim dt As DataTable = ds.Tables("VALARTI")
    Dim strTipo As String = oCld.Valore("ARTICO", "ar_codtipa", strDittaCorrente, "ar_codart", strValaCodart)
    For Each rDef As DataRow In oCld.Righe("ATTRTIPA", strDittaCorrente, "alv_codtipa", strTipo)
      If dt.Select("alv_ncampo = " & NTSCInt(rDef("alv_ncampo"))).Length > 0 Then Continue For
      Dim r As DataRow = dt.NewRow
      For Each c As DataColumn In rDef.Table.Columns
        If dt.Columns.Contains(c.ColumnName) Then r(c.ColumnName) = rDef(c)
      Next
      r("alv_codart") = strValaCodart
      r("alv_index") = 0
      r("alv_codling") = 0
      Descrivi(r, "xx_valore")
      dt.Rows.InsertAt(r, dt.Rows.Cast(Of DataRow).Count(Function(x) NTSCInt(x("alv_ncampo")) < NTSCInt(r("alv_ncampo"))))
    Next
    Return True
  End Function

  Public ReadOnly Property ValaRecordIsChanged As Boolean
    Get
      Return dsVala IsNot Nothing AndAlso dsVala.HasChanges
    End Get
  End Property

  ''' <summary>Writes the changed rows; the value typed goes into the column of the attribute's type.</summary>
  Public Function ValaSalva(ByVal bDelete As Boolean) As Boolean
    Return Salva(dsVala.Tables("VALARTI"), "xx_valore")
  End Function

  Public Sub ValaRipristina(ByVal nPos As Integer, ByVal strFilter As String)
    Ripristina(dsVala.Tables("VALARTI"), nPos, strFilter)
  End Sub

  ''' <summary>The options of every combo attribute of the article type (cod, val).</summary>
  Public Sub CaricaTipoCombo(ByVal nCodtipa As Integer, ByRef dtt As DataTable)
    CopiaOpzioni(oCld.Righe("ATTRCMB", strDittaCorrente, "alv_codtipa", nCodtipa), dtt)
  End Sub

  ''' <summary>The options of one combo attribute (cod, val).</summary>
  Public Sub GetArticoCmb(ByVal nCampo As Integer, ByVal nCodtipa As Integer, ByRef dtt As DataTable)
    CopiaOpzioni(oCld.Righe("ATTRCMB", strDittaCorrente, "alv_codtipa", nCodtipa, "alv_ncampo", nCampo), dtt)
  End Sub

  Private Sub CopiaOpzioni(ByVal rOpz() As DataRow, ByVal dtt As DataTable)
    dtt.Clear()
    If Not dtt.Columns.Contains("cod") Then dtt.Columns.Add("cod", GetType(String))
    If Not dtt.Columns.Contains("val") Then dtt.Columns.Add("val", GetType(String))
    For Each r As DataRow In rOpz
      If dtt.Select("cod = '" & NTSCStr(r("cod")).Replace("'", "''") & "'").Length = 0 Then dtt.Rows.Add(r("cod"), r("val"))
    Next
  End Sub

#End Region

#Region "Valori multipli (FRMMGVAL2)"

  ''' <summary>The values of attribute strVal2Campo in language strVal2CodLing of strValaCodart.</summary>
  Public Function Val2Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    strDittaCorrente = strDitta
    Dim dt As DataTable = NuovaTabella(oCld.Copia("VALARTI", strDitta, "alv_codart", strValaCodart, "alv_ncampo", strVal2Campo, "alv_codling", strVal2CodLing))
    For Each r As DataRow In dt.Select("alv_index = 0")
      r.Delete()
    Next
    dt.AcceptChanges()
    ' A new value row takes the attribute's definition from its row in FRMMGVALA.
    For Each r As DataRow In dsVala.Tables("VALARTI").Select("alv_ncampo = " & NTSCInt(strVal2Campo))
      For Each c As DataColumn In dt.Columns
        If r.Table.Columns.Contains(c.ColumnName) Then c.DefaultValue = r(c.ColumnName)
      Next
    Next
    dt.Columns("codditt").DefaultValue = strDitta
    dt.Columns("alv_codart").DefaultValue = strValaCodart
    dt.Columns("alv_ncampo").DefaultValue = NTSCInt(strVal2Campo)
    dt.Columns("alv_codling").DefaultValue = NTSCInt(strVal2CodLing)
    dt.Columns("alv_tipcamp").DefaultValue = NTSCInt(strVal2Tipcamp)
    dt.Columns("xx_codling").DefaultValue = strVal2XxCodLing
    dt.Columns("alv_index").DefaultValue = 0
    dsVal2 = New DataSet
    dsVal2.Tables.Add(dt)
    ds = dsVal2
    Return True
  End Function

  Public ReadOnly Property Val2RecordIsChanged As Boolean
    Get
      Return dsVal2 IsNot Nothing AndAlso dsVal2.HasChanges
    End Get
  End Property

  ''' <summary>Writes the changed values; a new one takes the next index of the attribute.</summary>
  Public Function Val2Salva(ByVal bDelete As Boolean) As Boolean
    Dim nIndex As Integer = oCld.Righe("VALARTI", strDittaCorrente, "alv_codart", strValaCodart, "alv_ncampo", strVal2Campo).
      Select(Function(r) NTSCInt(r("alv_index"))).DefaultIfEmpty(0).Max
    For Each r As DataRow In dsVal2.Tables("VALARTI").Select("", "", DataViewRowState.Added)
      nIndex += 1
      r("alv_index") = nIndex
    Next
    ' Here a variant's value is chosen in alv_valvari itself.
    For Each r As DataRow In dsVal2.Tables("VALARTI").Select("alv_codvari <> ''", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
      r("xx_valore2") = r("alv_valvari")
    Next
    Return Salva(dsVal2.Tables("VALARTI"), "xx_valore2")
  End Function

  Public Sub Val2Ripristina(ByVal nPos As Integer, ByVal strFilter As String)
    Ripristina(dsVal2.Tables("VALARTI"), nPos, strFilter)
  End Sub

#End Region

#Region "VALARTI"

  ''' <summary>A VALARTI copy with the columns that the grids show, filled from their tables.</summary>
  Private Function NuovaTabella(ByVal dt As DataTable) As DataTable
    dt.TableName = "VALARTI"
    For Each c As String In {"xx_valore", "xx_valore2", "xx_valcombo", "xx_tipovalore", "xx_destipa", "xx_codvari", "xx_codling", "xx_codartl"}
      dt.Columns.Add(c, GetType(String))
    Next
    For Each r As DataRow In dt.Rows
      Descrivi(r, "xx_valore")
      r("xx_valore2") = r("xx_valore")
    Next
    dt.AcceptChanges()
    Return dt
  End Function

  ''' <summary>Fills the descriptions of a row and shows its value in strColValore (and xx_valcombo).</summary>
  Private Sub Descrivi(ByVal r As DataRow, ByVal strColValore As String)
    Dim nTipo As Integer = NTSCInt(r("alv_tipcamp"))
    r("xx_tipovalore") = Choose(Array.IndexOf({TIPO_TESTO, TIPO_NUMERO, TIPO_DATA, TIPO_COMBO}, nTipo) + 2, "", "Testo", "Numero", "Data", "Combo")
    r("xx_destipa") = oCld.Valore("TABTIPA", "tb_destipa", strDittaCorrente, "tb_codtipa", r("alv_codtipa"))
    r("xx_codvari") = oCld.Valore("TABVARI", "tb_desvari", strDittaCorrente, "tb_codvari", r("alv_codvari"))
    r("xx_codling") = oCld.Valore("TABLING", "tb_desling", strDittaCorrente, "tb_codling", r("alv_codling"))
    r("xx_codartl") = oCld.Valore("ARTICO", "ar_descr", strDittaCorrente, "ar_codart", r("alv_codartl"))
    If NTSCStr(r("alv_codvari")).Trim <> "" Then
      r(strColValore) = r("alv_valvari")
    ElseIf nTipo = TIPO_NUMERO Then
      r(strColValore) = NTSCStr(r("alv_valdouble"))
    ElseIf nTipo = TIPO_DATA Then
      r(strColValore) = If(IsDBNull(r("alv_valdata")), "", CDate(r("alv_valdata")).ToShortDateString)
    ElseIf nTipo = TIPO_COMBO Then
      r("xx_valcombo") = r("alv_valtext")
    Else
      r(strColValore) = r("alv_valtext")
    End If
  End Sub

  ''' <summary>Puts the value shown into the column of the row's type; False when it does not fit it.</summary>
  Private Function ScriviValore(ByVal r As DataRow, ByVal strValore As String) As Boolean
    Dim nTipo As Integer = NTSCInt(r("alv_tipcamp"))
    If NTSCStr(r("alv_codvari")).Trim <> "" Then
      r("alv_valvari") = strValore
      r("alv_desvvar") = oCld.Valore("VALVARI", "vv_desvvar", strDittaCorrente, "vv_codvari", r("alv_codvari"), "vv_valvari", strValore)
    ElseIf nTipo = TIPO_NUMERO Then
      If strValore.Trim <> "" AndAlso Not IsNumeric(strValore) Then Return False
      r("alv_valdouble") = NTSCDbl(strValore)
    ElseIf nTipo = TIPO_DATA Then
      If strValore.Trim <> "" AndAlso Not IsDate(strValore) Then Return False
      r("alv_valdata") = If(strValore.Trim = "", CObj(DBNull.Value), CDate(strValore))
    ElseIf nTipo = TIPO_COMBO Then
      r("alv_valtext") = r("xx_valcombo")
      r("alv_desval") = oCld.Valore("ATTRCMB", "val", strDittaCorrente, "alv_codtipa", r("alv_codtipa"), "alv_ncampo", r("alv_ncampo"), "cod", r("xx_valcombo"))
    Else
      r("alv_valtext") = strValore
    End If
    Return True
  End Function

  Private Function Salva(ByVal dt As DataTable, ByVal strColValore As String) As Boolean
    For Each r As DataRow In dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
      If Not ScriviValore(r, NTSCStr(r(strColValore))) Then
        Errore("Valore non valido per " & NTSCStr(r("alv_descamp")) & ": " & NTSCStr(r(strColValore)))
        Return False
      End If
      Descrivi(r, strColValore)
    Next
    For Each r As DataRow In dt.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
      oCld.Aggiorna("VALARTI", r, strChiaviVala)
    Next
    oCld.Scrivi()
    dt.AcceptChanges()
    Return True
  End Function

  ''' <summary>Drops the changes of the row at nPos of the rows that strFilter shows.</summary>
  Private Sub Ripristina(ByVal dt As DataTable, ByVal nPos As Integer, ByVal strFilter As String)
    Dim dv As New DataView(dt, strFilter, "", DataViewRowState.CurrentRows)
    If nPos >= 0 AndAlso nPos < dv.Count Then dv(nPos).Row.RejectChanges()
  End Sub

#End Region

End Class
