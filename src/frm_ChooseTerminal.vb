' Dialog for picking terminals: it lists the terminals that have a channel, filtered by display
' type and an optional ID list, and the user ticks them. On OK the ticked rows fill
' SelectedTerminalList, keyed by terminal ID with the channel as text. Callers set DisplayType and
' TidFilter before showing the form, because Load reads them once. Afterwards they read
' SelectedTerminalList and IsExecuteOneByOne. The one-by-one versus simultaneous choice is kept in
' a shared field, so it carries over to every later instance in the process.
Imports Pool

Public Class frm_ChooseTerminal
    ''' <summary>
    ''' Filled only when OK is clicked; Dictionary.Add throws if two ticked rows share a TerminalID.
    ''' </summary>
    Public SelectedTerminalList As New Dictionary(Of Int32, String) 'Key=tid Value=Channel
    Private _DisplayType As Para.TerminalDisplayType = Para.TerminalDisplayType.None
    Private _TidFilter As List(Of Int32) = Nothing
    ''' <summary>
    ''' 因为是单例模式 可以用shared变量保存用户选择 如果用户选择过是一个一个执行 那么下一次调用该窗体时默认选中一个一个执行
    ''' 避免用户多次选择
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _IsExecuteOneByOne As Boolean = True
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        If _IsExecuteOneByOne = True Then '一个一个执行
            ' Restores the previous choice; setting Checked raises CheckedChanged, which writes
            ' the same value back to the shared field.
            rad_OneByOne.Checked = True
        Else
            rad_Sync.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Only Elevator filters by model; any other value shows every row that has a channel.
    ''' </summary>
    Public WriteOnly Property DisplayType() As Para.TerminalDisplayType
        Set(ByVal value As Para.TerminalDisplayType)
            _DisplayType = value
        End Set
    End Property
    ''' <summary>
    ''' 终端机ID 限制
    ''' </summary>
    ''' <remarks>默认为null 不限制</remarks>
    Public WriteOnly Property TidFilter() As List(Of Int32)
        Set(ByVal value As List(Of Int32))
            ' Nothing means no ID restriction, while an empty list hides every row.
            _TidFilter = value
        End Set
    End Property
    Private Sub frm_ChooseTerminal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DataGridView1.AutoGenerateColumns = False
        Application.DoEvents()

        ' Filters a copy, so removing rows leaves the Terminal table itself unchanged.
        Dim T As DataTable = Terminal.Copy
        ' Walks backwards so that RemoveAt does not shift rows not yet visited; Continue For after
        ' each removal stops the removed Row from being tested again.
        For i As Integer = T.Rows.Count - 1 To 0 Step -1
            Dim Row As DataRow = T.Rows(i)
            If String.IsNullOrEmpty(Row.Item("ChannelID")) Then
                T.Rows.RemoveAt(i)
                Continue For
            End If
            Select Case _DisplayType
                Case Para.TerminalDisplayType.Elevator
                    ' Keeps only models whose name contains "S3".
                    If Row.Item("ModelName").ToString.Contains("S3") = False Then
                        T.Rows.RemoveAt(i)
                        Continue For
                    End If
                Case Else
            End Select
            If Not IsNothing(_TidFilter) Then
                If Not _TidFilter.Contains(Row.Item("TerminalID")) Then
                    T.Rows.RemoveAt(i)
                    Continue For
                End If
            End If
        Next
        Me.DataGridView1.DataSource = T
    End Sub


    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        For i As Int32 = Me.DataGridView1.Rows.Count - 1 To 0 Step -1
            ' Column 1 is the checkbox column; a cell never ticked holds Nothing, which converts
            ' to False.
            If DirectCast(Me.DataGridView1.Rows(i).Cells(1), DataGridViewCheckBoxCell).Value Then
                SelectedTerminalList.Add(Me.DataGridView1.Rows(i).Cells("TerminalID").Value, Me.DataGridView1.Rows(i).Cells("ChannelID").Value.ToString)
            End If
        Next

        ' An empty selection keeps the dialog open; TopMost is cleared so that the message box can
        ' appear above the form.
        If SelectedTerminalList.Count = 0 Then
            Me.TopMost = False
            MessageBox.Show("请选择终端机", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btn_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectAll.Click
        For Each Row As DataGridViewRow In Me.DataGridView1.Rows
            Dim Cell As DataGridViewCheckBoxCell = DirectCast(Row.Cells(1), DataGridViewCheckBoxCell)
            Dim Bln As Boolean = Cell.Value
            ' The value that was read is overwritten, so every row ends up ticked whatever its
            ' state.
            Bln = True
            Cell.Value = Bln
        Next
    End Sub

    Private Sub btn_SelectedOposite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectedOposite.Click
        For Each Row As DataGridViewRow In Me.DataGridView1.Rows
            Dim Cell As DataGridViewCheckBoxCell = DirectCast(Row.Cells(1), DataGridViewCheckBoxCell)
            Dim Bln As Boolean = Cell.Value
            Bln = Not Bln
            Cell.Value = Bln
        Next
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A header click has RowIndex -1; a click on any other cell in a row toggles that row's
        ' box.
        If e.RowIndex = -1 Then Exit Sub
        Dim Cell As DataGridViewCheckBoxCell = DirectCast(Me.DataGridView1.Rows(e.RowIndex).Cells(1), DataGridViewCheckBoxCell)
        Dim Bln As Boolean = Cell.Value
        Bln = Not Bln
        Cell.Value = Bln
    End Sub

    Private Sub DataGridView1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        ' With no rows left after filtering, only Cancel stays usable.
        If Me.DataGridView1.Rows.Count = 0 Then
            Me.btn_OK.Enabled = False
            Me.btn_SelectAll.Enabled = False
            Me.btn_SelectedOposite.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the shared field, so the value stays valid after the form has closed.
    ''' </summary>
    Public ReadOnly Property IsExecuteOneByOne() As Boolean
        Get
            Return _IsExecuteOneByOne
        End Get
    End Property
    ''' <summary>
    ''' Both radio buttons share this handler and both fire on a switch; reading rad_OneByOne each
    ''' time leaves the final state.
    ''' </summary>
    Private Sub rad_OneByOne_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rad_OneByOne.CheckedChanged, rad_Sync.CheckedChanged
        _IsExecuteOneByOne = rad_OneByOne.Checked
    End Sub
End Class
