' Starts a kiosk program for this computer. On load it initializes shared setup, opens the
' database and makes sure the NanumSquare fonts are present. If the fonts are missing, it
' registers them and restarts the program. Otherwise it reads this computer's mode from the kiosk
' table and opens the matching screen.
Imports System.Threading
Imports pelnodexModCommon
Imports pelnodexVarSetup

Public Class frmKioskStart
	Private Declare Function AddFontResource Lib "gdi32" Alias "AddFontResourceA" (ByVal lpFileName As String) As Long
	Private Sub frmKioskStart_Load(sender As Object, e As EventArgs) Handles Me.Load
		' installFont builds its font paths from BasePath, so it must be set first.
		BasePath = Application.StartupPath

		Call pelnodexModCommon.Bootstrapper.Initialize()
		Call DbConLoad(True)

		Dim a_user As clsVarSetup.userRecord = Nothing
		a_user.ID = "z"
		a_user.aInsert = "1"
		a_user.aDelete = "1"
		a_user.aSelect = "1"
		a_user.aUpdate = "1"
		a_user.All = "1"


		Dim fonts As New Drawing.Text.InstalledFontCollection()
		Dim bFind As Boolean = False

		For Each f As FontFamily In fonts.Families

			' Match either the Korean or the English family name.
			If f.Name.Equals("나눔스퀘어") OrElse f.Name.Equals("NanumSquare") Then
				bFind = True
			End If
		Next

		If bFind = False Then
			' True means the program is restarting, so loading stops here; False carries on
			' without the fonts.
			If installFont("나눔스퀘어") Then Exit Sub
		End If




		Dim ComName As String = My.Computer.Name


		Dim voKiosk As Object = DllReflection("pelnodexKiosk.dll", "clsKiosk")
		' "1" and "2" pick the OnlyJupsu and OnlySunap screens; anything else, including no
		' matching row, opens KioskShow.
		Select Case ComSearch(ComName)
			Case "0" : Call voKiosk.KioskShow(a_user, ComName)
			Case "1" : Call voKiosk.OnlyJupsuKioskShow(a_user, ComName)
			Case "2" : Call voKiosk.OnlySunapKioskShow(a_user, ComName)
			Case Else : Call voKiosk.KioskShow(a_user, ComName)
		End Select


		voKiosk = Nothing

	End Sub

	Function ComSearch(ComName As String) As String
		' Quotes are doubled and backslashes escaped, e.g. PC'1 becomes 'PC''1'.
		Dim Sql As String = String.Format(" SELECT KioskEtc5 FROM kiosk WHERE KioskCom = '{0}' ", ComName.Replace("\", "\\").Replace("'", "''"))
		Dim dt As DataTable = My_SELECT(myCon, Sql, WSREC.DBDir)

		If dt.Rows.Count <> 0 Then
			ComSearch = dt.Rows(0).Item("KioskEtc5").ToString()
		Else
			ComSearch = "0"
		End If
	End Function

	Function installFont(ByVal FontName As String) As Boolean
		Dim Source As String

		Source = BasePath & "\font\NanumSquareB.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareEB.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareL.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareR.ttf"
		AddFontResource(Source)


		Source = BasePath & "\font\NanumSquareRoundB.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareRoundEB.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareRoundL.ttf"
		AddFontResource(Source)

		Source = BasePath & "\font\NanumSquareRoundR.ttf"
		' Only this last file's result decides bInstalled; a nonzero count of added fonts counts
		' as True.
		Dim bInstalled As Boolean = AddFontResource(Source)


		'폰트가 제대로 설치됐으면 True반환 아니면 False 반환
		If Not bInstalled Then Return False
		' The program restarts so that the newly added fonts can be used.
		Application.Exit()
		Thread.Sleep(1000)

		Application.Restart()
		Return bInstalled

	End Function
End Class
