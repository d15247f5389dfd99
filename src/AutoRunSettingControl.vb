''' <summary>
''' A user control for settings of an automatic run: an on/off checkbox, an interval text box, and a
''' choice between all terminals and a checked subset of them. LoadConfig reads the values stored
''' under a config path and passes them through the property setters, which also update which
''' controls are enabled. SaveConfig checks the interval and then writes the same values back.
''' Terminal items are shown as "[ID]:Name" strings, and ValueCollection gets each ID back out of
''' the brackets.
''' </summary>
Public Class AutoRunSettingControl

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

#Region "公共属性"

    Public Property IsEnabledText() As String
        Get
            Return chk_EnableOrNot.Text
        End Get
        Set(ByVal value As String)
            chk_EnableOrNot.Text = value
        End Set
    End Property

    Public Property IsEnabled() As Boolean
        Get
            Return chk_EnableOrNot.Checked
        End Get
        Set(ByVal value As Boolean)
            chk_EnableOrNot.Checked = value

            ' Setting Checked to the value it already has raises no CheckedChanged event, so the
            ' handler is called directly to keep the interval and terminal controls in step; it
            ' ignores its arguments.
            chk_EnableOrNot_CheckedChanged(Nothing, Nothing)
        End Set
    End Property

    Public Property IntervalText() As String
        Get
            Return lbl_TimeInterval.Text
        End Get
        Set(ByVal value As String)
            lbl_TimeInterval.Text = value
        End Set
    End Property

    Public Property Interval() As String
        Get
            ' Surrounding spaces are dropped, so the saved interval is the trimmed text.
            Return txt_TimeInterval.Text.Trim
        End Get
        Set(ByVal value As String)
            txt_TimeInterval.Text = value
        End Set
    End Property

    Public Property IsFromSelectedTerminal() As Boolean
        Get
            If rad_SelectedTerminal.Checked Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Both buttons are set so exactly one is checked; either change runs
            ' rad_AllTerminal_CheckedChanged.
            rad_SelectedTerminal.Checked = value
            rad_AllTerminal.Checked = Not value
        End Set
    End Property

    Public WriteOnly Property TerminalIDList() As List(Of String)
        Set(ByVal value As List(Of String))
            ' Builds the list from a copy of the terminal table.
            Dim dt As DataTable = Terminal.TerminalTable.Copy

            Dim allTermin As New Generic.Dictionary(Of String, String)
            For Each dr As DataRow In dt.Rows
                ' For ID "7" named "Gate" the entry is "[7]:Gate". Add throws if the table holds a
                ' TerminalID twice.
                allTermin.Add(dr("TerminalID"), "[" & dr("TerminalID") & "]:" & dr("Name"))
            Next

            Dim selected As List(Of String) = value
            If Not IsNothing(selected) Then
                ' Requested IDs come first, checked, in the given order. IDs missing from the
                ' table are skipped, and removing each one stops a repeated ID from being added
                ' twice.
                For Each TID As String In selected
                    If allTermin.ContainsKey(TID) Then
                        chk_TerminalList.Items.Add(allTermin(TID), True)
                        allTermin.Remove(TID)
                    End If
                Next
            End If

            ' The remaining terminals follow unchecked. Items are never cleared, so each set
            ' appends to the list.
            For Each TID In allTermin
                chk_TerminalList.Items.Add(TID.Value, False)
            Next
        End Set
    End Property

    Public ReadOnly Property ValueCollection() As Generic.Dictionary(Of String, String)
        Get
            Dim Ret As New Generic.Dictionary(Of String, String)
            For Each Value In chk_TerminalList.CheckedItems
                Dim TID As String = Value.ToString
                ' For "[7]:Gate", IndexOf gives 2 and Substring(1, 1) gives "7", which is stored
                ' under key "TID7".
                TID = TID.Substring(1, TID.IndexOf("]") - 1)
                Ret.Add("TID" & TID, TID)
            Next
            Return Ret
        End Get
    End Property

#End Region

#Region "配置"

    ''' <summary>
    ''' Shows the values kept under Path in the config file (IsEnabled, Interval,
    ''' IsFromSelectedTerminal and the ValueCollection entries under TerminalIDList).
    ''' </summary>
    Public Sub LoadConfig(ByVal Path As String)
        ' Any stored value other than "1", including an empty one, reads as False.
        IsEnabled = Pool.Func.GetNodeValue(Path & "/IsEnabled") = "1"
        Interval = Pool.Func.GetNodeValue(Path & "/Interval")
        IsFromSelectedTerminal = Pool.Func.GetNodeValue(Path & "/IsFromSelectedTerminal") = "1"
        TerminalIDList = Pool.Func.GetNodeChildrenValues(Path & "/TerminalIDList")
    End Sub

    ''' <summary>
    ''' Keeps the values under Path. When enabled, the interval must be 1 to 1440 minutes, or
    ''' nothing is written and False is returned.
    ''' </summary>
    Public Function SaveConfig(ByVal Path As String) As Boolean
        ' The interval is checked only when enabled; when disabled, any interval text is saved
        ' unchecked.
        If IsEnabled AndAlso Not Pool.Verify.IsPureNumberInRangeAndNotEmpty(txt_TimeInterval, 1, 1440) Then Return False
        ' Flags are written as "1" or "0", the form LoadConfig compares against.
        Pool.Func.WriteConfig(New Dictionary(Of String, String) From {{"IsEnabled", IIf(IsEnabled, "1", "0")}, {"Interval", Interval},
                                                                        {"IsFromSelectedTerminal", IIf(IsFromSelectedTerminal, "1", "0")}}, Path)
        ' Checked terminals go under the TerminalIDList node, the node LoadConfig reads them from.
        Pool.Func.WriteConfigChildrenValue(ValueCollection, Path & "/TerminalIDList")
        Return True
    End Function

#End Region

#Region "事件"

    Private Sub rad_AllTerminal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad_AllTerminal.CheckedChanged, rad_SelectedTerminal.CheckedChanged
        ' The terminal list and its buttons work only in selected-terminal mode.
        chk_TerminalList.Enabled = rad_SelectedTerminal.Checked
        btn_SelectAll.Enabled = rad_SelectedTerminal.Checked
        btn_SelectNone.Enabled = rad_SelectedTerminal.Checked
    End Sub

    Private Sub btn_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectAll.Click
        Try
            For i As Integer = 0 To chk_TerminalList.Items.Count - 1
                chk_TerminalList.SetItemChecked(i, True)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btn_SelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectNone.Click
        Try
            For i As Integer = 0 To chk_TerminalList.Items.Count - 1
                chk_TerminalList.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub chk_EnableOrNot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_EnableOrNot.CheckedChanged
        lbl_TimeInterval.Enabled = chk_EnableOrNot.Checked
        txt_TimeInterval.Enabled = chk_EnableOrNot.Checked
        ' Turning the auto-run off greys out the interval and the whole terminal group.
        grp_Terminal.Enabled = chk_EnableOrNot.Checked
    End Sub

    Private Sub AutoRunSettingControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The list fills the group minus the radio panel and fixed margins of 42 and 50 pixels;
        ' the buttons sit 2 pixels below it.
        chk_TerminalList.Height = grp_Terminal.Height - pnl_ChooseTerminal.Height - 42
        chk_TerminalList.Width = grp_Terminal.Width - 50
        btn_SelectAll.Top = chk_TerminalList.Top + chk_TerminalList.Height + 2
        btn_SelectNone.Top = btn_SelectAll.Top
    End Sub

#End Region

End Class
