Partial Class FRMXXINRI

	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer

       Public WithEvents lbOperazione As NTSLabel
       Public WithEvents pbProgress As System.Windows.Forms.ProgressBar
       Public WithEvents lbStatus As SytaVan.NTSLabel
       Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
       Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
       Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
       Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
       Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
       'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
       'Può essere modificata in Progettazione Windows Form.  
       'Non modificarla nell'editor del codice.
       Private Sub InitializeComponent()
           Me.components = New System.ComponentModel.Container
           Me.NtsBarManager1 = New SytaVan.NTSBarManager
           Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
           Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
           Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
           Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
           Me.lbOperazione = New SytaVan.NTSLabel
           Me.pbProgress = New System.Windows.Forms.ProgressBar
           Me.lbStatus = New SytaVan.NTSLabel
           CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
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
           'NtsBarManager1
           '
           Me.NtsBarManager1.AllowCustomization = False
           Me.NtsBarManager1.MaxItemId = 0
           '
           'lbOperazione
           '
           Me.lbOperazione.AutoSize = True
           Me.lbOperazione.BackColor = System.Drawing.Color.Transparent
           Me.lbOperazione.Location = New System.Drawing.Point(12, 9)
           Me.lbOperazione.Name = "lbOperazione"
           Me.lbOperazione.NTSDbField = ""
           Me.lbOperazione.Size = New System.Drawing.Size(102, 13)
           Me.lbOperazione.TabIndex = 4
           Me.lbOperazione.Text = "Operazione in corso"
           Me.lbOperazione.Tooltip = ""
           Me.lbOperazione.UseMnemonic = False
           '
           'pbProgress
           '
           Me.pbProgress.Cursor = System.Windows.Forms.Cursors.Default
           Me.pbProgress.Location = New System.Drawing.Point(12, 31)
           Me.pbProgress.Name = "pbProgress"
           Me.pbProgress.Size = New System.Drawing.Size(258, 18)
           Me.pbProgress.TabIndex = 10
           Me.pbProgress.TabStop = False
           '
           'lbStatus
           '
           Me.lbStatus.AutoSize = True
           Me.lbStatus.BackColor = System.Drawing.Color.Transparent
           Me.lbStatus.Font = New System.Drawing.Font("Tahoma", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
           Me.lbStatus.Location = New System.Drawing.Point(12, 52)
           Me.lbStatus.Name = "lbStatus"
           Me.lbStatus.NTSDbField = ""
           Me.lbStatus.Size = New System.Drawing.Size(75, 10)
           Me.lbStatus.TabIndex = 15
           Me.lbStatus.Text = "Operazione in corso"
           Me.lbStatus.Tooltip = ""
           Me.lbStatus.UseMnemonic = False
           '
           'FRMXXINRI
           '
           Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
           Me.ClientSize = New System.Drawing.Size(283, 64)
           Me.Controls.Add(Me.lbStatus)
           Me.Controls.Add(Me.pbProgress)
           Me.Controls.Add(Me.lbOperazione)
           Me.Controls.Add(Me.barDockControlLeft)
           Me.Controls.Add(Me.barDockControlRight)
           Me.Controls.Add(Me.barDockControlBottom)
           Me.Controls.Add(Me.barDockControlTop)
           Me.MaximizeBox = False
           Me.MinimizeBox = False
           Me.Name = "FRMXXINRI"
           Me.Text = "INVIA\RICEVI"
           CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
           Me.ResumeLayout(False)
           Me.PerformLayout()

       End Sub

End Class
