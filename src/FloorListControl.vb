''' <summary>
''' A checked list of floor labels, built from the Para start floor and floor count, that converts
''' between byte arrays (one byte per list position, nonzero meaning checked) and checkboxes. The
''' editable constructor lists every floor, while SetValueForRead lists only floors whose byte is
''' nonzero, already checked. GetFloorData and GetFloorString read the checks back by list position,
''' so their bytes match floor positions only when the list holds every floor. Floor zero is shown
''' as "G" when Para.FloorNoDisplayZero is set; otherwise it is skipped by shifting StartNo up one.
''' </summary>
Public Class FloorListControl

    ''' <summary>
    ''' Incremented when floor zero is skipped, so every later label moves up one and the labels
    ''' stay in sequence.
    ''' </summary>
    Dim StartNo As Integer = 1
    ReadOnly DisplayZero As Boolean = Para.FloorNoDisplayZero

    Enum FType
        Mifare = 0
        Floor = 1
    End Enum

    Dim FT As FType = FType.Mifare
    Private Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        StartNo = Para.StartFloorNumber
    End Sub
    ''' <summary>
    ''' 新楼层列表
    ''' </summary>
    ''' <param name="IsReadOnly">是否只读</param>
    Sub New(ByVal IsReadOnly As Boolean, Optional ByVal T As FType = FType.Mifare)
        Me.New
        FT = T
        If IsReadOnly = True Then
            Panel1.Visible = False
            CheckedListBox1.Enabled = False
        Else
            Dim MaxNo As Integer = 0
            Select Case T
                Case FType.Mifare
                    MaxNo = Para.MaxFloorNo
                Case Else
                    MaxNo = Para.MaxFloorNo
            End Select
            ' Example: StartNo -2, MaxNo 5, no zero display gives -2, -1, 1, 2, 3. At Y=2, MX is 0
            ' and becomes 1, and StartNo becomes -1, so Y=3 gives 2. With zero display the list is
            ' -2, -1, G, 1, 2.
            For Y As Integer = 0 To MaxNo - 1
                Dim MX As Integer = StartNo + Y
                If MX = 0 Then
                    If DisplayZero = True Then
                        CheckedListBox1.Items.Add("G")
                        Continue For
                    Else
                        MX = 1
                        StartNo += 1
                    End If
                End If
                CheckedListBox1.Items.Add(MX.ToString)
            Next
        End If
    End Sub

    Sub Clear()
        CheckedListBox1.Items.Clear()
    End Sub
    Sub SetValueForWrite(ByVal B() As Byte)
        If IsNothing(B) Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, False)
            Next
        Else
            ' A short array is padded with zeros, so the items past its end are unchecked. Bytes
            ' beyond the item count are ignored.
            If B.Length < Me.CheckedListBox1.Items.Count Then
                ReDim Preserve B(0 To CheckedListBox1.Items.Count - 1)
            End If

            For i As Integer = 0 To Me.CheckedListBox1.Items.Count - 1
                If B(i) = 0 Then
                    CheckedListBox1.SetItemChecked(i, False)
                Else
                    CheckedListBox1.SetItemChecked(i, True)
                End If

            Next


        End If
    End Sub
    Sub SetValueForRead(ByVal B() As Byte)
        ' Reset here because the constructor or an earlier read may have raised StartNo while
        ' skipping zero.
        StartNo = Para.StartFloorNumber
        Me.CheckedListBox1.Items.Clear()

        If IsNothing(B) Then
        Else
            For i As Integer = 0 To B.Length - 1
                Dim X As Integer = StartNo + i
                If X = 0 Then
                    If DisplayZero = True Then
                        ' A zero byte adds no item, so list positions stop matching byte positions
                        ' from here on.
                        If B(i) = 0 Then
                            Continue For
                        Else
                            CheckedListBox1.Items.Add("G", True)
                            Continue For
                        End If
                    Else
                        X = 1
                        StartNo += 1
                    End If
                End If
                If B(i) <> 0 Then
                    Me.CheckedListBox1.Items.Add(X.ToString, True)
                End If


            Next


        End If

    End Sub

    ''' <summary>
    ''' Checks every listed item.
    ''' </summary>
    Private Sub btn_SelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btn_SelectAll.LinkClicked
        For Y As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(Y, True)
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every listed item rather than inverting the checks.
    ''' </summary>
    Private Sub btn_SelectOpposite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btn_SelectOpposite.LinkClicked
        For Y As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(Y, False)
        Next
    End Sub
    ''' <summary>
    ''' 获取选择的位置
    ''' </summary>
    Function GetFloorData() As Byte()
        ' One byte per list item. An empty list gives a zero-length array.
        Dim B(0 To CheckedListBox1.Items.Count - 1) As Byte

        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            If CheckedListBox1.GetItemChecked(i) = True Then
                B(i) = 1
            Else
                B(i) = 0
            End If
        Next
        Return B
    End Function


    Function IsEmpty() As Boolean
        If CheckedListBox1.CheckedItems.Count <= 0 Then Return True Else Return False
    End Function
    Function GetFloorString() As String
        If IsEmpty() = True Then Return String.Empty
        Dim B As Byte() = GetFloorData()
        ' Finds the last checked position so that trailing unchecked floors are dropped. Example:
        ' checks at positions 0 and 2 of 5 give the bytes 1,0,1 and the string "010001".
        Dim FLoorIndex As Integer = B.Length - 1
        For i As Integer = B.Length - 1 To 0 Step -1
            If (B(i) > 0) Then
                FLoorIndex = i
                Exit For
            End If
        Next
        Dim s As String = String.Empty
        For i As Integer = 0 To FLoorIndex
            s &= Hex(B(i)).PadLeft(2, "0"c)
        Next
        Return s
    End Function

    ''' <summary>
    ''' Returns the highest numeric label the editable list shows. Start 1 with 10 floors gives
    ''' 10+1-1=10. Start -2 gives 10-2=8 (labels -2, -1, 1..8), and 7 when zero is shown as G.
    ''' </summary>
    Function GetMaxFloorNo() As Integer
        Dim MFno As Integer = 0
        Dim SFNo As Integer = Para.StartFloorNumber
        If SFNo > 0 Then
            Select Case FT
                Case FType.Mifare
                    MFno = Math.Abs(Para.MaxFloorNo) + Math.Abs(SFNo)
                Case Else
                    MFno = Math.Abs(Para.MaxFloorNo) + Math.Abs(SFNo)
            End Select
            MFno = MFno - 1
        Else
            Select Case FT
                Case FType.Mifare
                    MFno = Math.Abs(Para.MaxFloorNo) - Math.Abs(SFNo)
                Case Else
                    MFno = Math.Abs(Para.MaxFloorNo) - Math.Abs(SFNo)
            End Select

            If DisplayZero = True AndAlso SFNo <= 0 Then
                MFno = MFno - 1
            End If
        End If

        Return MFno
    End Function

End Class
