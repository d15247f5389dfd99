''' <summary>
''' Turns a chosen column and typed text into a SQL condition fragment that starts with " AND " and
''' hands it to the caller's delegate. The list is filled through DataSource, whose rows supply Name
''' for display and Value for the column. The last search text and index live in shared fields, so
''' every new instance restores them when it loads.
''' </summary>
Public Class frmFind

    Sub New(ByVal DoFind As DoFindHandler, Optional ByVal TableName As String = "")

        InitializeComponent()

        _DoFind = DoFind
        _TableName = TableName

    End Sub
    Private Sub frm_Find_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The saved index is restored only when the list has that many rows (index 3 needs 4), so
        ' DataSource must be set before the form loads.
        If cbo_Name.Items.Count >= myIndex + 1 Then
            cbo_Name.SelectedIndex = myIndex
            txt_value.Text = myValue
        End If
    End Sub

    Public Delegate Sub DoFindHandler(ByVal FindStr As String)
    Private _DoFind As DoFindHandler
    Private _TableName As String = String.Empty

    Private Shared myValue As String = String.Empty
    Private Shared myIndex As Integer = 0

    Public Property DataSource() As DataTable
        Get
            Return CType(Me.cbo_Name.DataSource, DataTable)
        End Get
        Set(ByVal value As DataTable)
            Me.cbo_Name.DisplayMember = "Name"
            Me.cbo_Name.ValueMember = "Value"
            Me.cbo_Name.DataSource = value
        End Set
    End Property

    Private Sub btn_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Find.Click
        ' With no column chosen, focus returns to the list and no condition is built.
        If cbo_Name.SelectedIndex = -1 Then
            cbo_Name.Focus()
            Return
        End If
        If _DoFind Is Nothing Then
            Throw New ArgumentNullException()
        End If
        Dim ItemStr As String = CStr(cbo_Name.SelectedValue)
        myValue = txt_value.Text.Trim
        myIndex = cbo_Name.SelectedIndex
        ' Doubling single quotes keeps text like O'Neil inside the LIKE literal as O''Neil.
        Dim value As String = txt_value.Text.Trim.Replace("'", "''")
        Dim FindStr As String = String.Empty
        If String.IsNullOrEmpty(_TableName) Then
            FindStr = " AND " & ItemStr & " LIKE '%" & value & "%'"
        Else
            Select Case _TableName
                Case "Persons"
                    ' For Persons, a Department search matches department names through a
                    ' subquery. Any other column is qualified by the table name, e.g. " AND
                    ' Persons.Name LIKE '%ab%'".
                    If ItemStr = "Department" Then
                        FindStr = " AND Persons.Department IN(select Did From DepartmentHouse where Department LIKE '%" & value & "%')"
                    Else
                        FindStr = " AND " & _TableName & "." & ItemStr & " LIKE '%" & value & "%'"
                    End If
                Case Else
                    FindStr = " AND " & _TableName & "." & ItemStr & " LIKE '%" & value & "%'"
            End Select
        End If

        _DoFind.Invoke(FindStr)
    End Sub
End Class
