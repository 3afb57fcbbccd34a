Public Class KioskTests
	Shared ReadOnly ComName As String = Environment.MachineName

	Private Shared Sub Exec(ByVal Sql As String, ByVal Com As String, Optional ByVal Mode As String = "")
		If myCon Is Nothing Then
			Bootstrapper.Initialize()
			DbConLoad(True)
		End If
		Using cmd As New MySqlCommand(Sql, myCon)
			cmd.Parameters.AddWithValue("@c", Com)
			cmd.Parameters.AddWithValue("@m", Mode)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	Private Shared Function Windows() As String
		Dim x As Process = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
		Return x.StandardOutput.ReadToEnd()
	End Function

	' Starts zalroTo.exe as the README does and returns the X window tree once the kiosk window,
	' named by the computer, is up and stays; "" otherwise. Hidden labels get no X window.
	Private Shared Function StartKiosk(Optional ByVal Home As String = Nothing) As String
		Dim psi As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "zalroTo.exe")) With {.UseShellExecute = False}
		If Home IsNot Nothing Then
			File.WriteAllText(Path.Combine(Home, "fonts.conf"), "<fontconfig><dir>/usr/share/fonts/truetype/dejavu</dir><dir>~/.local/share/fonts</dir><cachedir>~/cache</cachedir></fontconfig>")
			psi.EnvironmentVariables("HOME") = Home
			psi.EnvironmentVariables("FONTCONFIG_FILE") = Path.Combine(Home, "fonts.conf")
			psi.EnvironmentVariables.Remove("XDG_DATA_HOME")
			' The first process's calls into the kiosk library go to Home/trace.
			psi.Arguments = String.Format("-c ""exec mono --trace=N:pelnodexKiosk {0} >{1}/trace""", psi.Arguments, Home)
			psi.FileName = "sh"
		End If
		Dim p As Process = Process.Start(psi)
		Try
			' After a font install the first process restarts the program and ends without a kiosk.
			If Home IsNot Nothing AndAlso p.WaitForExit(10000) AndAlso File.ReadAllText(Path.Combine(Home, "trace")).Contains("KioskShow") Then Return ""
			For i As Integer = 1 To 60
				Threading.Thread.Sleep(500)
				Dim line As String = Windows().Split(vbLf).FirstOrDefault(Function(l) l.Contains("""" & ComName & """: ("))
				If line IsNot Nothing Then
					' Still the same window later on: the program no longer restarts.
					Threading.Thread.Sleep(2000)
					Dim tree As String = Windows()
					Return If(tree.Contains(line), tree, "")
				End If
			Next
			Return ""
		Finally
			Process.Start("pkill", "-f zalroTo.exe").WaitForExit()
		End Try
	End Function

	<Fact>
	Sub StartShowsFullKiosk()
		Dim tree As String = StartKiosk()
		Assert.Contains("""접수""", tree)
		Assert.Contains("""수납""", tree)
	End Sub

	' A font folder that can't be made (a file stands at ~/.local) fails the install: no restart.
	<Theory>
	<InlineData(True)>
	<InlineData(False)>
	Sub MissingFontIsInstalledAndProgramRestartsOnce(ByVal Writable As Boolean)
		Dim Home As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
		If Not Writable Then File.WriteAllText(Path.Combine(Home, ".local"), "")
		Assert.NotEqual("", StartKiosk(Home))
		If Writable Then Assert.Equal(8, Directory.GetFiles(Path.Combine(Home, ".local/share/fonts"), "NanumSquare*.ttf").Length)
	End Sub

	<Fact>
	Sub SettingsConnectToDatabase()
		Bootstrapper.Initialize()
		DbConLoad(True)
		Assert.Equal(ConnectionState.Open, myCon.State)
		Assert.Equal("zalroto", myCon.Database)
	End Sub

	<Fact>
	Sub ComSearchReadsModeOfOwnRow()
		Try
			Exec("REPLACE INTO kiosk VALUES (@c, @m)", "test-1", "1")
			Exec("REPLACE INTO kiosk VALUES (@c, @m)", "a\b'c", "2")
			Dim frm As New frmKioskStart
			Assert.Equal("1", frm.ComSearch("test-1"))
			Assert.Equal("2", frm.ComSearch("a\b'c"))
			Assert.Equal("0", frm.ComSearch("no-row"))
		Finally
			Exec("DELETE FROM kiosk WHERE KioskCom IN (@c, @m)", "test-1", "a\b'c")
		End Try
	End Sub

	<Theory>
	<InlineData("1", True, False)>
	<InlineData("2", False, True)>
	<InlineData("9", True, True)>
	Sub ModeShowsMatchingParts(ByVal Mode As String, ByVal Jupsu As Boolean, ByVal Sunap As Boolean)
		Try
			Exec("REPLACE INTO kiosk VALUES (@c, @m)", ComName, Mode)
			Dim tree As String = StartKiosk()
			Assert.Contains(ComName, tree)
			Assert.Equal(Jupsu, tree.Contains("""접수"""))
			Assert.Equal(Sunap, tree.Contains("""수납"""))
		Finally
			Exec("DELETE FROM kiosk WHERE KioskCom = @c", ComName)
		End Try
	End Sub
End Class
