Imports Pool

''' <summary>
''' Adds a record to GuanggaoWB for the device shown in lb_ID. OK first refuses a second record with
''' the same device and start date, then inserts the form's fields, stamping the add time with the
''' server's getdate() and the operator with Func.UserName.
''' </summary>
Public Class frm_DevicesWBAdd

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        Dim sTimeFrom As String = Me.edt_Date.Value.ToString("yyyy-MM-dd")
        ' Both pickers keep only the date part, so any time of day is dropped and edt_Time
        ' supplies the end date.
        Dim sTimeTo As String = Me.edt_Time.Value.ToString("yyyy-MM-dd")
        Dim sSQL As String = String.Empty
        ' Duplicates are judged on device and start date alone, not on the end date or any other
        ' field.
        sSQL = "select top 1 1 from GuanggaoWB where DeviceID='" & Replace(lb_ID.Text, "'", "''") & "' and DeviceDate='" & sTimeFrom & "'"
        If DBCommon.GetDatatable(sSQL).Rows.Count > 0 Then
            MsgBox("记录已存在")
            Exit Sub
        End If
        sSQL = "insert into GuanggaoWB(DeviceID,DeviceDate,DeviceDateEnd,DeviceMoney,DeviceBaoyang,DeviceBaoyangCorp,DeviceCorp,DeviceLinker,DeviceLinkerTel,DeviceText,adddate,Operator) values ('" & Replace(lb_ID.Text, "'", "''") & "','" & sTimeFrom & "','" & sTimeTo & "','" & Replace(edt_DeviceMoney.Text, "'", "''") & "','" & Replace(edt_DeviceBaoyang.Text, "'", "''") & "','" & Replace(edt_DeviceBaoyangCorp.Text, "'", "''") & "','" & Replace(edt_DeviceCorp.Text, "'", "''") & "','" & Replace(edt_DeviceLinker.Text, "'", "''") & "','" & Replace(edt_DeviceLinkerTel.Text, "'", "''") & "','" & Replace(edt_DeviceText.Text, "'", "''") & "',getdate(),'" & Replace(Func.UserName, "'", "''") & "')"
        ' The form closes only when exactly one row is reported affected; otherwise it stays open
        ' with no message.
        If DBCommon.ExecuteNonQuery(sSQL) = 1 Then
            MsgBox("新增成功")
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes the form without writing anything.
    ''' </summary>
    Private Sub btn_cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub
End Class
