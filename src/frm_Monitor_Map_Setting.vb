Imports System.Windows.Forms
Imports System.Collections.Generic

''' <summary>
''' 电子地图监控的设置：门图标大小、图标动画、闪烁时长、是否弹出进出详细信息及其显示时长、抓拍图片面板，
''' 以及联动、声音报警、需手工关闭提示和更新抓拍的事件。写入配置 MonitorMap/*，由 frm_Monitor_Map.ApplyConfig 读取。
''' </summary>
Public Class frm_Monitor_Map_Setting

#Region "属性"

    ''' <summary>
    ''' Each selector sits in its own tab and maps to its own child node under MonitorMap. Only the
    ''' important in/out selector is given a description text.
    ''' </summary>
    Private EventSelector_Activated As New SemacEventSelectorControl("")
    Private EventSelector_Alarm As New SemacEventSelectorControl("")
    Private EventSelector_ImportantInOut As New SemacEventSelectorControl("这些事件弹出的提示框一直显示，直到手工关闭")
    Private EventSelector_CapturedImage As New SemacEventSelectorControl("")

#End Region

    Public Sub New()
        InitializeComponent()

        ' Fill docking makes each selector take up its whole tab page.
        EventSelector_Activated.Dock = DockStyle.Fill
        EventSelector_Alarm.Dock = DockStyle.Fill
        EventSelector_ImportantInOut.Dock = DockStyle.Fill
        EventSelector_CapturedImage.Dock = DockStyle.Fill
        Tab_ActivatedEvent.Controls.Add(EventSelector_Activated)
        Tab_AlarmEvent.Controls.Add(EventSelector_Alarm)
        Tab_ImportantInOutEvent.Controls.Add(EventSelector_ImportantInOut)
        Tab_CapturedImageEvent.Controls.Add(EventSelector_CapturedImage)
    End Sub

#Region "方法"

    ''' <summary>
    ''' 下拉框的序号就是保存的值，默认值与 ApplyConfig 读不到设置时的取值相同。
    ''' </summary>
    Private Sub frm_Monitor_Map_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' A missing or non-numeric value falls back to the given default; for example, no
            ' DoorIconSizeMode selects index 1. An out-of-range index or numeric value throws. The
            ' catch then reports it, and the later fields keep their designer values.
            cbo_DoorIconSize.SelectedIndex = GetValue("DoorIconSizeMode", 1)
            cbo_AnimationType.SelectedIndex = GetValue("DoorIconAnimationType", 0)
            nup_LatchedTime.Value = GetValue("LatchedTime", 5)
            ' Only the stored value 1 counts as checked. Missing, 0 or any other number leaves it
            ' unchecked.
            chk_ShowInOutDetail.Checked = GetValue("ShowInOutDetail", 0) = 1
            nup_TipInterval.Value = GetValue("TipInterval", 5)
            cbo_CapturedImageMode.SelectedIndex = GetValue("ShowCapturedImageMode", 0)
            cbo_CapturedImageSize.SelectedIndex = GetValue("CapturedImageSize", 1)
            nup_CapturedImageAmount.Value = GetValue("CapturedImageAmount", 10)

            ' Each event list is read as the values of the child nodes under its own node,
            ' matching how the save step writes it.
            EventSelector_Activated.Value = Pool.Func.GetNodeChildrenValues("MonitorMap/ActivatedEvent")
            EventSelector_Alarm.Value = Pool.Func.GetNodeChildrenValues("MonitorMap/AlarmEvent")
            EventSelector_ImportantInOut.Value = Pool.Func.GetNodeChildrenValues("MonitorMap/ImportantInOutEvent")
            EventSelector_CapturedImage.Value = Pool.Func.GetNodeChildrenValues("MonitorMap/CapturedImageEvent")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function GetValue(ByVal Name As String, ByVal DefaultValue As Integer) As Integer
        ' For example, "3" returns 3, while "" or "abc" returns DefaultValue. "2.6" passes
        ' IsNumeric, and CInt rounds it to 3.
        Dim s As String = Pool.Func.GetNodeValue("MonitorMap/" & Name)
        Return If(IsNumeric(s), CInt(s), DefaultValue)
    End Function

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' The values are Integer or Decimal and are converted to strings when added. GetValue
        ' parses them back on the next load.
        Dim dics As New Dictionary(Of String, String)
        dics.Add("DoorIconSizeMode", cbo_DoorIconSize.SelectedIndex)
        dics.Add("DoorIconAnimationType", cbo_AnimationType.SelectedIndex)
        dics.Add("LatchedTime", nup_LatchedTime.Value)
        ' Writing "1" or "0" matches the "= 1" test used when loading.
        dics.Add("ShowInOutDetail", IIf(chk_ShowInOutDetail.Checked, "1", "0"))
        dics.Add("TipInterval", nup_TipInterval.Value)
        dics.Add("ShowCapturedImageMode", cbo_CapturedImageMode.SelectedIndex)
        dics.Add("CapturedImageSize", cbo_CapturedImageSize.SelectedIndex)
        dics.Add("CapturedImageAmount", nup_CapturedImageAmount.Value)

        Try
            ' The plain settings are written first, then the four event lists. If any write
            ' throws, the dialog stays open without an OK result.
            Pool.Func.WriteConfig(dics, "MonitorMap")
            Pool.Func.WriteConfigChildrenValue(EventSelector_Activated.ValueCollection(), "MonitorMap/ActivatedEvent")
            Pool.Func.WriteConfigChildrenValue(EventSelector_Alarm.ValueCollection(), "MonitorMap/AlarmEvent")
            Pool.Func.WriteConfigChildrenValue(EventSelector_ImportantInOut.ValueCollection(), "MonitorMap/ImportantInOutEvent")
            Pool.Func.WriteConfigChildrenValue(EventSelector_CapturedImage.ValueCollection(), "MonitorMap/CapturedImageEvent")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
