Partial Class FRMMGSECF
#Region " Codice generato da Progettazione Windows Form "

  'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Richiesto da Progettazione Windows Form
  Private components As System.ComponentModel.IContainer

  'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
  'Può essere modificata in Progettazione Windows Form.  
  'Non modificarla nell'editor del codice.
  Public Overridable Sub InitializeComponent()
    Me.cmdAnnulla = New SytaVan.NTSButton
    Me.cmdOk = New SytaVan.NTSButton
    Me.pnSecf = New SytaVan.NTSPanel
    Me.edCodarfo = New SytaVan.NTSTextBoxStr
    Me.lbCodarfo = New SytaVan.NTSLabel
    CType(Me.pnSecf, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnSecf.SuspendLayout()
    CType(Me.edCodarfo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'frmPopup
    '
    Me.frmPopup.Appearance.BackColor = System.Drawing.SystemColors.Info
    Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
    Me.frmPopup.Appearance.Options.UseBackColor = True
    Me.frmPopup.Appearance.Options.UseImage = True
    '
    'frmAuto
    '
    Me.frmAuto.Appearance.BackColor = System.Drawing.Color.Black
    Me.frmAuto.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
    Me.frmAuto.Appearance.Options.UseBackColor = True
    Me.frmAuto.Appearance.Options.UseImage = True
    '
    'cmdAnnulla
    '
    Me.cmdAnnulla.ImageText = ""
    Me.cmdAnnulla.Location = New System.Drawing.Point(403, 38)
    Me.cmdAnnulla.Name = "cmdAnnulla"
    Me.cmdAnnulla.Size = New System.Drawing.Size(95, 26)
    Me.cmdAnnulla.TabIndex = 14
    Me.cmdAnnulla.Text = "&Annulla"
    '
    'cmdOk
    '
    Me.cmdOk.ImageText = ""
    Me.cmdOk.Location = New System.Drawing.Point(403, 6)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.Size = New System.Drawing.Size(95, 26)
    Me.cmdOk.TabIndex = 12
    Me.cmdOk.Text = "&Ok"
    '
    'pnSecf
    '
    Me.pnSecf.AllowDrop = True
    Me.pnSecf.Appearance.BackColor = System.Drawing.Color.Transparent
    Me.pnSecf.Appearance.Options.UseBackColor = True
    Me.pnSecf.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
    Me.pnSecf.Controls.Add(Me.edCodarfo)
    Me.pnSecf.Controls.Add(Me.lbCodarfo)
    Me.pnSecf.Cursor = System.Windows.Forms.Cursors.SizeNWSE
    Me.pnSecf.Dock = System.Windows.Forms.DockStyle.Left
    Me.pnSecf.Location = New System.Drawing.Point(0, 0)
    Me.pnSecf.Name = "pnSecf"
    Me.pnSecf.Size = New System.Drawing.Size(397, 71)
    Me.pnSecf.TabIndex = 22
    Me.pnSecf.Text = "NtsPanel1"
    '
    'edCodarfo
    '
    Me.edCodarfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.edCodarfo.Location = New System.Drawing.Point(175, 12)
    Me.edCodarfo.Name = "edCodarfo"
    Me.edCodarfo.NTSDbField = ""
    Me.edCodarfo.NTSForzaVisZoom = False
    Me.edCodarfo.NTSOldValue = ""
    Me.edCodarfo.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
    Me.edCodarfo.Properties.AppearanceDisabled.Options.UseForeColor = True
    Me.edCodarfo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
    Me.edCodarfo.Properties.MaxLength = 65536
    Me.edCodarfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.edCodarfo.Size = New System.Drawing.Size(216, 20)
    Me.edCodarfo.TabIndex = 24
    '
    'lbCodarfo
    '
    Me.lbCodarfo.AutoSize = True
    Me.lbCodarfo.BackColor = System.Drawing.Color.Transparent
    Me.lbCodarfo.Location = New System.Drawing.Point(7, 15)
    Me.lbCodarfo.Name = "lbCodarfo"
    Me.lbCodarfo.NTSDbField = ""
    Me.lbCodarfo.Size = New System.Drawing.Size(162, 13)
    Me.lbCodarfo.TabIndex = 23
    Me.lbCodarfo.Text = "Codice Articolo Cliente/Fornitore"
    Me.lbCodarfo.Tooltip = ""
    Me.lbCodarfo.UseMnemonic = False
    '
    'FRMMGSECF
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(508, 71)
    Me.Controls.Add(Me.pnSecf)
    Me.Controls.Add(Me.cmdAnnulla)
    Me.Controls.Add(Me.cmdOk)
    Me.Name = "FRMMGSECF"
    Me.Text = "SELEZIONE ARTICOLO CLIENTE/FORNITORE"
    CType(Me.pnSecf, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnSecf.ResumeLayout(False)
    Me.pnSecf.PerformLayout()
    CType(Me.edCodarfo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Public WithEvents cmdAnnulla As SytaVan.NTSButton
  Public WithEvents cmdOk As SytaVan.NTSButton
  Public WithEvents pnSecf As SytaVan.NTSPanel
  Public WithEvents edCodarfo As SytaVan.NTSTextBoxStr
  Public WithEvents lbCodarfo As SytaVan.NTSLabel

#End Region

End Class
