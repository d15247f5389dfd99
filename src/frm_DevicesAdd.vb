' Records one maintenance entry for a device. On OK it builds a timestamp from separate date and
' time pickers, rejects it if DevicesWB already holds that device ID with that timestamp, and
' otherwise inserts the row and closes.
Imports Pool

Public Class frm_DevicesAdd
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Dim mytime As String = String.Empty
        ' Takes only the date part of edt_Date and only the time part of edt_Time, joined as
        ' "yyyy-MM-dd HH:mm:ss".
        mytime = edt_Date.Value.ToString("yyyy-MM-dd") + " " + edt_Time.Value.ToString("HH:mm:ss")

        Dim strsql As String = String.Empty
        ' Device ID plus timestamp acts as the duplicate key. Doubling single quotes keeps a quote
        ' in the text from ending the SQL literal.
        strsql = "select top 1 1 from DevicesWB where DeviceID='" + lb_ID.Text.Replace("'", "''") + "' and DeviceDate='" + mytime + "'"
        Dim dt As DataTable = DBCommon.GetDatatable(strsql)
        If dt.Rows.Count > 0 Then
            MsgBox("记录已存在")
            Return
        End If
        ' adddate comes from the server's getdate(), not the client clock.
        strsql = "insert into DevicesWB(DeviceID,DeviceDate,DeviceAddr,DeviceBaoyang,DeviceResult,DeviceBug,DeviceProject,DeviceFactory,DeviceText,adddate,Operator) values ('" + lb_ID.Text.Replace("'", "''") + "','" + mytime + "','" + edt_DeviceAddr.Text.Replace("'", "''") + "','" + edt_DeviceBaoyang.Text.Replace("'", "''") + "','" + edt_DeviceResult.Text.Replace("'", "''") + "','" + edt_DeviceBug.Text.Replace("'", "''") + "','" + edt_DeviceProject.Text.Replace("'", "''") + "','" + edt_DeviceFactory.Text.Replace("'", "''") + "','" + edt_DeviceText.Text.Replace("'", "''") + "',getdate(),'" + Pool.Func.UserName.Replace("'", "''") + "')"
        ' Closes only when exactly one row was affected. Otherwise the form stays open with no
        ' message.
        If 1 = DBCommon.ExecuteNonQuery(strsql) Then
            MsgBox("新增成功")
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Closes without writing anything.
    ''' </summary>
    Private Sub btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cancel.Click
        Me.Close()
    End Sub
End Class
