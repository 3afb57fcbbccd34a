''' <summary>
''' Keeps the program's database settings and one shared connection, and creates classes from DLLs
''' by reflection. Bootstrapper.Initialize fills WSREC from appSettings, and DbConLoad must run
''' after it, since it builds myCon from WSREC. My_SELECT switches the given connection's current
''' database before filling a table, and that switch stays in place for later users of the same
''' connection.
''' </summary>
Public Module modCommon
	Public Structure WSRECord
		Dim DBServer As String
		Dim DBPort As String
		Dim DBUser As String
		Dim DBPass As String
		' The database name.
		Dim DBDir As String
	End Structure

	Public BasePath As String
	Public WSREC As WSRECord
	Public myCon As MySqlConnection

	Public Sub DbConLoad(ByVal bOpen As Boolean)
		myCon = New MySqlConnection(String.Format("server={0};port={1};user id={2};password={3};database={4}",
			WSREC.DBServer, WSREC.DBPort, WSREC.DBUser, WSREC.DBPass, WSREC.DBDir))
		If bOpen Then myCon.Open()
	End Sub

	Public Function My_SELECT(ByVal con As MySqlConnection, ByVal Sql As String, ByVal dbDir As String) As DataTable
		Dim dt As New DataTable
		con.ChangeDatabase(dbDir)
		Using da As New MySqlDataAdapter(Sql, con)
			da.Fill(dt)
		End Using
		Return dt
	End Function

	' Loads dllName from BasePath and creates its class className, in the namespace named as the DLL.
	Public Function DllReflection(ByVal dllName As String, ByVal className As String) As Object
		Dim asm As Reflection.Assembly = Reflection.Assembly.LoadFrom(Path.Combine(BasePath, dllName))
		' For dllName "Foo.dll" and className "Bar" the type sought is "Foo.Bar"; if no such type
		' exists, Nothing is returned.
		Return asm.CreateInstance(Path.GetFileNameWithoutExtension(dllName) & "." & className)
	End Function
End Module

Public Class Bootstrapper
	' Reads the database settings from the program's config file.
	Public Shared Sub Initialize()
		Dim s As Specialized.NameValueCollection = ConfigurationManager.AppSettings
		WSREC.DBServer = s("DBServer")
		WSREC.DBPort = s("DBPort")
		WSREC.DBUser = s("DBUser")
		WSREC.DBPass = s("DBPass")
		WSREC.DBDir = s("DBDir")
	End Sub
End Class
