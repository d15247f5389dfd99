''' <summary>
''' Edits two captured-image settings, MaxSize and DeleteMonth, kept in the config. On load, both
''' text boxes are filled through GetMaxSize and GetDeleteMonth. These fall back to 100 and 6 when
''' the stored value is non-numeric or not positive. OK checks that the size is 20 to 10000 and the
''' months are 1 to 24. It then writes both keys, raises OnRefresh, calls Pool.Tools.UpdateImageSize
''' and closes.
''' </summary>
Public Class frm_CapImageSetting
    Private Shared Event OnRefresh()
    Private Sub frm_CapImageSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
    End Sub
    Public Sub LoadData()
        Try
            txtMonth.Text = GetDeleteMonth()
            txtSize.Text = GetMaxSize()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
           
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' If either check fails, the form stays open and neither key is written.
            If Pool.Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtSize, 20, 10000) = False Then Exit Sub
            If Pool.Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtMonth, 1, 24) = False Then Exit Sub
            Pool.Func.WriteConfig("CapturedImage/MaxSize", txtSize.Text.Trim)
            Pool.Func.WriteConfig("CapturedImage/DeleteMonth", txtMonth.Text.Trim)
            ' This is raised only after both keys are saved.
            RaiseEvent OnRefresh()
            Pool.Tools.UpdateImageSize()

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            
        End Try
    End Sub
    Public Shared Function GetMaxSize() As Integer
        Dim size As String = ""
        size = Pool.Func.GetNodeValue("CapturedImage/MaxSize")
        If (IsNumeric(size)) Then
            Dim rintSize As Integer = CInt(size)
            ' A stored "0" or "-5" returns 100, the same as a non-numeric value.
            If (rintSize <= 0) Then
                Return 100
            Else
                Return rintSize
            End If
        Else
            Return 100
        End If
    End Function
    Public Shared Function GetDeleteMonth() As Integer
        Dim month As String = ""
        month = Pool.Func.GetNodeValue("CapturedImage/DeleteMonth")
        If IsNumeric(month) Then
            Dim rint As Integer = CInt(month)
            ' A stored "0" returns 6, and so does an empty value.
            If (rint <= 0) Then
                Return 6
            Else
                Return rint
            End If
        Else
            Return 6
        End If
    End Function
End Class
