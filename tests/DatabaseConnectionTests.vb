Imports System.Windows.Forms
Imports Pool

''' <summary>
''' The database settings screen (frm_DatabaseConnection) against the SQL Server stand-in, whose
''' port scripts/test.sh exports as SQLSERVER_PORT.
''' </summary>
Public Class DatabaseConnectionTests
    ''' <summary>
    ''' Uses SQL Server's "host,port" form of server name, with the port taken from the environment.
    ''' </summary>
    Private ReadOnly Server As String = "127.0.0.1," & Environment.GetEnvironmentVariable("SQLSERVER_PORT")

    ''' <summary>The screen as LoadData fills it from a config naming the stand-in with an account login.</summary>
    Private Function OpenScreen(ByVal DatabaseName As String, Optional ByVal ServerName As String = Nothing) As Solledex.frm_DatabaseConnection
        ' Writes an account login, with IsNT set to 0 and the password encrypted. It also sets
        ' InternetIP, a setting the screen does not show, which the save test checks survives.
        Func.WriteConfig(New Dictionary(Of String, String) From {
            {"ServerName", If(ServerName, Server)}, {"DatabaseName", DatabaseName}, {"IsNT", "0"},
            {"Account", "sa"}, {"Password", Encrypt.EncryptString("sa;pw")}, {"InternetIP", "10.1.2.3"}}, "Connection")
        Dim Screen As New Solledex.frm_DatabaseConnection
        Screen.LoadData()
        Return Screen
    End Function

    Private Shared Function NewName() As String
        ' "T" plus 12 hex digits from a new GUID gives a database name that is unique for each
        ' test.
        Return "T" & Guid.NewGuid.ToString("N").Substring(0, 12)
    End Function

    <Fact>
    Public Sub TestConnectionWithAccountLoginSucceeds()
        Using Screen = OpenScreen("master")
            ' Click runs the named handler and returns the messages it showed. Here there must be
            ' exactly the one success message.
            Assert.Equal({"连接成功"}, Click(Screen, "btn_TestConnection_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub CreateDatabaseBuildsTheSchemaAndSaves()
        Dim Name As String = NewName()
        Using Screen = OpenScreen("master")
            Find(Of TextBox)(Screen, "txt_DatabaseName").Text = Name
            ' Creating shows two messages. Afterwards the config names the new database, and
            ' DBCommon, reading that config, finds the seeded admin user.
            Assert.Equal({"创建成功", "保存成功,是否立即重启?"}, Click(Screen, "btnCreateDatabase_Click"))
        End Using
        Assert.Equal(Name, Func.GetNodeValue("Connection/DatabaseName"))
        Assert.Equal(1, CInt(DBCommon.ExecuteScalar("select count(*) from Users where UserName='admin'")))
    End Sub

    <Fact>
    Public Sub SaveWritesTheSettingsThatCreateConnectionUses()
        Dim Name As String = NewName()
        ' The database is created directly with an extra Marker table. The final query can then
        ' reach Marker only if DBCommon points at this database.
        Using Master As New SqlClient.SqlConnection("Data Source=" & Server & ";Initial Catalog=master;User ID=sa;Password=x")
            Master.Open()
            Dim Cmd = Master.CreateCommand
            Cmd.CommandText = "CREATE DATABASE [" & Name & "]"
            Cmd.ExecuteNonQuery()
            Master.ChangeDatabase(Name)
            Cmd.CommandText = "create table Marker (ID int)"
            Cmd.ExecuteNonQuery()
        End Using
        ' The flag is set to "1" first so that the assertion can see the save reset it to "0".
        Func.WriteConfig("Application/IsDatabaseUpdated", "1")
        Using Screen = OpenScreen("master")
            Find(Of TextBox)(Screen, "txt_DatabaseName").Text = Name
            Assert.Equal({"保存成功,是否立即重启?"}, Click(Screen, "btn_OK_Click"))
        End Using
        Assert.Equal("3", Func.GetNodeValue("Connection/DBType"))
        Assert.Equal(Name, Func.GetNodeValue("Connection/DatabaseName"))
        Assert.Equal("0", Func.GetNodeValue("Application/IsDatabaseUpdated"))
        Assert.Equal(0, CInt(DBCommon.ExecuteScalar("select count(*) from Marker")))
    End Sub

    <Fact>
    Public Sub AServerThatDoesNotAnswerTakesTheFailurePath()
        ' Port 0 lets the system choose a free port. Stopping the listener leaves a port that
        ' nobody answers.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Dead As String = "127.0.0.1," & CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Using Screen = OpenScreen("Before", Dead)
            Find(Of TextBox)(Screen, "txt_DatabaseName").Text = NewName()
            Dim Tested = Click(Screen, "btn_TestConnection_Click")
            Assert.Single(Tested)
            Assert.NotEqual("连接成功", Tested(0))
            ' On the failure path both buttons show a single message. The config keeps
            ' DatabaseName "Before".
            Assert.Single(Click(Screen, "btnCreateDatabase_Click"))
        End Using
        Assert.Equal("Before", Func.GetNodeValue("Connection/DatabaseName"))
    End Sub

    <Fact>
    Public Sub CreatingAnExistingDatabaseOnlySaves()
        Dim Name As String = NewName()
        Using Screen = OpenScreen("master")
            Find(Of TextBox)(Screen, "txt_DatabaseName").Text = Name
            ' The first click creates the database. The row is inserted into it, and the config is
            ' then pointed back at master.
            Click(Screen, "btnCreateDatabase_Click")
            DBCommon.ExecuteNonQuery("insert into Roles(RoleID,RoleName,Note) values(7,N'保安',N'')")
            Func.WriteConfig("Connection/DatabaseName", "master")
            ' The database already exists, so the second click only saves. The inserted role
            ' survives, which shows the schema was not run again.
            Assert.Equal({"保存成功,是否立即重启?"}, Click(Screen, "btnCreateDatabase_Click"))
        End Using
        Assert.Equal(Name, Func.GetNodeValue("Connection/DatabaseName"))
        Assert.Equal("保安", DBCommon.ExecuteScalar("select RoleName from Roles where RoleID=7"))
    End Sub

    <Fact>
    Public Sub SaveKeepsThePasswordEncryptedAndSettingsNotOnTheScreen()
        Using Screen = OpenScreen("master")
            ' The password contains a semicolon. It must be stored encrypted and decrypt back to
            ' the same text.
            Find(Of TextBox)(Screen, "txt_Password").Text = "新密码;1"
            Click(Screen, "btn_OK_Click")
        End Using
        Dim Stored As String = Func.GetNodeValue("Connection/Password")
        Assert.NotEqual("新密码;1", Stored)
        Assert.Equal("新密码;1", Encrypt.DeEncryptString(Stored))
        Assert.Equal("10.1.2.3", Func.GetNodeValue("Connection/InternetIP"))
        ' A new screen loaded from the saved config shows the decrypted password with the
        ' account-login option selected.
        Using Screen As New Solledex.frm_DatabaseConnection
            Screen.LoadData()
            Assert.Equal("新密码;1", Find(Of TextBox)(Screen, "txt_Password").Text)
            Assert.True(Find(Of RadioButton)(Screen, "rad_AccountPassword").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ACreatedDatabaseHoldsEveryTableAndTheSeedRows()
        Dim Name As String = NewName()
        Using Screen = OpenScreen("master")
            Find(Of TextBox)(Screen, "txt_DatabaseName").Text = Name
            Click(Screen, "btnCreateDatabase_Click")
        End Using
        Dim Script As String
        ' The schema script is an embedded resource in the assembly that defines DBFactory.
        Using Reader As New IO.StreamReader(GetType(DBFactory).Assembly.GetManifestResourceStream("Pool.Schema.sql"))
            Script = Reader.ReadToEnd
        End Using
        ' The pattern captures the name between "create table " and " (". The script must yield 66
        ' table names.
        Dim Tables = Text.RegularExpressions.Regex.Matches(Script, "create table (\S+) \(").Cast(Of Text.RegularExpressions.Match).Select(Function(M) M.Groups(1).Value).ToList
        Assert.Equal(66, Tables.Count)
        For Each Table In Tables
            ' The "where 1=0" query returns no rows but still fails if the table is missing.
            Assert.Equal(0, CInt(DBCommon.ExecuteScalar("select count(*) from " & Table & " where 1=0")))
        Next
        ' Checks the seed rows the script writes: the admin user, role 1, two time zones, two
        ' groups, and default values in sysPara and wx_option.
        Assert.Equal(1, CInt(DBCommon.ExecuteScalar("select count(*) from Users where UserName='admin' and Password='' and RoleID=0")))
        Assert.Equal(1, CInt(DBCommon.ExecuteScalar("select count(*) from Roles where RoleID=1")))
        Assert.Equal(2, CInt(DBCommon.ExecuteScalar("select count(*) from TimeZone where TimeZoneID<2")))
        Assert.Equal(2, CInt(DBCommon.ExecuteScalar("select count(*) from [Group] where GroupID<2")))
        Assert.Equal(0, CInt(DBCommon.ExecuteScalar("select carCardType from sysPara")))
        Assert.Equal("0", DBCommon.ExecuteScalar("select fee from wx_option where ID=1"))
    End Sub
End Class
