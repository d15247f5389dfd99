' Lets an operator create or edit one person's record, including card, doors, floors, photo and
' two fingerprint templates. The constructor fills the fixed choice lists and builds the door tree
' and floor list. Load opens the fingerprint scanner and, in edit mode, pulls the person's doors,
' photo, templates and floor data from DBStore. btnOK_Click copies the form into an Owner and adds
' or updates it with any held templates, while btnUpload_Click builds a smaller Owner and sends it
' through the door tree. IsAdd, Did, LiftGroup and, for editing, the text boxes and card state
' must be set by the caller before Load runs, since Load reads them.
Option Explicit On
Imports System.Math
Imports Solledex.ExeCommand
Imports Solledex.DBData
Imports Solledex.DBStore
Imports Suprema
Imports Pool
Imports Pool.Verify

Public Class frm_OwnerAdd

    ''' <summary>
    ''' True means a new person. A caller sets False before showing the form, which switches Load to
    ''' reading stored data and btnOK_Click to UpdateOwner.
    ''' </summary>
    Public IsAdd As Boolean = True

    ''' <summary>
    ''' Set once from the constructor argument and written to Owner.DepType on save.
    ''' </summary>
    Private PType As Para.TypeOfPerson

    '控件
    Private DoorCtr As DoorTreeControl
    ''' <summary>
    ''' Added empty by ini and filled only in edit mode by Load.
    ''' </summary>
    Private FloorCtr As FloorListControl = Nothing
    ''' <summary>
    ''' Written to Owner.Department on save and stays empty unless the caller assigns it.
    ''' </summary>
    Public Did As String = String.Empty

    ''' <summary>
    ''' These are Shared, so they belong to the class rather than to one open form. Fp01 and Fp02
    ''' are cleared by New and saved and uploaded whenever they are not Nothing.
    ''' </summary>
    Public Shared m_ScannerManager As UFScannerManager
    Public Shared m_Scanner As UFScanner
    Public Shared m_strError As String
    Public Shared Fp01 As Byte() = Nothing
    Public Shared Fp02 As Byte() = Nothing

    ''' <summary>
    ''' Shared like the fields above, and set only in edit mode by Load from the ID and name boxes.
    ''' </summary>
    Public Shared UserID_finger As ULong, UserName_finger As String

    ''' <summary>
    ''' Set True when a picture is chosen, taken, read from an ID card or removed. Only then does
    ''' btnOK_Click put picture bytes into Owner.Photo, and the flag is also passed to UpdateOwner.
    ''' </summary>
    Dim IsPhotoChanged As Boolean = False
    Dim Isfinger1Changed As Boolean = False
    ''' <summary>
    ''' Holds the card number as loaded in edit mode and stays empty in add mode. A save checks for
    ''' a duplicate only when the number differs from this, and btnChangeCardNo_Click ignores an
    ''' unchanged entry.
    ''' </summary>
    Dim OriginalCardNo As String = String.Empty

    ''' <summary>
    ''' In edit mode Load passes this to DBStore.GetFloorAccession to fill the floor list. A save
    ''' computes a fresh group ID for Owner.LiftGroup instead of reading this field.
    ''' </summary>
    Public LiftGroup As Integer = 0
    ''' <summary>
    ''' InitializeComponent must run first so the combo boxes and tab pages exist before ini fills
    ''' them.
    ''' </summary>
    Sub New(ByVal PersonType As Para.TypeOfPerson)

        InitializeComponent()

        PType = PersonType
        Fp01 = Nothing : Fp02 = Nothing '不带上一个人员的指纹

        ini()


    End Sub

    ''' <summary>
    ''' Runs from the constructor, before Load, so Load can count on DoorCtr and FloorCtr existing.
    ''' </summary>
    Sub ini()

        ' The item order fixes the numbers saved as CardState: 0 closed, 1 normal, 2 reported lost
        ' and 3 cancelled. Load and the lost, release and cancel buttons all work by these
        ' indexes, and a new person starts at 1.
        With cmbCardState.Items
            .Add("关闭")
            .Add("正常")
            .Add("挂失")
            .Add("销户")
            cmbCardState.SelectedIndex = 1
        End With


        ' Index 0 is no and 1 is yes. The two SelectedIndexChanged handlers keep the lists
        ' opposite, so the form starts as owner yes, renter no.
        cmbIsOwner.Items.Add("否")
        cmbIsOwner.Items.Add("是")
        cmbIsRenter.Items.Add("否")
        cmbIsRenter.Items.Add("是")
        cmbIsOwner.SelectedIndex = 1
        cmbIsRenter.SelectedIndex = 0

        ' Sex is saved as SelectedIndex + 1, so 男 gives 1, 女 gives 2 and no choice gives 0.
        cmbSex.Items.Add("男")
        cmbSex.Items.Add("女")

        ' Nation and birth place are saved through Text rather than the index.
        With cmbNation.Items
            .Add("汉")
            .Add("壮")
            .Add("回")
            .Add("藏")
            .Add("维吾尔")
            .Add("苗")
            .Add("满")
        End With

        With cmbBirthPlace.Items
            .Add("江苏南京")
            .Add("江苏苏州")
            .Add("江苏无锡")
            .Add("江苏南通")
            .Add("江苏扬州")
            .Add("江苏徐州")
            .Add("江苏常州")
            .Add("江苏盐城")
            .Add("江苏常熟")
            .Add("江苏镇江")
            .Add("江苏泰州")
            .Add("江苏宿迁")
        End With

        ' The defaults run from 00:00 to 23:59 today. Both pickers stay disabled until
        ' chkCheckExpire is ticked.
        dtpCardExpireFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpCardExpireTo.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 0)

        ' Lets queued window messages run before the door tree is built and loaded.
        Application.DoEvents()

        ' LoadData fills the tree here. In edit mode Load then ticks the person's doors with
        ' SetValue, and on save GetValue returns the ticked list.
        DoorCtr = New DoorTreeControl(Para.TypeOfDoor.UserWay)
        With DoorCtr
            .Dock = DockStyle.Fill
            Tab_Door.Controls.Add(DoorCtr)
            .LoadData()
        End With

        FloorCtr = New FloorListControl(False, FloorListControl.FType.Mifare)
        FloorCtr.Dock = DockStyle.Fill
        Tab_Floor.Controls.Add(FloorCtr)

    End Sub

    ''' <summary>
    ''' Releases the scanner library opened in Load. m_ScannerManager is Shared, so the manager
    ''' created by the latest Load is the one released.
    ''' </summary>
    Private Sub frm_OwnerAdd_unLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        m_ScannerManager.Uninit()
    End Sub

    ''' <summary>
    ''' Opens the scanner, then lays out the buttons for add or edit mode. In edit mode it also
    ''' loads the person's doors, photo, templates and floors.
    ''' </summary>
    Private Sub frm_OwnerAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mRet As UFS_STATUS

        ' If Init fails or no scanner is found, the message is shown and Load goes on with the
        ' add/edit setup below without a scanner.
        m_ScannerManager = New UFScannerManager(Me)
        ' Reset so that only a scanner found by this Init is left in m_Scanner. When several are
        ' listed, the first one is taken.
        m_Scanner = Nothing

        Cursor.Current = Cursors.WaitCursor
        mRet = m_ScannerManager.Init()
        Cursor.Current = Me.Cursor
        If (mRet <> UFS_STATUS.UFS_OK) Then
            UFScanner.GetErrorString(mRet, m_strError)
            MessageBox.Show(m_strError, "指纹程序初始化失败")
        ElseIf (m_ScannerManager.Scanners.Count = 0) Then
            MessageBox.Show("无可用指纹录入仪", "指纹设备连接失败")
        Else
            m_Scanner = m_ScannerManager.Scanners.Item(0)
        End If

        ' In add mode Cancel takes the place of the lost button, and the card-state buttons, which
        ' act on an existing person, are hidden.
        If IsAdd Then
            Text = "新建人员 "

            btnCancel.Location = btnLose.Location
            btnCancel.Visible = True
            btnLose.Visible = False
            btnReleaseLose.Visible = False
            btnDispose.Visible = False
            btnChangeCardNo.Visible = False
        Else
            ' Read before any other step, so OriginalCardNo holds the number the caller put in.
            OriginalCardNo = txtCardNo.Text.Trim()
            Text = "修改"

            txtUserID.Enabled = False
            btnGetUserID.Visible = False

            ' A stored card number is locked and can then change only through
            ' btnChangeCardNo_Click. An edited person with no card can still type or read one.
            If Not String.IsNullOrEmpty(txtCardNo.Text) Then
                txtCardNo.Enabled = False
                btnReadCardNo.Visible = False
            End If

            lblCardStateTip.Visible = True

            ' The buttons follow the card state. Normal (1) hides the tip and disables card change
            ' and release, lost (2) disables upload, cancelled (3) also disables card change, lost
            ' and release, and closed (0) changes nothing.
            Select Case cmbCardState.SelectedIndex
                Case 1
                    lblCardStateTip.Visible = False
                    btnChangeCardNo.Enabled = False
                    btnReleaseLose.Enabled = False
                Case 2
                    btnUpload.Enabled = False
                Case 3
                    btnUpload.Enabled = False
                    btnChangeCardNo.Enabled = False
                    btnLose.Enabled = False
                    btnReleaseLose.Enabled = False
                Case Else
            End Select

            Try
                Application.DoEvents()
                ' CULng throws on an empty or non-numeric ID. The Catch shows the message and
                ' skips the rest of the loading, leaving doors, photo, templates and floors empty.
                Dim UserID As ULong = CULng(txtUserID.Text)
                UserID_finger = UserID
                UserName_finger = txtUserName.Text
                Dim accessList As List(Of Integer) = DBStore.GetAccessibleDoorListByUserID(UserID)
                DoorCtr.SetValue(accessList)
                pic_Image.Image = DBStore.GetOwnerPhotoByUserID(CULng(txtUserID.Text.Trim))
                If Not IsNothing(pic_Image.Image) Then
                    lbl_NoPhoto.Visible = False
                End If
                ' Loaded into the Shared fields, so a save or upload without new scans writes the
                ' stored templates back.
                Fp01 = DBStore.GetOwnerFinger1ByUserID(CULng(txtUserID.Text.Trim))
                Fp02 = DBStore.GetOwnerFinger2ByUserID(CULng(txtUserID.Text.Trim))

                Dim LiftGroup_list As Byte()
                LiftGroup_list = DBStore.GetFloorAccession(Me.LiftGroup)
                If CObj(LiftGroup_list) Is System.DBNull.Value Then

                Else
                    FloorCtr.SetValueForWrite(LiftGroup_list)
                End If


            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Requires an ID from 1 to PubDefine.MaxUserID and a non-empty name. It then copies the form
    ''' into an Owner and writes it; on any exception the message is shown and the form stays open.
    ''' The card-state buttons call this to save their change.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If IsPureNumberInRangeAndNotEmpty(txtUserID, 1, PubDefine.MaxUserID) Then

            If IsNotEmptyInTextBox(txtUserName) Then

                Try
                    Dim stOwner As New Owner

                    With stOwner
                        .Department = Did
                        .DepType = PType
                        .UserID = txtUserID.Text
                        .UserName = txtUserName.Text.Trim
                        .CardNo = txtCardNo.Text.Trim
                        ' Only the end of the expiry window is saved here; the start goes only
                        ' into btnUpload_Click.
                        .CardExpireDate = dtpCardExpireTo.Value
                        .Sex = cmbSex.SelectedIndex + 1
                        .CheckExpire = chkCheckExpire.Checked
                        .PersonalPassword = txtPersonalPassword.Text.Trim

                        ' An empty birth date leaves Owner.BirthDate at whatever value Owner gives
                        ' it.
                        If Not String.IsNullOrEmpty(txtBirthDate.Text) Then
                            .BirthDate = txtBirthDate.Text.Trim
                        End If

                        .Nation = cmbNation.Text
                        .BirthPlace = cmbBirthPlace.Text
                        .PersonalPhone = txtPersonalPhone.Text.Trim
                        .FamilyPhone = txtFamilyPhone.Text.Trim
                        .IsOwner = (cmbIsOwner.SelectedIndex <> 0)
                        .IsRenter = (cmbIsRenter.SelectedIndex <> 0)

                        ' The list index is stored as it stands, with 0 to 3 as set in ini.
                        .CardState = cmbCardState.SelectedIndex

                        .Email = txtEmail.Text.Trim

                        .CredentialNo = txtCredentialNo.Text.Trim

                        ' Photo is set only when the picture changed. A removed picture leaves
                        ' Photo unset, and UpdateOwner still receives IsPhotoChanged as True.
                        If Not IsNothing(pic_Image.Image) Then
                            If IsPhotoChanged Then
                                .Photo = Tools.ImageToBytesArray(pic_Image.Image)
                            End If

                        End If

                        .DoorList = DoorCtr.GetValue()

                        ' The floor choice is turned into a group ID through DBStore on each save,
                        ' from the selected floor data and its text form.
                        .LiftGroup = DBStore.GetOneLiftGroupID(FloorCtr.GetFloorData, FloorCtr.GetFloorString)

                    End With

                    ' In add mode the ID must be unused, and so must the card number if one is
                    ' given. Either clash shows a message, selects the box and returns without
                    ' saving.
                    If IsAdd Then
                        'USE personal adding;
                        If DBStore.IsOwnerUserIDInUsing(stOwner.UserID) Then
                            MessageBox.Show("编号已存在", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.txtUserID.SelectAll()
                            Me.txtUserID.Focus()
                            Exit Sub
                        End If

                        If Not String.IsNullOrEmpty(stOwner.CardNo) AndAlso DBStore.IsOwnerCardNoInUsing(stOwner.CardNo) Then
                            MessageBox.Show("卡号已被使用", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.txtCardNo.SelectAll()
                            Me.txtCardNo.Focus()
                            Exit Sub
                        End If

                        ' The templates are written only after AddOwner returns. If it throws,
                        ' nothing more is saved.
                        DBStore.AddOwner(stOwner)
                        If Not IsNothing(Fp01) Then
                            DBStore.AddFinger1(CULng(txtUserID.Text), txtUserName.Text, Fp01)
                        End If

                        If Not IsNothing(Fp02) Then
                            DBStore.AddFinger2(CULng(txtUserID.Text), txtUserName.Text, Fp02)
                        End If

                    Else
                        'USE personal modify;
                        If OriginalCardNo <> stOwner.CardNo Then


                            ' This check runs only when the number changed, so a person keeping
                            ' their own card does not match themselves. A cleared card skips the
                            ' check.
                            If (Not String.IsNullOrEmpty(stOwner.CardNo)) AndAlso DBStore.IsOwnerCardNoInUsing(stOwner.CardNo) Then
                                MessageBox.Show("卡号已存在")
                                Me.txtCardNo.Focus()
                                Me.txtCardNo.SelectAll()
                                Exit Sub
                            End If
                        End If

                        DBStore.UpdateOwner(stOwner, IsPhotoChanged)
                        If Not IsNothing(Fp01) Then
                            DBStore.mdfFinger1(CULng(txtUserID.Text), txtUserName.Text, Fp01)
                        End If

                        If Not IsNothing(Fp02) Then
                            DBStore.mdfFinger2(CULng(txtUserID.Text), txtUserName.Text, Fp02)
                        End If
                    End If

                    ' OK is returned only after every write has succeeded.
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()

                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sends the card, state, expiry window, password, floor group and any held templates through
    ''' DoorCtr.UploadPersonToTerminal, without writing to DBStore. CUInt throws on a missing or
    ''' out-of-range ID, and the message appears with the button's caption.
    ''' </summary>
    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Dim P As Owner

        Try
            P = New Owner

            With P
                .CardNo = txtCardNo.Text.Trim
                .UserID = CUInt(txtUserID.Text.Trim)
                .UserName = txtUserName.Text.Trim
                .CheckExpire = chkCheckExpire.Checked

                .CardState = Me.cmbCardState.SelectedIndex
                .CardExpireFrom = Me.dtpCardExpireFrom.Value
                .CardExpireDate = Me.dtpCardExpireTo.Value
                .PersonalPassword = Me.txtPersonalPassword.Text.Trim
                .LiftGroup = DBStore.GetOneLiftGroupID(FloorCtr.GetFloorData, FloorCtr.GetFloorString)

                ' Templates are copied only when held; otherwise the Owner's own template fields
                ' are left as they are.
                If Fp01 IsNot Nothing Then
                    .Fp01 = Fp01
                End If

                If Fp02 IsNot Nothing Then
                    .Fp02 = Fp02
                End If

            End With

            DoorCtr.UploadPersonToTerminal(P)
        Catch ex As Exception
            MessageBox.Show(ex.Message, btnUpload.Text)
        End Try

    End Sub

    Private Sub btn_RemovePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemovePicture.Click
        If Not IsNothing(pic_Image.Image) Then
            pic_Image.Image = Nothing
            ' A change is marked only when a picture was there, so pressing remove on an empty box
            ' does not flag the photo for saving.
            IsPhotoChanged = True
        End If
        lbl_NoPhoto.Visible = True
    End Sub

    Private Sub btn_SelectPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectPicture.Click
        Dim FileBrowser As BrowseImageBox

        Try
            FileBrowser = New BrowseImageBox

            If FileBrowser.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' For an oversized file the handler ends and the current picture stays.
                If Tools.IsImageTooLarge(FileBrowser.FileName, True) Then Exit Sub

                ' The file is read into memory, so it is not held open by the image.
                Dim OldImage As System.Drawing.Image = pic_Image.Image
                pic_Image.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(FileBrowser.FileName)))
                ' The previous image is disposed only after the new one is in place.
                If OldImage IsNot Nothing Then OldImage.Dispose()
                lbl_NoPhoto.Visible = False

                IsPhotoChanged = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the picture is cleared, but IsPhotoChanged keeps whatever value it had.
            pic_Image.Image = Nothing
            lbl_NoPhoto.Visible = True

        End Try
    End Sub

    Private Sub btn_FromCamera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FromCamera.Click
        Dim mGrabCameraImage As GrabCameraImage

        Try
            mGrabCameraImage = New GrabCameraImage

            If mGrabCameraImage.ShowDialog = Windows.Forms.DialogResult.OK Then
                If Not IsNothing(mGrabCameraImage.Image) Then
                    ' The camera image is taken only when the dialog returns OK and has an image.
                    pic_Image.Image = mGrabCameraImage.Image
                    lbl_NoPhoto.Visible = False

                    IsPhotoChanged = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            pic_Image.Image = Nothing
            lbl_NoPhoto.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' The pickers can be edited only while expiry checking is on, but their values are still saved
    ''' and uploaded when it is off.
    ''' </summary>
    Private Sub chkCheckExpire_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckExpire.CheckedChanged
        dtpCardExpireTo.Enabled = chkCheckExpire.Checked
        dtpCardExpireFrom.Enabled = chkCheckExpire.Checked
    End Sub

    ''' <summary>
    ''' A failed read returns Nothing, with the reason in errmsg. On success the ID number, nation,
    ''' name, sex and photo overwrite the form, and the photo counts as changed only when the card
    ''' has one.
    ''' </summary>
    Private Sub btnReadIDCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadIDCard.Click

        Try
            Dim errmsg As String = String.Empty
            Dim IDEntity As Pool.IDCard.IDEntity = Pool.IDCard.Read(errmsg)

            If IsNothing(IDEntity) Then
                MessageBox.Show(errmsg)
                Exit Sub
            Else
                With IDEntity
                    txtCredentialNo.Text = .IDNo
                    cmbNation.Text = .Nation
                    txtUserName.Text = .UserName
                    cmbSex.Text = .Sex
                    pic_Image.Image = .Photo
                    lbl_NoPhoto.Visible = False
                    If .Photo IsNot Nothing Then IsPhotoChanged = True
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' ReadCardNo reports success by its return value and fills CardNo or Msg by reference. The box
    ''' changes only on success.
    ''' </summary>
    Private Sub btnReadCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardNo.Click
        Dim CardNo, Msg As String
        CardNo = String.Empty
        Msg = String.Empty

        If MifareCenter.ReadCardNo(CardNo, Msg) = False Then
            MessageBox.Show(Msg)
            Exit Sub
        End If

        txtCardNo.Text = CardNo
    End Sub

    Private Sub btnGetUserID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserID.Click

        Try
            ' Only fills the box. Whether the ID is in use is checked again on save.
            txtUserID.Text = DBStore.GetOneAvailableUserID()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the state to cancelled (3) and passes the ID to ExeCommand.DeleteUser, then saves
    ''' through btnOK_Click, which closes the form on success. The index must be set first because
    ''' btnOK_Click reads it.
    ''' </summary>
    Private Sub btnDispose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispose.Click
        Try
            Me.cmbCardState.SelectedIndex = 3
            ExeCommand.DeleteUser(New List(Of UInteger) From {CUInt(txtUserID.Text)})
            btnOK_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as btnDispose_Click, but with the lost state (2).
    ''' </summary>
    Private Sub btnLose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLose.Click
        Try
            Me.cmbCardState.SelectedIndex = 2
            ExeCommand.DeleteUser(New List(Of UInteger) From {CUInt(txtUserID.Text)})
            btnOK_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets normal (1), uploads the person with the current card number, then saves.
    ''' btnUpload_Click catches its own errors, so a failed upload still goes on to the save.
    ''' </summary>
    Private Sub btnReleaseLose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReleaseLose.Click
        Try
            Me.cmbCardState.SelectedIndex = 1
            btnUpload_Click(sender, e)
            btnOK_Click(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a new number. An unchanged number, one rejected by Law.IsCardNoInLaw, or one
    ''' already in use ends here. A new number goes into txtCardNo, and the release path uploads and
    ''' saves it, which also sets the state to normal.
    ''' </summary>
    Private Sub btnChangeCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeCardNo.Click
        Try
            Dim InputCardNo As New frmInputCardNo With {.Title = "补卡"}

            If InputCardNo.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Dim NewCardNo As String = InputCardNo.Value

                If NewCardNo = OriginalCardNo Then
                    Exit Sub
                End If


                If Not Law.IsCardNoInLaw(NewCardNo, True) Then
                    Exit Sub
                End If

                If DBStore.IsOwnerCardNoInUsing(NewCardNo) Then
                    MessageBox.Show(NewCardNo & ",卡号已存在")
                    Exit Sub
                End If

                txtCardNo.Text = NewCardNo
                btnReleaseLose_Click(sender, e)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Keeps renter opposite to owner. Setting a list to the index it already has raises no further
    ''' event, so the two handlers stop after one round.
    ''' </summary>
    Private Sub cmbIsRenter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIsRenter.SelectedIndexChanged
        If Me.cmbIsRenter.SelectedIndex = 0 Then
            Me.cmbIsOwner.SelectedIndex = 1
        ElseIf Me.cmbIsRenter.SelectedIndex = 1 Then
            Me.cmbIsOwner.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the renter handler, so choosing owner yes sets renter no and the reverse.
    ''' </summary>
    Private Sub cmbIsOwner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIsOwner.SelectedIndexChanged

        If Me.cmbIsOwner.SelectedIndex = 0 Then
            Me.cmbIsRenter.SelectedIndex = 1
        ElseIf Me.cmbIsOwner.SelectedIndex = 1 Then
            Me.cmbIsRenter.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Opens the first-finger window without waiting for it, and refuses an empty ID. For a new
    ''' person the window's clear button is hidden.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ff1 As New frm_Finger1()
        If String.IsNullOrEmpty(Me.txtUserID.Text) Then
            MessageBox.Show("用户编号不能为空")
        Else
            If IsAdd Then
                ff1.finger_clr.Visible = False
            End If
            ff1.Show()
        End If
    End Sub

    'USE 人员指纹手工录入窗口;
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same as Button1_Click, for the second finger.
        Dim ff2 As New frm_Finger2()
        If String.IsNullOrEmpty(Me.txtUserID.Text) Then
            MessageBox.Show("用户编号不能为空")
        Else
            If IsAdd Then
                ff2.finger_clr.Visible = False
            End If
            ff2.Show()
        End If
    End Sub


    ''' <summary>
    ''' Clears both fingerprints in DBStore and drops the held templates, so a later save writes
    ''' none back. CInt on an empty or non-numeric ID throws before either store call runs.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As EventArgs) Handles Button3.Click
        DBStore.initFinger1(CInt(txtUserID.Text))
        Fp01 = Nothing
        DBStore.initFinger2(CInt(txtUserID.Text))
        Fp02 = Nothing
    End Sub

End Class
