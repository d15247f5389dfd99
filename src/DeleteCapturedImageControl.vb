' Deletes DoorCaptured rows older than a configured number of months. The check runs once at
' construction and afterwards from an hourly timer, which only acts during hour 0 or hour 11.
' DoWork restarts the timer's hour after each run, and a lock on the instance keeps that restart
' from touching a timer that Disposed has released.
Imports System.Threading
Imports Pool
Imports Pool.Func

Public Class DeleteCapturedImageControl
    Private myTimer As System.Threading.Timer = Nothing
    ''' <summary>
    ''' Retention in months; 6 until LoadData reads the setting, and kept at 6 if that read fails.
    ''' </summary>
    Private DeleteMonth As Int32 = 6

    Dim iInterval As Int32 = 60 * 60 * 1000

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        LoadData()
        myTimer = New System.Threading.Timer(AddressOf IsTimeCome, Nothing, iInterval, iInterval)
        ThreadPool.QueueUserWorkItem(AddressOf DoWork)
    End Sub

    Public Sub LoadData()
        Try
            DeleteMonth = frm_CapImageSetting.GetDeleteMonth
        Catch ex As Exception
            WriteLog("DeleteCapturedImageControl.LoadData", ex.Message)
        End Try
    End Sub

    Public Sub IsTimeCome(ByVal obj As Object)
        Dim Hr As Int32 = DateAndTime.Now.Hour
        ' With hourly ticks, deletion normally happens about twice a day.
        If Hr = 0 OrElse Hr = 11 Then
            DoWork(Nothing)
        End If
    End Sub

    Public Sub DoWork(ByVal obj As Object)
        Try
            ' For example, with 6 months at mid-July, rows stamped at or before mid-January are
            ' deleted.
            Dim MinDate As DateTime = DateAndTime.Now.AddMonths(-DeleteMonth)
            DBCommon.ExecuteNonQuery("delete from DoorCaptured where DateTime<='" & Tools.DateTimeToSQLString(MinDate, CType(0, Tools.DateType)) & "'")
        Catch ex As Exception
            WriteLog("DeleteCapturedImageControl.DoWork", ex.Message)
        Finally
            SyncLock Me
                ' Pushes the next tick a full hour ahead of this run, whether it came from the
                ' timer or from the constructor.
                If myTimer IsNot Nothing Then myTimer.Change(iInterval, iInterval)
            End SyncLock
        End Try
    End Sub

    Private Sub DeleteCapturedImageControl_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        SyncLock Me
            If myTimer IsNot Nothing Then
                myTimer.Dispose()
                myTimer = Nothing
            End If
        End SyncLock
    End Sub
End Class
