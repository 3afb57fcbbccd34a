' Plain kiosk window: labels for the reception (접수) and payment (수납) parts, no screens behind them.
Public Class clsKiosk
	' 접수와 수납
	Public Sub KioskShow(ByVal user As clsVarSetup.userRecord, ByVal ComName As String)
		ShowKiosk(ComName, True, True)
	End Sub

	' 접수만
	Public Sub OnlyJupsuKioskShow(ByVal user As clsVarSetup.userRecord, ByVal ComName As String)
		ShowKiosk(ComName, True, False)
	End Sub

	' 수납만
	Public Sub OnlySunapKioskShow(ByVal user As clsVarSetup.userRecord, ByVal ComName As String)
		ShowKiosk(ComName, False, True)
	End Sub

	' Modeless: Load returns and the launcher's message loop keeps the window open.
	Private Sub ShowKiosk(ByVal ComName As String, ByVal bJupsu As Boolean, ByVal bSunap As Boolean)
		Dim frm As New frmKiosk
		frm.Text = ComName
		frm.lblJupsu.Visible = bJupsu
		frm.lblSunap.Visible = bSunap
		frm.Show()
	End Sub
End Class
