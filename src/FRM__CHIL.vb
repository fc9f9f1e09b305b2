Imports System.ComponentModel

''' <summary>
''' The base of the program's windows: the menu and application objects, the company, the rules set
''' on the controls, the zoom helpers, Return to move to the next field and F1 for the help topic.
''' </summary>
Public Class FRM__CHIL
  Inherits Form

  Public oMenu As CLE__MENU
  Public oApp As CLE__APP
  Public DittaCorrente As String = ""
  Public GctlTipoDoc As String = ""
  Public NTSLastControlFocussed As Control
  Public frmPopup As New NTSPanel
  Public frmAuto As New NTSPanel
  ''' <summary>Return moves to the next field while this is True.</summary>
  Public NTSInvioComeTab As Boolean = True

  ''' <summary>Mono's SendKeys has no X keysym for the function keys and sends F1 as the letter P:
  ''' its table gets XK_F1 to XK_F12, so that tlbGuida's F1 reaches the window.</summary>
  Shared Sub New()
    Dim t As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.X11Keyboard")
    Dim nKeysym() As Integer = If(t Is Nothing, Nothing, CType(t.GetField("nonchar_vkey_key", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Integer()))
    If nKeysym Is Nothing Then Return
    For k As Integer = 0 To 11
      If nKeysym(Keys.F1 + k) = 0 Then nKeysym(Keys.F1 + k) = &HFFBE + k
    Next
  End Sub

  Public Sub New()
    KeyPreview = True
  End Sub

  ''' <summary>Each editor and grid that gets the focus becomes the last one that had it.</summary>
  Protected Overrides Sub OnLoad(ByVal e As EventArgs)
    For Each c As Control In Controlli(Me).Where(Function(x) TypeOf x Is NTSTextBox OrElse TypeOf x Is NTSGrid)
      AddHandler c.Enter, Sub() NTSLastControlFocussed = c
    Next
    MyBase.OnLoad(e)
  End Sub

  Private Shared Iterator Function Controlli(ByVal oParent As Control) As IEnumerable(Of Control)
    For Each c As Control In oParent.Controls
      Yield c
      For Each f As Control In Controlli(c)
        Yield f
      Next
    Next
  End Function

  ''' <summary>Opens (bEnd False) or closes (bEnd True) the initialization of the controls.</summary>
  Public Sub InitControlsBeginEndInit(ByVal oParent As Control, ByVal bEnd As Boolean)
    For Each c As ISupportInitialize In Controlli(oParent).OfType(Of ISupportInitialize)()
      If bEnd Then c.EndInit() Else c.BeginInit()
    Next
  End Sub

  ''' <summary>Runs the window's script for the event; the program has no scripts.</summary>
  Public Function NTSScriptExec(ByVal strEvent As String, ByVal oForm As Object, ByVal oParams As Object) As Object
    Return Nothing
  End Function

  ''' <summary>Shows the messages that the entity raises.</summary>
  Public Sub GestisciEventiEntity(ByVal sender As Object, ByVal e As CLE__EVNT)
    If e.strEvent = CLE__EVNT.ERRORE Then oApp.MsgBoxErr(e.strMessage)
  End Sub

  ''' <summary>Shows the rules set on the controls: a required field gets the required colour.</summary>
  Public Sub GctlSetRoules()
    For Each c As NTSTextBox In Controlli(Me).OfType(Of NTSTextBox)()
      If c.NTSRichiesto Then c.BackColor = Color.LightYellow
    Next
  End Sub

  ''' <summary>False, with a message, while a required field is empty.</summary>
  Public Function GctlControllaOutNotEqual() As Boolean
    For Each c As NTSTextBox In Controlli(Me).OfType(Of NTSTextBox)()
      If c.NTSRichiesto AndAlso c.Text.Trim = "" Then
        oApp.MsgBoxErr(oApp.Tr(Me, 128553000000000001, "Campo obbligatorio: ") & c.NTSCaption)
        c.Focus()
        Return False
      End If
    Next
    Return True
  End Function

  ''' <summary>The focused control, inside the containers.</summary>
  Private Function ControlloAttivo() As Control
    Dim c As Control = ActiveControl
    While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
      c = CType(c, ContainerControl).ActiveControl
    End While
    Return c
  End Function

  ''' <summary>The grid or editor that has the focus, else the last one that had it.</summary>
  Public Function NTSFindControlForZoom() As Control
    Dim c As Control = ControlloAttivo()
    While c IsNot Nothing AndAlso Not (TypeOf c Is NTSGrid OrElse TypeOf c Is NTSTextBox)
      c = c.Parent
    End While
    Return If(c, NTSLastControlFocussed)
  End Function

  ''' <summary>Commits the edit in the focused control: a grid's cell and row, or an editor's text.</summary>
  Public Sub ValidaLastControl()
    Dim c As Control = NTSFindControlForZoom()
    If TypeOf c Is NTSGrid Then
      CType(c, NTSGrid).EndEdit()
      If TypeOf CType(c, NTSGrid).DataSource Is BindingSource Then CType(CType(c, NTSGrid).DataSource, BindingSource).EndEdit()
      Return
    End If
    c = ControlloAttivo()
    If c Is Nothing Then Return
    For Each b As Binding In c.DataBindings
      b.WriteValue()
    Next
  End Sub

  ''' <summary>Binds each control that has an NTSDbField ("TABLE.column") to that column of dc.</summary>
  Public Sub NTSSetDataSource(ByVal dc As BindingSource)
    For Each c As Control In Controlli(Me)
      Dim strCampo As String = "", strProp As String = "Text"
      If TypeOf c Is NTSTextBox Then
        strCampo = CType(c, NTSTextBox).NTSDbField
      ElseIf TypeOf c Is NTSCheckBox Then
        strCampo = CType(c, NTSCheckBox).NTSDbField
        strProp = "NTSValue"
      ElseIf TypeOf c Is NTSComboBox Then
        strCampo = CType(c, NTSComboBox).NTSDbField
        strProp = "SelectedValue"
      End If
      If strCampo = "" Then Continue For
      c.DataBindings.Add(strProp, dc, strCampo.Substring(strCampo.IndexOf(".") + 1), True, DataSourceUpdateMode.OnValidation, "",
                         If(TypeOf c Is NTSTextBoxNum, CType(c, NTSTextBoxNum).NTSFormat, ""))
    Next
  End Sub

  Public Sub SetFastZoom(ByVal strText As String, ByVal oPatb As CLE__PATB)
    oPatb.strFastZoom = strText
  End Sub

  ''' <summary>Opens the zoom of the focused editor.</summary>
  Public Sub NTSCallStandardZoom()
    Dim c As Control = NTSFindControlForZoom()
    If TypeOf c Is NTSTextBox Then CType(c, NTSTextBox).Zoom()
  End Sub

  ''' <summary>Makes the named window of this program.</summary>
  Public Function NTSNewFormModal(ByVal strName As String) As Object
    Return Activator.CreateInstance(GetType(FRM__CHIL).Assembly.GetType(GetType(FRM__CHIL).Namespace & "." & strName))
  End Function

  ''' <summary>What a key of the form does: a toolbar shortcut, F1 for help, Return to move to the
  ''' next field; Nothing for a key that the form leaves to its controls.</summary>
  Private Function AzioneTasto(ByVal keyData As Keys) As Action
    For Each dc As DevExpress.XtraBars.BarDockControl In Controls.OfType(Of DevExpress.XtraBars.BarDockControl)()
      Dim it As DevExpress.XtraBars.BarItem = If(dc.Manager Is Nothing, Nothing, dc.Manager.ItemOfShortcut(keyData))
      If it IsNot Nothing Then Return AddressOf it.PerformClick
    Next
    If keyData = Keys.F1 Then Return Sub() OnHelpRequested(New HelpEventArgs(MousePosition))
    Dim c As Control = ControlloAttivo()
    If keyData = Keys.Return AndAlso NTSInvioComeTab AndAlso c IsNot Nothing AndAlso Not (TypeOf c Is IButtonControl _
       OrElse TypeOf c Is DataGridView OrElse TypeOf c Is IDataGridViewEditingControl) Then
      Return Sub() SelectNextControl(c, True, True, True, True)
    End If
    Return Nothing
  End Function

  Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
    Dim oAzione As Action = AzioneTasto(keyData)
    If oAzione Is Nothing Then Return MyBase.ProcessCmdKey(msg, keyData)
    oAzione()
    Return True
  End Function

  ''' <summary>Keys that reach the window without ProcessCmdKey (sent by SendKeys) come here; their
  ''' command runs once the control that got the key has finished with it.</summary>
  Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
    MyBase.OnKeyDown(e)
    Dim oAzione As Action = If(e.Handled, Nothing, AzioneTasto(e.KeyData))
    If oAzione Is Nothing Then Return
    e.SuppressKeyPress = True
    BeginInvoke(oAzione)
  End Sub

  ''' <summary>F1: the window's topic in the program's help file.</summary>
  Protected Overrides Sub OnHelpRequested(ByVal hevent As HelpEventArgs)
    MyBase.OnHelpRequested(hevent)
    Help.ShowHelp(Me, oApp.HelpFile, Name & ".htm")
    hevent.Handled = True
  End Sub

End Class
