Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the program's windows as the start does, over a copy of the data file, and answers the
''' windows that they open (messages, zooms, input boxes, dialogs) as a user would.
''' </summary>
Public Module Aiuto

  ''' <summary>The menu and application objects of the settings, on a fresh copy of the data file, with
  ''' an error log and a help file of their own. The help viewer, touch, makes the file that it is
  ''' given: the topic "file::/topic".</summary>
  Public Function NuovoMenu() As CLE__MENU
    Dim oApp As New CLE__APP
    Dim strCopia As String = IO.Path.GetTempFileName
    IO.File.Copy(oApp.DataFile, strCopia, True)
    oApp.DataFile = strCopia
    oApp.ErrorLogFile = strCopia & ".log"
    oApp.HelpFile = strCopia & ".chm"
    IO.Directory.CreateDirectory(oApp.HelpFile & "::")
    Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "touch")
    Return New CLE__MENU(oApp)
  End Function

  Public Function Apri(ByVal oMenu As CLE__MENU, ByVal ParamArray args() As String) As FRM__CHIL
    Dim f As FRM__CHIL = MAIN.Avvia(oMenu, args)
    f.Show()
    f.Activate()
    Attendi(Function() Form.ActiveForm Is f)
    Return f
  End Function

  ''' <summary>True once the help viewer has been given the window's topic.</summary>
  Public Function GuidaAperta(ByVal oMenu As CLE__MENU, ByVal strForm As String) As Boolean
    Attendi(Function() IO.File.Exists(oMenu.App.HelpFile & "::/" & strForm & ".htm"))
    Return IO.File.Exists(oMenu.App.HelpFile & "::/" & strForm & ".htm")
  End Function

  ''' <summary>Lets the windows work until the condition holds, two seconds at most.</summary>
  Public Sub Attendi(ByVal bCondizione As Func(Of Boolean))
    Dim t As Date = Now.AddSeconds(2)
    Do Until bCondizione() OrElse Now > t
      Application.DoEvents()
      Threading.Thread.Sleep(10)
    Loop
  End Sub

  ''' <summary>Runs azione; each window that opens meanwhile goes to the next risposta, or is closed.
  ''' Returns the texts of the windows met.</summary>
  Public Function Rispondi(ByVal azione As Action, ByVal ParamArray risposte() As Action(Of Form)) As List(Of String)
    Dim oViste As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
    Dim testi As New List(Of String)
    Dim oErrore As Exception = Nothing
    Dim t As New Timer With {.Interval = 50}
    AddHandler t.Tick, Sub()
                         Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso Not oViste.Contains(x))
                         If f Is Nothing Then Return
                         oViste.Add(f)
                         testi.Add(Testo(f))
                         t.Stop()
                         Try
                           If testi.Count <= risposte.Length Then risposte(testi.Count - 1)(f) Else f.Close()
                         Catch ex As Exception
                           oErrore = ex
                           f.Close()
                         End Try
                         t.Start()
                       End Sub
    t.Start()
    Try
      azione()
      Application.DoEvents()
    Finally
      t.Dispose()
    End Try
    If oErrore IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oErrore).Throw()
    Return testi
  End Function

  ''' <summary>A message box's text (its form keeps it in a field), else the window's title.</summary>
  Private Function Testo(ByVal f As Form) As String
    If Not f.GetType.Name.Contains("MessageBox") Then Return f.Text
    Return String.Join(" ", f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                       Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))))
  End Function

  Public Function Risposta(ByVal r As DialogResult) As Action(Of Form)
    Return Sub(f) f.DialogResult = r
  End Function

  ''' <summary>Chooses the row of the zoom whose code is strCodice and confirms.</summary>
  Public Function Scegli(ByVal strCodice As String) As Action(Of Form)
    Return Sub(f)
             Dim z As NTSZOOM = CType(f, NTSZOOM)
             Dim r As DataGridViewRow = z.grZoom.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells.Cast(Of DataGridViewCell).Any(Function(c) NTSCStr(c.Value) = strCodice))
             z.grZoom.CurrentCell = r.Cells(r.Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible).ColumnIndex)
             z.cmdOk.PerformClick()
           End Sub
  End Function

  ''' <summary>Types the text in the input box and confirms.</summary>
  Public Function Scrivi(ByVal strTesto As String) As Action(Of Form)
    Return Sub(f)
             f.Controls.OfType(Of TextBox).First.Text = strTesto
             f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
           End Sub
  End Function

  ''' <summary>Presses the keys, as SendKeys does, and lets the window act on them.</summary>
  Public Sub Premi(ByVal strTasti As String)
    SendKeys.SendWait(strTasti)
    Application.DoEvents()
  End Sub

  ''' <summary>Types the text in the field, as a user does after moving into it.</summary>
  Public Sub Compila(ByVal c As Control, ByVal strTesto As String)
    c.Focus()
    c.Text = strTesto
  End Sub

  ''' <summary>Puts the grid on the cell of the column in row nRiga and types the value in it.</summary>
  Public Sub Digita(ByVal gr As NTSGrid, ByVal nRiga As Integer, ByVal col As NTSGridColumn, ByVal strValore As String)
    gr.Focus()
    gr.CurrentCell = gr.Rows(nRiga).Cells(col.Name)
    gr.BeginEdit(True)
    gr.EditingControl.Text = strValore
    Application.DoEvents()
  End Sub

  ''' <summary>The data file as the program would read it at its next start.</summary>
  Public Function Rileggi(ByVal oMenu As CLE__MENU) As CLD__DATI
    Return New CLD__DATI(oMenu.App.DataFile)
  End Function

End Module
