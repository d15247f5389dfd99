''' <summary>
''' Shows a read-only, searchable list of strings chosen by the mode given to the constructor. The
''' constructor stores the mode and sets the caption. On load the list is fetched once from Law (0
''' gives MAC addresses, 1 card numbers, anything else an empty list), then the Find handler filters
''' it into the list box. Later searches only refilter that cached list.
''' </summary>
Public Class frm_SysPara_View
    Private myT As Integer = 0  '0 控制器MAC  1 卡号列表
    Private LST As List(Of String) = Nothing

    Public Sub New(ByVal T As Integer)
        '此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        myT = T
        Select Case T
            Case 0
                Me.lblDes.Text = "控制器MAC地址列表"
            Case 1
                Me.lblDes.Text = "卡号列表"
            ' Mode 2 sets no caption, so lblDes keeps its designer text.
            Case 2

        End Select

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frm_ViewTerminalMAC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case myT
            Case 0
                LST = Law.GetMACList
            Case 1
                LST = Law.GetCardNoList
            Case Else
                LST = New List(Of String)

        End Select
        ' The search box is normally empty at load, so this shows every item.
        btnFind_Click(sender, e)
    End Sub

    Private Sub frm_ViewTerminalMAC_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' A 400-wide form with an 80-wide button gives Left (400-80-10)/2 = 155.
        Me.Button1.Left = (Me.Width - Me.Button1.Width - 10) / 2
    End Sub

   
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Application.DoEvents()
            Me.ListBox1.Items.Clear()
            Dim findstr As String = Me.txtFind.Text.Trim
            If String.IsNullOrEmpty(findstr) Then
                For Each item As String In LST
                    Me.ListBox1.Items.Add(item)
                Next
            Else
                For Each item As String In LST
                    ' This is a case-sensitive substring test: "ab" matches "xab1" but not "XAB1".
                    If item.IndexOf(findstr) >= 0 Then
                        Me.ListBox1.Items.Add(item)
                    End If
                Next
            End If
            ' The count is the number of matches shown, not the size of LST.
            Me.lblCount.Text = "数量:" & Me.ListBox1.Items.Count
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
       
    End Sub
End Class
