' Groups the commands by terminal ID, adds one AsyncExecuteControl per terminal, and tracks
' unfinished terminals in TIDList. Each AsyncExecuteHelp.OnExecuteFinished report removes a
' terminal ID. When none remain, the form either closes itself, if IsBackground is set (only the
' single-list constructor sets it), or shows a completion caption, and then it runs the success
' callback. Load sets Para.IsBuse and DoClose clears it. Closing before completion raises the
' shared OnStopWorkEvent.
Imports SemacV14.Service

Public Class frm_AsyncExecuteCommand
    Dim IsCompleted As Boolean = False
    Dim _CmdList As List(Of ExecuteArgz)
    ''' <summary>
    ''' Holds each terminal ID, once, whose control has not yet reported finishing.
    ''' </summary>
    Dim TIDList As New List(Of Integer)
    Public Shared Event OnStopWorkEvent()

    ''' <summary>
    ''' This value is copied into each control in AddControl, so TimeOutMiniSecond must be set
    ''' before Load to have any effect.
    ''' </summary>
    Dim _intTimeOut As Integer = 30000
    Property TimeOutMiniSecond As Integer
        Get
            Return _intTimeOut
        End Get
        Set(value As Integer)
            _intTimeOut = value
        End Set
    End Property

    Public IsBackground As Boolean

    Dim mySuccessFunc As Executor.OnSuccessHandler = Nothing
#Region "主处理输入参数的达形式"
    Public Sub New(ExecuteArgzList As List(Of ExecuteArgz))
        InitializeComponent()
        _CmdList = ExecuteArgzList
        IsBackground = True
    End Sub


    Public Sub New(ExecuteArgzList As List(Of ExecuteArgz), H As Executor.OnSuccessHandler)
        InitializeComponent()
        _CmdList = ExecuteArgzList
        mySuccessFunc = H
    End Sub
#End Region

    Private Sub frm_AsyncExecuteCommand_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoClose()


    End Sub

    Private Sub frm_AsyncExecuteCommand_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Removing the handler before adding it keeps it subscribed only once.
        RemoveHandler AsyncExecuteHelp.OnExecuteFinished, AddressOf handleItemFinished
        AddHandler AsyncExecuteHelp.OnExecuteFinished, AddressOf handleItemFinished
        Para.IsBuse = True
        AddControl()

    End Sub
#Region "控件处理实现"

    Public Sub AddControl()
        Try
            ' With an empty list the form completes at once: TIDList is empty, so
            ' handleItemFinished(0) finds a count of 0.
            If _CmdList.Count <= 0 Then
                handleItemFinished(0)
                Return
            End If
            btn_Cancel.Enabled = False
            Application.DoEvents()

            ' For example, commands for terminals 5, 5 and 7 give two controls: one with two
            ' commands for terminal 5 and one for terminal 7, and TIDList becomes {5, 7}.
            Dim dic As New Dictionary(Of Integer, List(Of ExecuteArgz))

            For Each CmdItem As ExecuteArgz In _CmdList

                If Not dic.ContainsKey(CmdItem.TerminalID) Then
                    dic.Add(CmdItem.TerminalID, New List(Of ExecuteArgz))
                End If
                dic.Item(CmdItem.TerminalID).Add(CmdItem)
                If Not TIDList.Contains(CmdItem.TerminalID) Then
                    TIDList.Add(CmdItem.TerminalID)
                End If
            Next
            For Each KVP As KeyValuePair(Of Integer, List(Of ExecuteArgz)) In dic
                Dim ExcuteCtr As New AsyncExecuteControl(KVP.Value, KVP.Key)
                ExcuteCtr.TimeoutMinisecond = _intTimeOut
                pnl_Main.Controls.Add(ExcuteCtr)
            Next
            btn_Cancel.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub handleItemFinished(Tid As Integer)
        ' Reports that arrive before the handle exists, or after it is destroyed, are ignored.
        If Not Me.IsHandleCreated Then
            Return
        End If
        ' The lock serializes finish reports that may arrive from several threads, so the last
        ' removal triggers completion exactly once.
        SyncLock Me
            If TIDList.Contains(Tid) Then
                TIDList.Remove(Tid)
            End If
            If TIDList.Count <= 0 Then
                IsCompleted = True
                ' This call goes to the EventArgs overload, which moves the completion work onto
                ' the UI thread.
                handleItemFinished(Nothing, Nothing)
            End If
        End SyncLock
    End Sub
    Public Sub handleItemFinished(sender As Object, e As System.EventArgs)
        If Not Me.IsHandleCreated Then
            Return
        End If

        If Me.InvokeRequired Then
            ' The method re-enters itself on the UI thread through BeginInvoke, with sender and e
            ' as Nothing.
            Me.BeginInvoke(New System.EventHandler(AddressOf handleItemFinished))
            Return
        End If
        If IsBackground Then
            btn_Cancel_Click(sender, e)
        Else
            ' In foreground mode the form stays open, and the button text and the title both read
            ' "执行完成" (execution complete).
            btn_Cancel.Text = "执行完成"
            Me.Text = btn_Cancel.Text
            btn_Cancel.Focus()
        End If
        If Not IsNothing(mySuccessFunc) Then
            mySuccessFunc.Invoke()
        End If


    End Sub
#End Region

    Private Sub btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cancel.Click
        Try
            DoClose()
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub
    Public Sub DoClose()
        ' OnStopWorkEvent is raised only when the form closes before every terminal has finished.
        If Not IsCompleted Then
            RaiseEvent OnStopWorkEvent()
        End If
        Para.IsBuse = False
        RemoveHandler AsyncExecuteHelp.OnExecuteFinished, AddressOf handleItemFinished
    End Sub
End Class
