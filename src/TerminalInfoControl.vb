' A user control that shows one terminal's details as a two-column name/value list. The
' constructor adds ten fixed rows, each with an empty value cell, then SetVaue fills those cells
' from a TerminalEntity, or blanks them through Clear when given Nothing. IsEmpty judges the whole
' display by the terminal ID cell alone. The resize handler keeps the value column stretched to
' the control's width.
Imports SemacV14.Entity

Public Class TerminalInfoControl
#Region "instantiate items"
    ''' <summary>
    ''' Rows are kept as fields so SetVaue and Clear can write each value cell directly at
    ''' SubItems(1), without looking rows up in ListView1.
    ''' </summary>
    Dim TerminalIDItem As New ListViewItem("终端机编号")
    Dim MacAddressItem As New ListViewItem("Mac地址")
    Dim ModelNameItem As New ListViewItem("模块名称")
    Dim SerialNumberItem As New ListViewItem("序列号")
    Dim RegisteredUserItem As New ListViewItem("已注册用户")
    Dim MaxUserCapacityItem As New ListViewItem("最大可注册")
    Dim FirmwareVersionItem As New ListViewItem("韧体版本")
    Dim CurrentDefenseStateItem As New ListViewItem("保全状态")
    Dim FireAlarmDetectionItem As New ListViewItem("火警侦测")
    Dim CurrentFireAlarmInputState As New ListViewItem("当前火警输入状态")
#End Region

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim img As New ImageList()
        ' Small-image height sets the row height in details view, so rows are 16 pixels tall while
        ' the 1-pixel width adds almost no indent.
        img.ImageSize = New Size(1, 16) '分别是宽度和高度
        ListView1.SmallImageList = img

        ' This empty sub-item creates index 1, which SetVaue, Clear and IsEmpty all use; without
        ' it those accesses would be out of range.
        TerminalIDItem.SubItems.Add("")
        ListView1.Items.Add(TerminalIDItem)
        MacAddressItem.SubItems.Add("")
        ListView1.Items.Add(MacAddressItem)
        ModelNameItem.SubItems.Add("")
        ListView1.Items.Add(ModelNameItem)
        SerialNumberItem.SubItems.Add("")
        ListView1.Items.Add(SerialNumberItem)
        RegisteredUserItem.SubItems.Add("")
        ListView1.Items.Add(RegisteredUserItem)
        MaxUserCapacityItem.SubItems.Add("")
        ListView1.Items.Add(MaxUserCapacityItem)
        FirmwareVersionItem.SubItems.Add("")
        ListView1.Items.Add(FirmwareVersionItem)
        CurrentDefenseStateItem.SubItems.Add("")
        ListView1.Items.Add(CurrentDefenseStateItem)
        FireAlarmDetectionItem.SubItems.Add("")
        ListView1.Items.Add(FireAlarmDetectionItem)
        CurrentFireAlarmInputState.SubItems.Add("")
        ListView1.Items.Add(CurrentFireAlarmInputState)

        ListView1.Dock = DockStyle.Fill
        SetLang()
    End Sub

    Public Sub SetVaue(ByVal En As TerminalEntity)
        ' Passing Nothing blanks every row, so the previous terminal's values are not left on
        ' screen.
        If Not IsNothing(En) Then
            TerminalIDItem.SubItems(1).Text = En.TerminalID.ToString
            MacAddressItem.SubItems(1).Text = En.MacAddress
            ModelNameItem.SubItems(1).Text = En.ModelName
            SerialNumberItem.SubItems(1).Text = En.SerialNo
            RegisteredUserItem.SubItems(1).Text = En.RegisteredUserNo.ToString
            MaxUserCapacityItem.SubItems(1).Text = En.MaxUserCapacity.ToString
            FirmwareVersionItem.SubItems(1).Text = En.FirmwareVersion
            CurrentDefenseStateItem.SubItems(1).Text = En.CurrentDefenseState.ToString
            FireAlarmDetectionItem.SubItems(1).Text = En.FireAlarmDetection.ToString
            CurrentFireAlarmInputState.SubItems(1).Text = En.CurrentFireAlarmInputState.ToString
        Else
            Clear()
        End If
    End Sub

    Public ReadOnly Property IsEmpty() As Boolean
        Get
            ' Only the terminal ID cell is checked, so this is True before the first SetVaue and
            ' after Clear.
            If String.IsNullOrEmpty(TerminalIDItem.SubItems(1).Text) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Property DescriptionTitle() As String
        Get
            Return lbl_Description.Text
        End Get
        Set(ByVal Value As String)
            lbl_Description.Text = Value
        End Set
    End Property


    Private Sub Clear()
        TerminalIDItem.SubItems(1).Text = ""
        MacAddressItem.SubItems(1).Text = ""
        ModelNameItem.SubItems(1).Text = ""
        SerialNumberItem.SubItems(1).Text = ""
        RegisteredUserItem.SubItems(1).Text = ""
        MaxUserCapacityItem.SubItems(1).Text = ""
        FirmwareVersionItem.SubItems(1).Text = ""
        CurrentDefenseStateItem.SubItems(1).Text = ""
        FireAlarmDetectionItem.SubItems(1).Text = ""
        CurrentFireAlarmInputState.SubItems(1).Text = ""
    End Sub

    Private Sub TerminalInfoControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Example: a control 400 wide with a 100-wide name column gives a value column of 295.
        ValueColumn.Width = Me.Width - NameColumn.Width - 5
    End Sub
    ''' <summary>
    ''' Because this overwrites lbl_Description, calling it after DescriptionTitle was set replaces
    ''' that title.
    ''' </summary>
    Public Sub SetLang()
        lbl_Description.Text = "终端机信息"

        NameColumn.Text = "项"
        ValueColumn.Text = "值"
    End Sub
End Class
