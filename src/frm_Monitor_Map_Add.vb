Imports Pool

''' <summary>
''' 新增或修改电子地图：名称、说明、地图图片和图上的门图标。点击图片上门所在的位置再勾选该门，门图标就放在那里，
''' 也可以拖动到别的位置；取消勾选则拿掉。坐标是图片原始大小下的像素位置。保存后通知打开的地图监控重新载入。
''' </summary>
Public Class frm_Monitor_Map_Add
    ''' <summary>
    ''' The event is Shared, so an open map monitor can subscribe without holding this form
    ''' instance. It is raised only after a save succeeds.
    ''' </summary>
    Public Shared Event OnRefreshEvent()

    ''' <summary>
    ''' The caller sets IsAdd and MapID before showing the form. In edit mode MapID must be numeric,
    ''' because the save step converts it with CInt.
    ''' </summary>
    Public IsAdd As Boolean = True
    Public MapID As String = String.Empty

    ''' <summary>
    ''' Only Browse fills PhotoBytes, and Browse is disabled in edit mode. So on update En.Photo
    ''' stays Nothing.
    ''' </summary>
    Private PhotoBytes As Byte() = Nothing
    ''' <summary>
    ''' This is the last mouse-down position in picture-box coordinates, and it is where the next
    ''' newly checked door is placed. It stays at 0,0 until the picture has been clicked.
    ''' </summary>
    Private ClickPoint As Point = Point.Empty

    ''' <summary>
    ''' Lights：修改时地图上已有的门图标（编辑模式、原始坐标）；新增时为 Nothing。
    ''' </summary>
    Public Sub New(ByVal Lights As List(Of LightControl))
        InitializeComponent()

        ' Existing icons are added here, before Load runs. That lets Load find them with FindLight
        ' and show their doors already checked.
        If Not IsNothing(Lights) Then
            For Each oLight As LightControl In Lights
                AddLight(oLight)
            Next
        End If
    End Sub

    ''' <summary>
    ''' 一个门只能放在一张地图上，已放在其他地图上的门不列出。修改时不能更换图片（UpdateMap 不保存图片）。
    ''' </summary>
    Private Sub frm_Monitor_Map_Add_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            btn_Browse.Enabled = IsAdd
            Dim OtherMapDoors As New List(Of Integer)
            Using dt As DataTable = DBStore.LoadMapPoint("")
                For Each dr As DataRow In dt.Rows
                    If CStr(dr("MapID")) <> MapID Then OtherMapDoors.Add(dr("DoorID"))
                Next
            End Using
            Using dt As DataTable = DBStore.LoadDoor(String.Empty)
                For Each dr As DataRow In dt.Rows
                    If Not OtherMapDoors.Contains(dr("DoorID")) Then
                        lst_Door.Items.Add("[" & dr("DoorID") & "]" & dr("DoorName"), Not IsNothing(FindLight(dr("DoorID"))))
                    End If
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        Try
            Dim FileBrowser As New BrowseImageBox
            If FileBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Tools.IsImageTooLarge(FileBrowser.FileName, True) Then Exit Sub
                PhotoBytes = IO.File.ReadAllBytes(FileBrowser.FileName)
                ' The image is built from the bytes already read, so the saved bytes are exactly
                ' what is displayed and the file is not held open.
                pic_Image.Image = Image.FromStream(New IO.MemoryStream(PhotoBytes))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub pic_Image_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pic_Image.MouseDown
        ClickPoint = e.Location
    End Sub

    Private Sub lst_Door_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lst_Door.ItemCheck
        Dim Item As String = lst_Door.Items(e.Index)
        Dim DoorID As Integer = CInt(Item.Substring(1, Item.IndexOf("]") - 1))
        Dim oLight As LightControl = FindLight(DoorID)
        ' ItemCheck fires before the state changes, which is why NewValue is tested. The FindLight
        ' guard stops a second icon being created for a door that is already placed.
        If e.NewValue = CheckState.Checked AndAlso IsNothing(oLight) Then
            oLight = New LightControl(LightControl.EditMode.Edit, SemacV14.Entity.DoorStatusEntity.BF50AliveType.Normal)
            oLight.DoorID = DoorID
            oLight.DoorName = Item.Substring(Item.IndexOf("]") + 1)
            oLight.Location = ClickPoint
            AddLight(oLight)
        ElseIf e.NewValue = CheckState.Unchecked AndAlso Not IsNothing(oLight) Then
            ' The icon is removed from the picture box before it is disposed, so the save loop and
            ' FindLight no longer see it.
            pic_Image.Controls.Remove(oLight)
            oLight.Dispose()
        End If
    End Sub

    Private Sub AddLight(ByVal oLight As LightControl)
        pic_Image.Controls.Add(oLight)
        ToolTip1.SetToolTip(oLight.pic_Image, oLight.DoorName)
    End Sub

    Private Function FindLight(ByVal DoorID As Integer) As LightControl
        ' Every child of pic_Image is cast to LightControl, so nothing else may be added to the
        ' picture box.
        For Each oLight As LightControl In pic_Image.Controls
            If oLight.DoorID = DoorID Then Return oLight
        Next
        Return Nothing
    End Function

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If String.IsNullOrEmpty(txt_Name.Text.Trim) Then
            MessageBox.Show("请输入地图名称", Text)
            Exit Sub
        End If
        If IsAdd AndAlso IsNothing(PhotoBytes) Then
            MessageBox.Show("请选择地图图片", Text)
            Exit Sub
        End If

        Dim En As New DBData.MapEntity
        En.Name = txt_Name.Text.Trim
        En.Note = txt_Note.Text.Trim
        En.Photo = PhotoBytes
        Dim Points As New List(Of DBData.MapPointEntity)
        For Each oLight As LightControl In pic_Image.Controls
            ' Each icon's Left and Top become the stored X and Y for its door. The result is one
            ' point per door still on the picture.
            Points.Add(New DBData.MapPointEntity With {.DoorID = oLight.DoorID, .X = oLight.Left, .Y = oLight.Top})
        Next

        Try
            If IsAdd Then
                DBStore.AddMap(En, Points)
            Else
                En.MapID = CInt(MapID)
                DBStore.UpdateMap(En, Points)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If saving fails, the form stays open and the refresh event is not raised.
            Exit Sub
        End Try

        ' The event is raised before closing, so listeners reload data that has already been
        ' saved.
        RaiseEvent OnRefreshEvent()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
