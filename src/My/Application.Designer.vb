Namespace My
	Partial Friend Class MyApplication
		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.zalroTo.frmKioskStart
		End Sub
	End Class
End Namespace
