<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmKiosk
	Inherits System.Windows.Forms.Form

	Friend WithEvents lblJupsu As System.Windows.Forms.Label
	Friend WithEvents lblSunap As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.lblJupsu = New System.Windows.Forms.Label()
		Me.lblSunap = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lblJupsu
		'
		Me.lblJupsu.Location = New System.Drawing.Point(40, 40)
		Me.lblJupsu.Name = "lblJupsu"
		Me.lblJupsu.Size = New System.Drawing.Size(200, 60)
		Me.lblJupsu.Text = "접수"
		'
		'lblSunap
		'
		Me.lblSunap.Location = New System.Drawing.Point(40, 120)
		Me.lblSunap.Name = "lblSunap"
		Me.lblSunap.Size = New System.Drawing.Size(200, 60)
		Me.lblSunap.Text = "수납"
		'
		'frmKiosk
		'
		Me.ClientSize = New System.Drawing.Size(400, 220)
		Me.Controls.Add(Me.lblJupsu)
		Me.Controls.Add(Me.lblSunap)
		Me.Font = New System.Drawing.Font("나눔스퀘어", 24.0!)
		Me.Name = "frmKiosk"
		Me.ResumeLayout(False)

	End Sub

End Class
