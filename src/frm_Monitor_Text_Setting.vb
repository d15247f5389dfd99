Imports System.Windows.Forms
Imports System.Collections.Generic

''' <summary>
''' 实时文字监控的设置：显示的最大记录数、最新记录是否显示在顶部、监控的事件、声音报警的事件和事件颜色。
''' 写入配置 MonitorText/*，事件颜色写入数据库（与图片监控共用）。
''' </summary>
Public Class frm_Monitor_Text_Setting

#Region "属性"

    ''' <summary>
    ''' Each selector is built with an empty string argument; the constructor puts it into its tab,
    ''' the Load handler fills it from the config, and btn_OK_Click reads it back.
    ''' </summary>
    Private EventSelector_Activated As New SemacEventSelectorControl("")
    Private EventSelector_Alarm As New SemacEventSelectorControl("")
    Private EventColorCtr As New SemacEventColorControl

#End Region

    Public Sub New()
        InitializeComponent()

        ' Fill docking lets each control cover its whole tab page; the controls already exist from
        ' field initialisation, so they can be added right after InitializeComponent.
        EventSelector_Activated.Dock = DockStyle.Fill
        EventSelector_Alarm.Dock = DockStyle.Fill
        EventColorCtr.Dock = DockStyle.Fill
        Tab_ActivatedEvent.Controls.Add(EventSelector_Activated)
        Tab_AlarmEvent.Controls.Add(EventSelector_Alarm)
        Tab_EventColor.Controls.Add(EventColorCtr)
    End Sub

#Region "方法"

    Private Sub frm_Monitor_Text_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            EventColorCtr.EventColor = DBStore.LoadRealtimeImageEventColor

            ' 与 frm_Monitor_Text.ApplyConfig 相同：没有或不是数字时为 20 条。
            Dim s As String = Pool.Func.GetNodeValue("MonitorText/MaxRecordAmount")
            ' A stored number outside the up-down control's Minimum to Maximum range makes setting
            ' Value throw; the catch then shows the message and the two event selectors below stay
            ' unfilled.
            nup_MaxRecordAmount.Value = If(IsNumeric(s), CInt(s), 20)
            ' Only the exact string "1" checks the box; a missing node leaves it unchecked.
            chk_LogShownAtTop.Checked = Pool.Func.GetNodeValue("MonitorText/LogShownAtTop") = "1"

            EventSelector_Activated.Value = Pool.Func.GetNodeChildrenValues("MonitorText/ActivatedEvent")
            EventSelector_Alarm.Value = Pool.Func.GetNodeChildrenValues("MonitorText/AlarmEvent")
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim dics As New Dictionary(Of String, String)
        ' Value is a Decimal and is stored in its string form, e.g. 50 becomes "50".
        dics.Add("MaxRecordAmount", nup_MaxRecordAmount.Value)
        dics.Add("LogShownAtTop", IIf(chk_LogShownAtTop.Checked, "1", "0"))

        Try
            ' The four writes run in order with no rollback: if a later one throws, the earlier
            ' ones are already saved, the error is shown and the form stays open.
            Pool.Func.WriteConfig(dics, "MonitorText")
            Pool.Func.WriteConfigChildrenValue(EventSelector_Activated.ValueCollection(), "MonitorText/ActivatedEvent")
            Pool.Func.WriteConfigChildrenValue(EventSelector_Alarm.ValueCollection(), "MonitorText/AlarmEvent")
            DBStore.UpdateRealtimeImageEventColor(EventColorCtr.EventColor)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' DialogResult is set before Close, so the caller's ShowDialog returns OK only after every
        ' write succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
