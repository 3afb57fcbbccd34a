Public Class clsVarSetup
	' The signed-in user and the rights that the kiosk screens check.
	Public Structure userRecord
		Dim ID As String
		Dim aInsert As String
		Dim aDelete As String
		Dim aSelect As String
		Dim aUpdate As String
		Dim All As String
	End Structure
End Class
