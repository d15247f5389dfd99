''' <summary>
''' Edits the automatic person-sync schedule kept in configuration nodes under
''' "Sync/Person/AutoSyncSetting", either as a single interval (mode 1) or as a list of daily times
''' (mode 2). On load the shared GetAutoSyncSetting reads the nodes into a
''' DBData.PersonAutoSyncSetting, and LoadData copies it into the controls. OK validates the input,
''' writes the time list and the main values back, raises the shared OnRefresh event so listeners
''' can reload, then closes. The Add and Remove buttons keep the time list as "HH:mm" strings, and
''' the checkbox and radio buttons enable the matching panels.
''' </summary>
Public Class frm_Sync
#Region " 事件 "
    ' 定义委托和事件
    Public Delegate Sub OnRefreshEventHandler()
    ''' <summary>
    ''' Shared, so listeners subscribe without a form instance; it is raised only after both
    ''' configuration writes in btnOK_Click succeed.
    ''' </summary>
    Public Shared Event OnRefresh As OnRefreshEventHandler
#End Region

    Private Sub frm_Sync_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Dim data As DBData.PersonAutoSyncSetting = GetAutoSyncSetting()
        chk_AutoSync_EnableOrNot.Checked = data.IsEnabled
        ' When disabled, GetAutoSyncSetting returns early, so mode, interval and times keep their
        ' defaults and are not shown.
        If data.IsEnabled Then
            Select Case data.Mode
                Case DBData.PersonAutoSyncSetting.CheckMode.Interval
                    rad_AutoSync_Mode1.Checked = True
                    txt_Mode1_TimeInterval.Text = data.Interval

                Case Else
                    rad_AutoSync_Mode2.Checked = True
                    ' Stored times come back as today's dates and are shown as "HH:mm", the same
                    ' format the Add button uses, so its duplicate check matches loaded entries.
                    For Each _time As Date In data.TimeList
                        Dim time As String = _time.ToString("HH:mm")
                        Me.lstSyncPersonTime.Items.Add(time)
                    Next
            End Select
        End If

    End Sub


    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            If chk_AutoSync_EnableOrNot.Checked AndAlso rad_AutoSync_Mode1.Checked Then
                ' The interval must be numeric and between 1 and 1440; otherwise focus returns to
                ' the textbox and nothing is saved.
                If Not Pool.Verify.IsNumericInRangeAndNotEmpty(txt_Mode1_TimeInterval.Text, 1, 1440) Then
                    txt_Mode1_TimeInterval.Focus()
                    Return
                End If
            End If

            If chk_AutoSync_EnableOrNot.Checked AndAlso rad_AutoSync_Mode2.Checked Then
                If lstSyncPersonTime.Items.Count = 0 Then
                    MessageBox.Show("请添加时间", rad_AutoSync_Mode2.Text)
                    Return
                ElseIf lstSyncPersonTime.Items.Count >= 17 Then
                    MessageBox.Show("最多16个时间点", rad_AutoSync_Mode2.Text)
                    Return
                End If
            End If

            Dim dic As New Dictionary(Of String, String)
            ' Flags are stored as "1" or "0"; GetAutoSyncSetting treats anything but "1" as
            ' disabled.
            dic.Add("IsEnabled", IIf(chk_AutoSync_EnableOrNot.Checked, "1", "0"))

            If chk_AutoSync_EnableOrNot.Checked Then
                dic.Add("Mode", IIf(rad_AutoSync_Mode1.Checked, "1", "2"))

                If rad_AutoSync_Mode1.Checked Then
                    ' Stored trimmed; on reading, a non-numeric value becomes an interval of 0.
                    dic.Add("ExecuteInterval", txt_Mode1_TimeInterval.Text.Trim)

                ElseIf rad_AutoSync_Mode2.Checked Then
                    Dim dic2 As Dictionary(Of String, String) = New Dictionary(Of String, String)
                    Dim Str_Time As String = String.Empty
                    With dic2
                        ' Children are keyed Time1..TimeN in list order, and the colon is dropped,
                        ' so "08:30" is stored as "0830". GetAutoSyncSetting splits that into hour
                        ' 08 and minute 30.
                        For i As Integer = 1 To Me.lstSyncPersonTime.Items.Count
                            Str_Time = Me.lstSyncPersonTime.Items.Item(i - 1)
                            .Add("Time" & i, Str_Time.Replace(":", ""))
                        Next
                    End With
                    ' Written only in mode 2; otherwise the TimeList node is left as it was.
                    Pool.Func.WriteConfigChildrenValue(dic2, "Sync/Person/AutoSyncSetting/TimeList")
                End If
            End If

            Pool.Func.WriteConfig(dic, "Sync/Person/AutoSyncSetting")

            ' Any exception above jumps to the catch, which shows the message and keeps the form
            ' open without raising the event.
            RaiseEvent OnRefresh()

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub chk_AutoSync_EnableOrNot_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_AutoSync_EnableOrNot.CheckedChanged
        pnlAutoSync.Enabled = chk_AutoSync_EnableOrNot.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons, so each panel is enabled exactly when its button is
    ''' checked.
    ''' </summary>
    Private Sub rad_AutoSync_Mode1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rad_AutoSync_Mode1.CheckedChanged, rad_AutoSync_Mode2.CheckedChanged
        pnl_AutoSync_Mode1.Enabled = rad_AutoSync_Mode1.Checked
        pnl_AutoSync_Mode2.Enabled = rad_AutoSync_Mode2.Checked
        If rad_AutoSync_Mode1.Checked Then
            txt_Mode1_TimeInterval.Focus()
            txt_Mode1_TimeInterval.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Any mode other than "2" is read as interval mode. On any exception it logs and returns a
    ''' fresh default object, discarding values already read.
    ''' </summary>
    Public Shared Function GetAutoSyncSetting() As DBData.PersonAutoSyncSetting
        Dim data As New DBData.PersonAutoSyncSetting

        Try
            Dim value As String
            value = Pool.Func.GetNodeValue("Sync/Person/AutoSyncSetting/IsEnabled")
            If value = "1" Then
                data.IsEnabled = True
            Else
                data.IsEnabled = False
                Return data
            End If

            value = Pool.Func.GetNodeValue("Sync/Person/AutoSyncSetting/Mode")
            If value = "2" Then
                data.Mode = DBData.PersonAutoSyncSetting.CheckMode.EveryDay
                Dim list As List(Of String) = Pool.Func.GetNodeChildrenValues("Sync/Person/AutoSyncSetting/TimeList")
                For Each str As String In list
                    ' Each entry needs at least four digits, as "HHmm"; a shorter or non-numeric
                    ' entry throws and falls to the catch.
                    Dim _time As New Date(Now.Year, Now.Month, Now.Day, CInt(str.Substring(0, 2)), CInt(str.Substring(2, 2)), 0)
                    data.TimeList.Add(_time)
                Next

            Else
                data.Mode = DBData.PersonAutoSyncSetting.CheckMode.Interval
                value = Pool.Func.GetNodeValue("Sync/Person/AutoSyncSetting/ExecuteInterval")
                If IsNumeric(value) Then
                    data.Interval = CInt(value)
                Else
                    data.Interval = 0
                End If
            End If

        Catch ex As Exception
            Pool.Func.WriteLog("AutoSyncPerson.LoadConfig", ex.Message)
            Return New DBData.PersonAutoSyncSetting
        End Try

        Return data
    End Function

    Private Sub btnSyncPersonAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnSyncPersonAdd.Click
        If Me.lstSyncPersonTime.Items.Count >= 16 Then
            MessageBox.Show("最多16个时间点", Me.rad_AutoSync_Mode2.Text)
            Return
        End If
        Dim time11 As DateTime = Me.dtp_Mode2_Time1.Value
        Dim time As String = time11.ToString("HH:mm")
        ' If the chosen time is already listed, that entry is selected instead of adding a
        ' duplicate.
        For Each str As String In lstSyncPersonTime.Items
            If str = time Then
                lstSyncPersonTime.SelectedItem = str
                Return
            End If
        Next
        lstSyncPersonTime.Items.Add(time)
        lstSyncPersonTime.SelectedItem = time
    End Sub

    Private Sub btnSyncPersonRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnSyncPersonRemove.Click
        Dim intIndex As Integer = lstSyncPersonTime.SelectedIndex
        If intIndex < 0 Then
            MessageBox.Show("请选择记录", Me.rad_AutoSync_Mode2.Text)
            Return
        End If
        lstSyncPersonTime.Items.RemoveAt(intIndex)
        ' Keeps a selection after removal: the item now at the same index, or the previous one
        ' when the last was removed. For example, removing index 2 of 3 leaves 2 items and selects
        ' index 1.
        If lstSyncPersonTime.Items.Count > intIndex Then
            lstSyncPersonTime.SelectedIndex = intIndex
        Else
            If lstSyncPersonTime.Items.Count > 0 Then
                lstSyncPersonTime.SelectedIndex = intIndex - 1
            End If
        End If
    End Sub

    Private Sub btnExecuteSyncNow_Click(sender As System.Object, e As System.EventArgs) Handles btnExecuteSyncNow.Click
        ' Runs without saving the form first, so unsaved edits are not applied.
        AutoSyncPersonControl.ExecuteAtOnce()
    End Sub

End Class
