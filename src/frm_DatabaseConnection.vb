' A settings form that chooses where the program's database lives: an Access file, a SQL Express
' file attached at connect time, or a SQL Server instance. LoadData fills the controls from the
' "Connection" config node and supplies defaults where values are empty. The radio-button handlers
' keep the shared DBType field in step with the user's choice, and the tab handler shows the group
' that matches it. Verify gates testing and saving. btnCreateDatabase_Click creates the database
' if it is missing, then ends in btn_OK_Click, so a successful create is always followed by a
' save.
Imports System.Data.Common
Imports Pool

Public Class frm_DatabaseConnection
    Implements IForm
    ''' <summary>
    ''' These values are saved as integers under "DBType" by btn_OK_Click (SQLServer writes "3"), so
    ''' renumbering them changes what stored settings mean.
    ''' </summary>
    Public Enum DatabaseType
        Access = 1
        SQLExpress = 2
        SQLServer = 3
    End Enum

    Public DBType As DatabaseType = DatabaseType.SQLExpress
    ''' <summary>
    ''' No control shows this value; it is read in LoadData and written back unchanged on save, so
    ''' saving does not drop it.
    ''' </summary>
    Private InternetIP As String = String.Empty

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        TabControl1.TabPages.Remove(Tab_DBType)
        DBType = DatabaseType.SQLServer
    End Sub

    Private Sub frm_DatabaseConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        grp_LocalFile.Top = 50
        grp_SQLServer.Top = 20
        LoadData()
        ' Calling the handler directly applies the group visibility for DBType before any tab
        ' change has happened.
        Call TabControl1_SelectedIndexChanged(sender, e)
    End Sub

    Public Sub LoadData()
        Application.DoEvents()

        Try
            ' The file path is read first and given a per-type default only when empty; under
            ' SQLServer neither case matches, so an empty path stays empty.
            txt_FilePath.Text = Func.GetNodeValue("Connection/FilePath")

            Select Case DBType
                Case DatabaseType.Access
                    If String.IsNullOrEmpty(txt_FilePath.Text) Then
                        txt_FilePath.Text = Application.StartupPath & "\data\" & PubDefine.DefaultDBName & ".mdb"
                    End If
                Case DatabaseType.SQLExpress
                    If String.IsNullOrEmpty(txt_FilePath.Text) Then
                        ' |DataDirectory| is the ADO.NET substitution token, resolved when the
                        ' connection opens, not here.
                        txt_FilePath.Text = "|DataDirectory|\data\" & PubDefine.DefaultDBName & ".mdf"
                    End If
            End Select

            txt_ServerName.Text = Func.GetNodeValue("Connection/ServerName")

            txt_DatabaseName.Text = Func.GetNodeValue("Connection/DatabaseName")
            If String.IsNullOrEmpty(txt_DatabaseName.Text) Then
                txt_DatabaseName.Text = PubDefine.DefaultDBName
            End If

            Dim IsNT As String = Func.GetNodeValue("Connection/IsNT")
            ' A missing IsNT value counts as Windows authentication; any stored value other than
            ' "1" selects account and password.
            If IsNT = "1" OrElse IsNT = String.Empty Then
                rad_NT.Checked = True
            Else
                rad_AccountPassword.Checked = True
            End If
            txt_Account.Text = Func.GetNodeValue("Connection/Account")
            ' The stored password is encrypted; btn_OK_Click writes it with Encrypt.EncryptString,
            ' and the two calls must stay a matching pair.
            txt_Password.Text = Encrypt.DeEncryptString(Func.GetNodeValue("Connection/Password"))
            InternetIP = Func.GetNodeValue("Connection/InternetIP")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The selected tab is ignored; only DBType decides which group is visible.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case DBType
            Case DatabaseType.Access
                grp_LocalFile.Text = "MDB File"
                grp_LocalFile.Visible = True
                grp_SQLServer.Visible = False

            Case DatabaseType.SQLExpress
                grp_LocalFile.Text = "数据库文件(*.mdf)"
                grp_LocalFile.Visible = True
                grp_SQLServer.Visible = False

            Case DatabaseType.SQLServer
                grp_LocalFile.Visible = False
                grp_SQLServer.Visible = True

        End Select
    End Sub

    ''' <summary>
    ''' One handler serves all three radios, and it fires for the button being unchecked as well as
    ''' the one being checked. Because it reads the current Checked states, the final state wins; if
    ''' none is checked, DBType falls to SQLExpress.
    ''' </summary>
    Private Sub rad_Access_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad_Access.CheckedChanged, rad_SQLServer.CheckedChanged, rad_SQLexpress.CheckedChanged
        If Me.rad_SQLServer.Checked = True Then
            DBType = DatabaseType.SQLServer
        ElseIf Me.rad_Access.Checked = True Then
            DBType = DatabaseType.Access
        Else
            DBType = DatabaseType.SQLExpress
        End If
    End Sub

    ''' <summary>
    ''' Focus and select-all only apply when switching to account mode, so the user can type over
    ''' the old account at once.
    ''' </summary>
    Private Sub rad_NT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad_AccountPassword.CheckedChanged, rad_NT.CheckedChanged
        If rad_AccountPassword.Checked = True Then
            pnl_UsernameAndPassword.Enabled = True
            txt_Account.Focus()
            txt_Account.SelectAll()
        Else
            pnl_UsernameAndPassword.Enabled = False
        End If
    End Sub

    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        ' Under SQLServer no filter is set, so the dialog lists every file.
        Select Case DBType
            Case DatabaseType.Access
                OpenFileDialog1.Filter = "MDB File(*.mdb)|*.mdb|All File(*.*)|*.*"
            Case DatabaseType.SQLExpress
                OpenFileDialog1.Filter = "MDF File(*.mdf)|*.mdf|All File(*.*)|*.*"
        End Select

        ' Cancelling leaves the current path untouched.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        txt_FilePath.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btn_TestConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TestConnection.Click
        If Verify() = False Then Exit Sub

        Dim ConnectionString As String = String.Empty

        ' SQL Server strings always target master, not the entered database name. The test
        ' therefore checks the server and login, not whether the database exists.
        Select Case DBType
            Case DatabaseType.Access
                ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_FilePath.Text.Trim
                ConnectionString &= ";Persist Security Info=False;Jet OLEDB:Database Password=<DB_PASSWORD> "
            Case DatabaseType.SQLExpress
                ConnectionString = "Data Source=.\SQLEXPRESS;AttachDbFilename=" & txt_FilePath.Text.Trim
                ConnectionString &= ";Integrated Security=True;Connect Timeout=30;User Instance=True"
            Case DatabaseType.SQLServer
                If rad_NT.Checked = True Then
                    ConnectionString = "Integrated Security=SSPI;Persist Security Info=False;User ID=sa;Initial Catalog=master;Data Source=" & txt_ServerName.Text.Trim
                Else
                    ' The password is wrapped in double quotes so that a semicolon inside it does
                    ' not split the connection string.
                    ConnectionString = "Password=""" & txt_Password.Text.Trim & """;Persist Security Info=True;User ID=" & txt_Account.Text.Trim & ";Initial Catalog=master;Data Source=" & txt_ServerName.Text.Trim
                End If
        End Select

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim Connection As DbConnection
            ' Access goes through OleDb; both SQL kinds use SqlClient.
            Select Case DBType
                Case DatabaseType.Access
                    Connection = New OleDb.OleDbConnection(ConnectionString)
                Case Else
                    Connection = New SqlClient.SqlConnection(ConnectionString)
            End Select

            ' Opening and closing is the whole test; any exception lands in the Catch and is shown
            ' as an error.
            Connection.Open()
            Connection.Close()

            MessageBox.Show("连接成功", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch Exp As Exception
            MessageBox.Show(Exp.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The Finally block resets the cursor on both success and failure.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Returns False at the first check that fails. The database name is checked only for SQL
    ''' Server, and the account only in account mode; the password is never required.
    ''' </summary>
    Public Function Verify() As Boolean
        Select Case DBType
            Case DatabaseType.Access, DatabaseType.SQLExpress
                If Not Pool.Verify.IsNotEmptyInTextBox(txt_FilePath) Then Return False
            Case DatabaseType.SQLServer
                If Not Pool.Verify.IsNotEmptyInTextBox(txt_ServerName) Then Return False
                If Not Pool.Verify.IsNotEmptyInTextBox(txt_DatabaseName) Then Return False

                If rad_AccountPassword.Checked = True Then
                    If Not Pool.Verify.IsNotEmptyInTextBox(txt_Account) Then Return False
                End If
        End Select
        Return True
    End Function

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Verify() = False Then Exit Sub

        Try
            Dim SaveStr As New Dictionary(Of String, String)

            ' The keys match those LoadData reads, plus DBType, which LoadData does not read back
            ' because the constructor fixes it.
            SaveStr.Add("DBType", CType(DBType, Integer).ToString)
            SaveStr.Add("FilePath", txt_FilePath.Text.Trim)
            SaveStr.Add("ServerName", txt_ServerName.Text.Trim)
            SaveStr.Add("DatabaseName", txt_DatabaseName.Text.Trim)
            ' IIf returns Object, hence the CStr.
            SaveStr.Add("IsNT", CStr(IIf(rad_NT.Checked = True, "1", "0")))
            SaveStr.Add("Account", txt_Account.Text.Trim)
            SaveStr.Add("Password", Encrypt.EncryptString(txt_Password.Text.Trim))
            SaveStr.Add("InternetIP", InternetIP)

            Func.WriteConfig(SaveStr, "Connection")

            ' Every successful save resets Application/IsDatabaseUpdated to "0".
            Func.WriteConfig("Application/IsDatabaseUpdated", "0")
            ' The form closes before the prompt. Answering Yes restarts the application, and End
            ' stops the current process immediately.
            Me.Close()
            If MessageBox.Show("保存成功,是否立即重启?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                Application.Restart()
                End
            End If

        Catch Exp As Exception
            MessageBox.Show(Exp.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Mirrors LoadData's SQLExpress default: the default .mdf path with the file group shown.
    ''' </summary>
    Private Sub btn_RestoreDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DBType = DatabaseType.SQLExpress
        rad_SQLexpress.Checked = True

        txt_FilePath.Text = "|DataDirectory|\data\" & PubDefine.DefaultDBName & ".mdf"

        grp_LocalFile.Visible = True
        grp_LocalFile.Text = "MDF File"
        grp_SQLServer.Visible = False
    End Sub

    ''' <summary>
    ''' Without Read, both saving and the whole tab control are disabled; with Read but no
    ''' WriteDatabase, only the OK button is disabled.
    ''' </summary>
    Public Sub SetRight(ByVal Smc As AppAccession) Implements IForm.SetRight
        If Not Smc.Read Then
            btn_OK.Enabled = False
            TabControl1.Enabled = False
        ElseIf Not Smc.WriteDatabase Then
            btn_OK.Enabled = False
        End If
    End Sub

    Private Sub btnCreateDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateDatabase.Click
        ' Only the database name is checked here. Server name and account are not validated before
        ' connecting.
        If Pool.Verify.IsNotEmptyInTextBox(txt_DatabaseName) = False Then Exit Sub

        Try
            Dim ConnectionString As String = String.Empty
            Dim ServerName As String = txt_ServerName.Text.Trim
            Dim mDatabaseName As String = "master"

            ' This connects to master so the code can query sysdatabases and issue CREATE DATABASE
            ' there.
            If rad_NT.Checked = True Then
                ConnectionString = "Integrated Security=SSPI;Persist Security Info=False;User ID=sa;Initial Catalog=" & mDatabaseName & ";Data Source=" & ServerName
            Else
                Dim sAcct As String = txt_Account.Text
                Dim sPassword As String = txt_Password.Text
                ConnectionString = "Password=""" & sPassword & """;Persist Security Info=True;User ID=" & sAcct & ";Initial Catalog=" & mDatabaseName & ";Data Source=" & ServerName
            End If


            Dim Connection As New SqlClient.SqlConnection(ConnectionString)

            ' If the open fails, the message is shown and the method returns without reaching the
            ' outer Catch.
            Try
                Connection.Open()
            Catch Exp As Exception
                MessageBox.Show(Exp.Message)
                Exit Sub
            End Try

            ' This is a parameterized lookup by name. A returned row means the database already
            ' exists, so creation is skipped and the settings are saved straight away.
            Dim ServerDA As New SqlClient.SqlDataAdapter("select 1 as f1 from master..sysdatabases where name=@name", Connection)
            ServerDA.SelectCommand.Parameters.AddWithValue("@name", txt_DatabaseName.Text.Trim)
            Dim ServerDS As New DataSet()

            ServerDA.Fill(ServerDS)

            If ServerDS.Tables(0).Rows.Count >= 1 Then
                ConnectionString = Replace(ConnectionString, "Initial Catalog=master", "Initial Catalog=" & txt_DatabaseName.Text)
                Connection.Dispose()
                Call btn_OK_Click(sender, e)
                Exit Sub
            End If

            Try
                Dim myServerCom As SqlClient.SqlCommand

                myServerCom = Connection.CreateCommand
                Dim DatabaseName As String = txt_DatabaseName.Text.Trim
                ' The name is bracket-quoted with ] doubled, so a]b becomes [a]]b].
                myServerCom.CommandText = "CREATE DATABASE [" & DatabaseName.Replace("]", "]]") & "]"
                myServerCom.ExecuteNonQuery()
                ' DBFactory.CreateDatabase receives the same command object while its connection
                ' is still open.
                DBFactory.CreateDatabase(DatabaseName, myServerCom)

                Connection.Close()

                MessageBox.Show("创建成功")
                ' btn_OK_Click runs its own Verify, so the save can still stop on an empty field.
                Call btn_OK_Click(sender, e)


            Catch Exp As Exception
                MessageBox.Show(Exp.Message)

            End Try

            ' Reached after both a successful and a failed create, since the inner Catch does not
            ' exit.
            Connection.Dispose()

        Catch Exp As Exception
            MessageBox.Show(Exp.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Jumps to the test tab.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TabControl1.SelectedTab = Tab_Test
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Jumps to the tab holding the OK button.
        TabControl1.SelectedTab = Tab_Ok
    End Sub
End Class
