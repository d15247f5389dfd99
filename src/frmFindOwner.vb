' A dialog for searching people or cars by one visible grid column and returning the chosen row.
' The constructor decides which designer columns show for the given person type, then fills the
' combo box with those columns. Find turns the chosen column and typed text into a condition
' fragment and loads cars or owners into the grid. OK or a double-click stores the row's ID and
' CarNo and closes with DialogResult OK, after which callers read SelectedPersonID and
' SelectedCarNo.
Imports Pool
Public Class frmFindOwner
    Private myT As Para.TypeOfPerson = Para.TypeOfPerson.CompanyCar
    Sub New(ByVal tp As Para.TypeOfPerson)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        myT = tp
        ' With auto-generation off, only the designer columns, named like ID and CarNo, appear
        ' when a result table is bound.
        DataGridView1.AutoGenerateColumns = False
        ' Car types keep the car columns and hide CredentialNO; every other type retitles the
        ' columns and hides the car ones.
        Select Case myT
            Case Para.TypeOfPerson.HouseCar, Para.TypeOfPerson.CompanyCar
                Me.CredentialNO.Visible = False
            Case Else
                Me.UserID.HeaderText = "编号"
                Me.UserName.HeaderText = "业主姓名"
                Me.PersonalPhone.HeaderText = "手机号码"
                Me.Email.HeaderText = "邮箱号码"
                Me.CarNo.Visible = False
                Me.CarPlaceNo.Visible = False
                Me.CarColor.Visible = False
        End Select
        Dim dt As New DataTable
        Dim cols() As String = {"Key", "Value"}
        For Each col As String In cols
            Dim c As New DataColumn
            c.ColumnName = col
            c.DataType = GetType(String)
            dt.Columns.Add(c)
        Next
        Dim list As New Dictionary(Of String, String)
        ' This runs after the visibility switch, so only shown columns become search choices; Key
        ' holds the column Name, which Find uses directly as the database column.
        For Each col As DataGridViewColumn In Me.DataGridView1.Columns
            If col.Visible Then
                Dim r As DataRow = dt.NewRow
                r("Key") = col.Name
                r("Value") = col.HeaderText
                dt.Rows.Add(r)
            End If
        Next
        With Me.cmbBox
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = dt
        End With
    End Sub

    Private Sub frmFindOwner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SelectedPersonID stays zero until a row is confirmed with OK.
        Me._HouseID = UInt64.MinValue
    End Sub

    Private Sub cmbBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBox.SelectedIndexChanged
        Me.txtValue.Focus()
        Me.txtValue.SelectAll()
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        If Not Pool.Verify.IsNotEmptyInTextBox(Me.txtValue) Then Return
        Try
            Dim sv As String = Me.txtValue.Text.Trim
            Dim cols As String = Me.cmbBox.SelectedValue
            ' HSize is compared as a number, and non-numeric input returns without searching:
            ' "120" gives " AND HSize=120".
            If cols = "HSize" Then
                If Not IsNumeric(sv) Then Return
                sv = " AND " & cols & "=" & sv
            Else
                ' Other columns get a prefix match with quotes doubled: Zh'a gives " AND UserName
                ' like N'Zh''a%'".
                sv = " AND " & cols & " like N'" & sv.Replace("'", "''") & "%'"
            End If
            Select Case myT
                Case Para.TypeOfPerson.HouseCar, Para.TypeOfPerson.CompanyCar
                    Me.DataGridView1.DataSource = DBStore.LoadAllCar(sv)
                Case Else
                    Me.DataGridView1.DataSource = DBStore.LoadAllOwner(sv)
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' 选中的行
    ''' </summary>
    Private _HouseID As UInt64
    Private _Col_CarNo As String
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Pool.Verify.IsRowsSelected(Me.DataGridView1) Then
            ' The selected row must have cells named ID and CarNo.
            _HouseID = CType(Me.DataGridView1.SelectedRows.Item(0).Cells("ID").Value, UInt64)
            _Col_CarNo = CStr(Me.DataGridView1.SelectedRows.Item(0).Cells("CarNo").Value)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Public ReadOnly Property SelectedPersonID() As UInt64
        Get
            Return _HouseID
        End Get
    End Property
    Public ReadOnly Property SelectedCarNo() As String
        Get
            Return _Col_CarNo
        End Get
    End Property

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Nothing is passed as EventArgs because btnOK_Click does not read it.
        If Me.DataGridView1.SelectedRows.Count > 0 Then
            Me.btnOK_Click(sender, Nothing)
        End If
    End Sub
End Class
