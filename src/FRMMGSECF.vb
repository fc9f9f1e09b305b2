' Child form that asks for a customer/supplier article code and returns it through public fields.
' Init must run first: it stores the menu, application and call parameters, picks the company and
' builds the controls. Load marks the result as cancelled. Only the OK button, and only with a
' non-blank code, clears that flag and stores the code in upper case, so any other way of closing
' leaves it cancelled.
Imports SytaVan.CLN__STD
Public Class FRMMGSECF

  Inherits FRM__CHIL

#Region " Dichiarazioni "

  Public oCleArti As CLEMGARTI
  Public oCallParams As CLE__CLDP

  Public strSecfCodarfo As String
  ''' <summary>
  ''' Callers read this after the form closes to know whether strSecfCodarfo holds a usable code.
  ''' </summary>
  Public bSecfAnnullato As Boolean

#End Region

#Region "InitEntity"

  Public Overridable Sub InitEntity(ByRef cleArti As CLEMGARTI)

    oCleArti = cleArti
    AddHandler oCleArti.RemoteEvent, AddressOf GestisciEventiEntity

  End Sub
#End Region

#Region "Init"

  Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) _
  As Boolean

    oMenu = Menu
    oApp = oMenu.App
    oCallParams = Param

    ' An empty Ditta falls back to the application's current company.
    If Ditta <> "" Then
      DittaCorrente = Ditta
    Else
      DittaCorrente = oApp.Ditta
    End If

    GctlTipoDoc = ""

    InitializeComponent()

    ' Uses the size just built by InitializeComponent as the minimum, so the form cannot shrink
    ' below its layout.
    Me.MinimumSize = Me.Size

    Init = True

  End Function

#End Region

#Region "InitControls"

    Public Overridable Sub InitControls()

        InitControlsBeginEndInit(Me, False)

        Try

            '---------------------------------------------
            ' inizializzazione sui controlli

            Me.edCodarfo.NTSSetParam(oMenu, oApp.Tr(Me, 128553204030161560, "Codice Articolo Cliente/Fornitore"), 18, True)
            Me.edCodarfo.NTSSetRichiesto()

            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception

            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

        End Try

        InitControlsBeginEndInit(Me, True)

    End Sub


#End Region

#Region "CmdOk_Click"

    Public Overridable Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        Try

            ' Text of only spaces counts as empty. The field gets focus back and bSecfAnnullato
            ' stays True.
            If Trim(edCodarfo.Text) = "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128553084833948568, "Indicare il Codice Articolo Cliente/Fornitore"))
                edCodarfo.Focus()
                Exit Sub
            End If

            bSecfAnnullato = False
            ' Upper-casing again here means the stored code is upper case whether or not Validated
            ' ran.
            strSecfCodarfo = UCase(edCodarfo.Text)

            'scarica il form
            Me.Close()

        Catch ex As Exception
            Cursor = Cursors.Default

            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)


        End Try

    End Sub

#End Region

#Region "CmdAnnulla_Click"

    Public Overridable Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

        bSecfAnnullato = True

        'scarica il form
        Me.Close()

    End Sub

#End Region

#Region "Load"

  Public Overridable Sub FRMMGSECF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    Try

      InitControls()

      ' Set after InitControls, so closing with Annulla or the window's close box reports
      ' cancellation.
      bSecfAnnullato = True

      GctlSetRoules()

      Cursor = Cursors.Default

    Catch ex As Exception
      Cursor = Cursors.Default

      GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

    End Try

  End Sub

#End Region

#Region "edCodarfo_Validated"

  Public Overridable Sub edCodarfo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edCodarfo.Validated

    Try

      ' Blank text is left as it is; otherwise, for example, "ab12" becomes "AB12".
      If Trim(edCodarfo.Text) <> "" Then
        edCodarfo.Text = UCase(edCodarfo.Text)
      End If

    Catch ex As Exception


      Cursor = Cursors.Default

      GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)

    End Try

  End Sub

#End Region

End Class
