Imports System.Reflection
Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The program's start: the data update (DBHelp), the login (frm_Logon) and the start-up settings (ini),
''' each on a fresh database.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Para.LogonUser = New UserEntity With {.UserName = "admin"}
        GetType(Para).GetField("_UserAccessionTable", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(Para).GetField("_AccessionDic", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Dictionary(Of Integer, AppAccession))
        MifareCenter.SetSectorOfTempCar(1)
        MifareCenter.SetPasswordOfTempCar("FFFFFFFFFFFF")
    End Sub

    ''' <summary>Points Connection/* at a new database that has nothing in it, as the start script creates it.</summary>
    Private Shared Sub EmptyDatabase()
        Dim Name As String = "E" & Guid.NewGuid.ToString("N").Substring(0, 12)
        DBCommon.ExecuteNonQuery("CREATE DATABASE [" & Name & "]")
        Func.WriteConfig("Connection/DatabaseName", Name)
    End Sub

    <Fact>
    Public Sub ANewDatabaseGetsTheSchemaAndSeedRowsAndAnExistingOneKeepsItsData()
        EmptyDatabase()
        Func.WriteConfig("Application/IsDatabaseUpdated", "0")
        DBHelp.ini()
        Assert.Equal("1", Func.GetNodeValue("Application/IsDatabaseUpdated"))
        Assert.Equal("admin,默认角色", DBCommon.ExecuteScalar("select UserName from Users") & "," & DBCommon.ExecuteScalar("select RoleName from Roles where RoleID=1"))
        ' 数据库设置 changed the connection: the next start completes the database and keeps what is in it
        DBCommon.ExecuteNonQuery("insert into House(HNo) values(N'1-101') update Users set Password=N'x' update Roles set RoleName=N'物业' drop table Visitor")
        Func.WriteConfig("Application/IsDatabaseUpdated", "0")
        DBHelp.ini()
        Assert.Equal("1,x,物业,0", Count("House") & "," & DBCommon.ExecuteScalar("select Password from Users") & "," & DBCommon.ExecuteScalar("select RoleName from Roles") & "," & Count("Visitor"))
    End Sub

    ''' <summary>In the tests' application domain the restart is refused (SettingsTests); the next start's DBHelp follows.</summary>
    <Fact>
    Public Sub AfterAFactoryResetTheNextStartBringsTheDefaultRoleBack()
        Func.WriteConfig("Application/IsDatabaseUpdated", "1")
        Using Screen As New frm_SysPara
            Screen.Show()
            Click(Screen, "btnSetDefault_Click", DialogResult.Yes)
        End Using
        Assert.Equal(0, Count("Roles"))
        DBHelp.ini()
        Assert.Equal(1, Count("Roles where RoleID=1"))
    End Sub

    ''' <summary>Each registration prompt that opens is added to Prompts and closed (暂不注册), until the timer is disposed.</summary>
    Private Shared Function ClosingPrompts(ByVal Prompts As List(Of String)) As Timer
        Dim Watch As New Timer With {.Interval = 50}
        AddHandler Watch.Tick, Sub()
                                   For Each F In Application.OpenForms.OfType(Of frm_LogonReg).Where(Function(X) X.Visible).ToList
                                       Prompts.Add(F.Text)
                                       Find(Of Button)(F, "btnCancel").PerformClick()
                                   Next
                               End Sub
        Watch.Start()
        Return Watch
    End Function

    Private Shared Function LogOn(ByVal UserName As String, ByVal Password As String) As List(Of String)
        Dim Prompts As New List(Of String)
        Using Watch = ClosingPrompts(Prompts), Screen As New frm_Logon
            Screen.Show()
            Assert.Equal({PubDefine.ApplicationTitle & " - 请注册"}, Prompts)
            Find(Of TextBox)(Screen, "txt_UserName").Text = UserName
            Find(Of TextBox)(Screen, "txt_Password").Text = Password
            Dim Shown = Click(Screen, "btn_OK_Click")
            Shown.Add(Screen.DialogResult.ToString)
            Return Shown
        End Using
    End Function

    <Fact>
    Public Sub TheLoginRefusesAWrongPasswordAndAdmitsTheOperatorWithTheScopeOfHisRole()
        DBCommon.ExecuteNonQuery("insert into DepartmentHouse(Department,DType,Did) values(N'阳光小区\1栋',1,N'D1') insert into Roles(RoleID,RoleName) values(2,N'一栋') insert into Users(UserName,NickName,Password,RoleID,Note) values(N'op',N'',N'" & Encrypt.EncryptString("pw") & "',2,N'')")
        DBCommon.ExecuteNonQuery("insert into RoleDepartment(RoleID,DepartmentID,DepType) select 2,ID,1 from DepartmentHouse")
        Assert.Equal({"用户名或密码错误", "None"}, LogOn("op", "wrong"))
        Assert.Equal({"用户名或密码错误", "None"}, LogOn("admin", "pw"))
        Assert.Equal({"OK"}, LogOn("op", "pw"))
        Assert.Equal("op,Normal,True,阳光小区\1栋,op", Para.LogonUser.UserName & "," & Para.LogonUser.UserType.ToString & "," & Para.LogonUser.IsHouseEnabled & "," & Para.LogonUser.HouseName & "," & Func.UserName)
        Assert.Equal(1, Count("SystemLog where Operation=N'登录' and UserName=N'op'"))
    End Sub

    <Fact>
    Public Sub AdminWithTheEmptyPasswordOfANewDatabaseIsAnAdministratorAndSystemOnlyWithoutUsers()
        Assert.Equal({"OK"}, LogOn("admin", ""))
        Assert.Equal(UserEntity.LogonUserType.Administrator, Para.LogonUser.UserType)
        Assert.Equal("None", LogOn("system", "").Last)
        DBCommon.ExecuteNonQuery("delete from Users")
        Assert.Equal({"OK"}, LogOn("system", "any"))
        Assert.Equal(UserEntity.LogonUserType.Administrator, Para.LogonUser.UserType)
    End Sub

    <Fact>
    Public Sub TheStartHandsTheImportedTempCarSectorAndKeyToTheCardReader()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "start-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Folder)
        Dim Blocks As String = String.Join(" ", Enumerable.Repeat(New String("0"c, 32), 3))
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "a.card"), {"serial 2003", "sector 1 000000000000 " & Blocks, "sector 5 A1B2C3D4E5F6 " & Blocks})
        Dim Msg As String = ""
        ini.DoIni()
        Assert.False(MifareCenter.SetTempCarIn(Msg))
        DBStore.AddSysPara(New SysPara With {.Flag = Para.SysParaType.SysSettings, .Data = Text.Encoding.UTF8.GetBytes(Crypto.Encrypt("<lists><SectorIndexOfTempCar>5</SectorIndexOfTempCar><PasswordOfTempCar>A1B2C3D4E5F6</PasswordOfTempCar></lists>"))})
        ini.DoIni()
        Assert.True(MifareCenter.SetTempCarIn(Msg), Msg)
        IO.Directory.Delete(Folder, True)
    End Sub
End Class
