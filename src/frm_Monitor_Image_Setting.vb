' Settings dialog for how monitored images are shown. The constructor docks two event selectors
' into their tabs and a color control into a panel. On load, ini fills both scaling combo boxes,
' the event colors come from DBStore, and LoadConfig sets every control from the "MonitorImage"
' config nodes. OK writes the same values back to config and the database, and returns OK only if
' every write succeeds.
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports System.Collections.Generic

Public Class frm_Monitor_Image_Setting


#Region "属性"

    ''' <summary>
    ''' The two selectors map to separate config child lists, ActivatedEvent and AlarmEvent, both on
    ''' load and on save, so swapping them would mix the lists.
    ''' </summary>
    Private WithEvents EventSelector_Alarm As New SemacEventSelectorControl("")
    Private WithEvents EventSelector_Activated As New SemacEventSelectorControl("")
    ''' <summary>
    ''' Its EventColor is an integer-to-integer dictionary, read from DBStore on load and written
    ''' back on OK.
    ''' </summary>
    Private EventColorCtr As New SemacEventColorControl

#End Region

    Public Sub New()
        '类初始化
        InitializeComponent()

        pnl_EventColor.Dock = DockStyle.Fill
        EventSelector_Alarm.Dock = DockStyle.Fill
        EventSelector_Activated.Dock = DockStyle.Fill
        EventColorCtr.Dock = DockStyle.Fill
        Tab_AlarmEvent.Controls.Add(EventSelector_Alarm)
        Tab_ActivatedEvent.Controls.Add(EventSelector_Activated)
        pnl_EventColor.Controls.Add(EventColorCtr)

    End Sub


#Region "方法"

    Private Sub frm_System_Monitor_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' ini must run before LoadConfig because SelectedIndex can only point at items already
            ' present; ini clears first, so calling it again does not duplicate entries.
            ini()

            ' A failure here is reported, but LoadConfig still runs because it sits outside this
            ' Try.
            EventColorCtr.EventColor = DBStore.LoadRealtimeImageEventColor
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        LoadConfig()
    End Sub

    Public Sub ini()

        cbo_Pic_Instance.Items.Clear()
        ' The item order defines the stored display mode: index 0 is auto scaling, 1 proportional,
        ' 2 no scaling.
        cbo_Pic_Instance.Items.Add("自动缩放")
        cbo_Pic_Instance.Items.Add("按比例缩放")
        cbo_Pic_Instance.Items.Add("不缩放")

        cbo_Pic_FromFile.Items.Clear()
        cbo_Pic_FromFile.Items.Add("自动缩放")
        cbo_Pic_FromFile.Items.Add("按比例缩放")
        cbo_Pic_FromFile.Items.Add("不缩放")

    End Sub

    Public Sub LoadConfig()

        Application.DoEvents()

        Try
            Dim s As String
            s = Pool.Func.GetNodeValue("MonitorImage/MaxRecord")
            ' An empty value falls back to 10; text CInt cannot convert, or a value outside the
            ' control's range, throws, and every later setting stays unloaded.
            If String.IsNullOrEmpty(s) = False Then
                nup_Max_Record.Value = CInt(s)
            Else
                nup_Max_Record.Value = 10
            End If

            s = Pool.Func.GetNodeValue("MonitorImage/FromFileImageDisplayMode")
            If String.IsNullOrEmpty(s) = False Then
                ' A stored index outside -1 to 2 throws in the same way.
                cbo_Pic_FromFile.SelectedIndex = CInt(s)
            Else
                cbo_Pic_FromFile.SelectedIndex = 0
            End If

            s = Pool.Func.GetNodeValue("MonitorImage/CapturedImageDisplayMode")
            If String.IsNullOrEmpty(s) = False Then
                cbo_Pic_Instance.SelectedIndex = CInt(s)
            Else
                cbo_Pic_Instance.SelectedIndex = 0
            End If

            s = Pool.Func.GetNodeValue("MonitorImage/ImageDisplayWidth")
            ' Width and height also check IsNumeric, so "abc" falls back to 320 instead of
            ' aborting the load.
            If String.IsNullOrEmpty(s) = False AndAlso IsNumeric(s) = True Then
                num_ImageWidth.Value = CInt(s)
            Else
                num_ImageWidth.Value = 320
            End If
            s = Pool.Func.GetNodeValue("MonitorImage/ImageDisplayHeight")
            If String.IsNullOrEmpty(s) = False AndAlso IsNumeric(s) = True Then
                num_ImageHeight.Value = CInt(s)
            Else
                num_ImageHeight.Value = 320
            End If

            EventSelector_Activated.Value = Pool.Func.GetNodeChildrenValues("MonitorImage/ActivatedEvent")
            EventSelector_Alarm.Value = Pool.Func.GetNodeChildrenValues("MonitorImage/AlarmEvent")

            ' Any type other than realtime selects the captured-image option.
            If Para.GetCapturedImageMonitorType() = eCAPTURED_IMAGE_MONITOR_TYPE.realtime Then
                rad_MonitorRealTime.Checked = True
            Else
                rad_MonitorCapturedImage.Checked = True
            End If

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
        ' Values convert to strings, so a count of 10 is saved as "10". The keys match the nodes
        ' LoadConfig reads, except MonitorType, which is read back through Para.
        dics.Add("MaxRecord", nup_Max_Record.Value)
        dics.Add("FromFileImageDisplayMode", cbo_Pic_FromFile.SelectedIndex)
        dics.Add("CapturedImageDisplayMode", cbo_Pic_Instance.SelectedIndex)
        dics.Add("ImageDisplayWidth", num_ImageWidth.Value)
        dics.Add("ImageDisplayHeight", num_ImageHeight.Value)
        dics.Add("MonitorType", IIf(rad_MonitorRealTime.Checked = True, "0", "1"))

        ' Writes run in order, so a failure partway leaves the earlier writes applied; Return
        ' keeps the dialog open.
        Try
            Pool.Func.WriteConfig(dics, "MonitorImage")
            Pool.Func.WriteConfigChildrenValue(Me.EventSelector_Activated.ValueCollection(), "MonitorImage/ActivatedEvent")
            Pool.Func.WriteConfigChildrenValue(Me.EventSelector_Alarm.ValueCollection(), "MonitorImage/AlarmEvent")

            Dim dic As Dictionary(Of Integer, Integer) = EventColorCtr.EventColor
            DBStore.UpdateRealtimeImageEventColor(dic)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' Reached only after all four writes succeed.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

End Class
