' A two-mode visitor form: it either registers a visitor with companions, a host and photos, or
' records the departure of an existing visit. IsAdd picks the mode and must be set before the form
' loads. Load then sets the title and, in departure mode, hides the editing buttons. Companions
' are held in MinorTbl, which ini builds in the constructor and binds to dgvBelonging.
' btnAddBelonging, btnDeleteBelonging and SetValue fill that table, and btnOK reads it back
' through the grid to build a DBData.Visitor for DBStore.AddVisitor or a card list for
' DBStore.MakeVisitorOut. OwnerID and VisitorID carry the chosen host and the visit being closed
' between handlers.
Imports Pool
Imports Solledex.DBData

Public Class frm_Visitor_Add
    Implements IForm

    ''' <summary>
    ''' True means registration, False means departure. Load reads it once and btnOK and
    ''' dgvBelonging_SelectionChanged test it on every call, so a caller such as btnLeave must set
    ''' it before showing the form.
    ''' </summary>
    Public IsAdd As Boolean = True
    ''' <summary>
    ''' Companion rows behind dgvBelonging. ini creates it and binds it, so it exists before
    ''' SetValue or any button handler runs.
    ''' </summary>
    Private MinorTbl As DataTable = Nothing
    ''' <summary>
    ''' OwnerID stays 0 until btnFindOwner finds a matching owner row, and btnOK refuses to register
    ''' while it is 0. VisitorID is only filled by SetValue and is the key for the departure call
    ''' and photo lookups.
    ''' </summary>
    Private OwnerID As ULong = 0, VisitorID As ULong = 0
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        ini()
        ' Both credential type lists start on index 1, the same index btnReadIDCardV and
        ' btnReadIDCardB select after reading an ID card.
        Me.cmbCredentialType_B.SelectedIndex = 1
        Me.cmbCredentialType_V.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Load runs after the creator has set IsAdd, so the mode chosen by btnLeave takes effect here.
    ''' In departure mode the form becomes a read-only view with only the confirm button left for
    ''' action.
    ''' </summary>
    Private Sub frm_Visitor_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.IsAdd Then
            Me.Text = "访客登记"
        Else
            Me.Text = "访客离开"

            '调整界面
            Me.btnOK.Text = "确认离开"
            ' Hiding these buttons keeps the visit, its cards, companions and photo from being
            ' changed while it is being closed; the card number box is made read-only for the same
            ' reason.
            Me.btnLeave.Visible = False
            Me.btnFindOwner.Visible = False
            Me.btnAccessVisitor.Visible = False
            Me.btnAccessMinor.Visible = False
            Me.btnReadCardNO_V.Visible = False
            Me.btnReadCardNo_B.Visible = False
            Me.btnAddBelonging.Visible = False
            Me.btnDeleteBelonging.Visible = False
            Me.Photo.Visible = False
            Me.txtCardNo_V.ReadOnly = True
        End If
    End Sub
    '用于访客离开
    Public Sub SetValue(ByVal Row As DataGridViewRow)
        ' Loads a visit chosen in the find dialog into the departure view. The row must carry
        ' every named column; any missing column or failed conversion lands in the Catch, which
        ' disables btnOK so a partly loaded visit cannot be closed.
        Try
            With Row
                ' Kept in a field because btnOK passes it to MakeVisitorOut and the photo and
                ' companion queries below key on it.
                VisitorID = CULng(.Cells("ID").Value)
                Me.txtUserName_V.Text = CStr(.Cells("UserName").Value)
                Me.txtCredentialNo_V.Text = CStr(.Cells("CredentialNo").Value)
                Me.cmbCredentialType_V.Text = CStr(.Cells("CredentialTypeString").Value)
                Me.cmbSex_V.Text = CStr(.Cells("Sex").Value)
                Me.numAmount.Value = CDec(.Cells("TotalNumber").Value)
                Me.txtReason_V.Text = CStr(.Cells("Reason").Value)
                Me.txtWorkUnit_V.Text = CStr(.Cells("WorkUnit").Value)
                Me.txtAddress_V.Text = CStr(.Cells("Address").Value)
                Me.cmbCarType.Text = CStr(.Cells("CarTypeString").Value)
                Me.txtCarNo.Text = CStr(.Cells("CarNo").Value)
                Me.txtBelonging_V.Text = CStr(.Cells("Belonging").Value)
                Me.txtNote_V.Text = CStr(.Cells("Note").Value)
                Me.txtCardNo_V.Text = CStr(.Cells("CardNo").Value)
                ' Host details are optional on a visit. A DBNull host name leaves the three host
                ' boxes empty instead of failing CStr on DBNull.
                If .Cells("OwnerName").Value IsNot DBNull.Value Then
                    Me.txtUserName_O.Text = CStr(.Cells("OwnerName").Value)
                    Me.txtPhone_O.Text = CStr(.Cells("OwnerPersonalPhone").Value)
                    Me.txtOwnerdep_O.Text = CStr(.Cells("OwnerDepartment").Value)
                End If
                ' Pending window messages are processed before the photo and companion queries
                ' that follow.
                Application.DoEvents()

                ' The visitor photo is fetched separately from the grid row, by VisitorID.
                Me.picV.Image = DBStore.GetVisitorPhoto(Me.VisitorID)

                ' Companions are copied field by field into MinorTbl because its column names
                ' differ from the query's. The Using disposes only the query table; the copied
                ' rows stay in MinorTbl.
                Using TblMinor As DataTable = DBStore.LoadVisitorMinorByVisitorID(Me.VisitorID)
                    For Each Mnrrow As DataRow In TblMinor.Rows
                        Dim TblMinorRow As DataRow = Me.MinorTbl.NewRow
                        TblMinorRow("UserName") = Mnrrow("UserName")
                        TblMinorRow("Sex") = Mnrrow("Sex")
                        TblMinorRow("CredentialNo") = Mnrrow("CredentialNo")
                        TblMinorRow("Belonging") = Mnrrow("Belonging")
                        TblMinorRow("Address") = Mnrrow("Address")
                        TblMinorRow("CardNo") = Mnrrow("CardNo")
                        ' The display text goes into CredentialType and the numeric type into
                        ' CredentialID, the same split btnAddBelonging uses. Photo is left at its
                        ' DBNull default; in this mode photos are fetched per row by UniqueID in
                        ' dgvBelonging_SelectionChanged.
                        TblMinorRow("CredentialType") = Mnrrow("CredentialTypeString")
                        TblMinorRow("CredentialID") = Mnrrow("CredentialType")
                        TblMinorRow("UniqueID") = Mnrrow("UniqueID")
                        Me.MinorTbl.Rows.Add(TblMinorRow)
                    Next
                End Using
            End With
        Catch ex As Exception
            ' The full exception text is shown here, not just the message.
            MessageBox.Show(ex.ToString)
            Me.btnOK.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Builds the ten-column companion table. Every column is String except Photo, which holds
    ''' image bytes and defaults to DBNull so rows added without a picture can be told apart in
    ''' btnOK.
    ''' </summary>
    Private Sub ini()
        Me.MinorTbl = New DataTable
        ' These names are the keys that btnAddBelonging, SetValue, btnOK and
        ' dgvBelonging_SelectionChanged use to read and write cells, so renaming one means
        ' changing all of them.
        Dim cols() As String = {"UniqueID", "CredentialType", "CredentialNo", "UserName", "Sex", "Address", "CardNo", "Belonging", "CredentialID", "Photo"}
        For Each col As String In cols
            Dim tcol As New DataColumn()
            With tcol
                .ColumnName = col
                If col = "Photo" Then
                    .DataType = GetType(Byte())
                    .DefaultValue = DBNull.Value
                Else
                    .DataType = GetType(String)
                End If
            End With
            Me.MinorTbl.Columns.Add(tcol)
        Next

        ' Binding here, in the constructor, makes grid rows mirror MinorTbl rows. Later handlers
        ' read values through dgvBelonging cells by the same column names.
        Me.dgvBelonging.DataSource = Me.MinorTbl
    End Sub

    ''' <summary>
    ''' One button, two actions. In departure mode it closes the visit and frees its cards; in
    ''' registration mode it validates the input, builds a DBData.Visitor with its companions and
    ''' saves it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not Me.IsAdd Then
            Try
                Dim findstring As String
                ' Builds a readable label for the departure record. For example, name Li and
                ' credential 123 give "姓名:Li,证件号码:123".
                findstring = "姓名:" & Me.txtUserName_V.Text & ",证件号码:" & Me.txtCredentialNo_V.Text

                ' Gathers the cards to release without duplicates: the visitor's card first, if
                ' entered, then each companion card not already listed. Visitor "A1" with
                ' companions "A1" and "B2" gives ["A1", "B2"].
                Dim CardNoLs As New List(Of String)
                If Not String.IsNullOrEmpty(Me.txtCardNo_V.Text) Then
                    CardNoLs.Add(Me.txtCardNo_V.Text)
                End If
                For Each row As DataGridViewRow In Me.dgvBelonging.Rows
                    Dim tmp As String = CStr(row.Cells("CardNo").Value)
                    If Not CardNoLs.Contains(tmp) Then
                        CardNoLs.Add(tmp)
                    End If
                Next

                DBStore.MakeVisitorOut(Me.VisitorID, findstring, CardNoLs)
                MessageBox.Show("操作成功")
                Me.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' A visitor may be identified by credential number or name alone; only both empty is
            ' refused.
            If String.IsNullOrEmpty(Me.txtCredentialNo_V.Text) AndAlso String.IsNullOrEmpty(Me.txtUserName_V.Text) Then
                MessageBox.Show("请至少输入主访客人的证件号码或姓名")
                Me.txtCredentialNo_V.Focus()
                Exit Sub
            End If
            Try
                ' OwnerID is unsigned, so this only catches 0, meaning no host has been picked
                ' through btnFindOwner.
                If Me.OwnerID <= 0 Then
                    MessageBox.Show("请选择被访人员")
                    Me.btnFindOwner.Focus()
                    Exit Sub
                End If
                Dim Vobj As New DBData.Visitor
                With Vobj
                    .CredentialNo = Me.txtCredentialNo_V.Text.Trim
                    ' The last list entry maps to the Others credential type; every other entry is
                    ' cast from its position. With ten items, index 9 gives Others and index 3
                    ' gives enum value 3. The list order therefore has to match
                    ' Para.TypeOfCredential.
                    If Me.cmbCredentialType_V.SelectedIndex = Me.cmbCredentialType_V.Items.Count - 1 Then
                        .CredentialType = Para.TypeOfCredential.Others
                    Else
                        .CredentialType = CType(Me.cmbCredentialType_V.SelectedIndex, Para.TypeOfCredential)
                    End If
                    .UserName = Me.txtUserName_V.Text.Trim
                    .Sex = Me.cmbSex_V.Text
                    ' Convert.ToInt32 on the decimal spinner value rounds to the nearest integer,
                    ' with ties going to the even number.
                    .TotalNumber = Convert.ToInt32(Me.numAmount.Value)
                    .Reason = Me.txtReason_V.Text
                    .WorkUnit = Me.txtWorkUnit_V.Text
                    .Address = Me.txtAddress_V.Text
                    ' The car type is saved as the list index, not its text.
                    .CarType = Me.cmbCarType.SelectedIndex
                    .CarNo = Me.txtCarNo.Text
                    .CardNo = Me.txtCardNo_V.Text.Trim
                    .Belonging = Me.txtBelonging_V.Text
                    .Note = Me.txtNote_V.Text
                    ' With no picture in picV, PhotoBytes is left unset.
                    If Not IsNothing(Me.picV.Image) Then
                        Vobj.PhotoBytes = Tools.ImageToBytesArray(Me.picV.Image)
                    End If
                    ' Each grid row becomes a DBData.Visitor.Others entry. CredentialID is stored
                    ' in the table as a string and converted back with CInt here, so a row with an
                    ' empty CredentialID would fail the cast and land in the Catch.
                    If Me.dgvBelonging.RowCount > 0 Then
                        For Each row As DataGridViewRow In Me.dgvBelonging.Rows
                            Dim vo As New DBData.Visitor.Others
                            With vo
                                .UserName = CStr(row.Cells("UserName").Value)
                                .Sex = CStr(row.Cells("Sex").Value)
                                .CredentialType = CType(CInt(row.Cells("CredentialID").Value), Para.TypeOfCredential)
                                .CredentialNo = CStr(row.Cells("CredentialNo").Value)
                                .CardNo = CStr(row.Cells("CardNo").Value)
                                .Address = CStr(row.Cells("Address").Value)
                                .Belonging = CStr(row.Cells("Belonging").Value)
                                ' Photo is DBNull for rows added without a picture, thanks to the
                                ' column default set in ini; only real byte arrays are copied.
                                If row.Cells("Photo").Value IsNot DBNull.Value Then
                                    .PhotoBytes = DirectCast(row.Cells("Photo").Value, Byte())
                                End If
                            End With

                            Vobj.OtherPersons.Add(vo)
                        Next
                    End If
                    ' OwnerID is read inside the With but assigned last; it has already been
                    ' checked to be non-zero above.
                    .OwnerID = Me.OwnerID
                End With

                ' On any failure here the form keeps its input and shows the full exception, so
                ' the entry can be retried.
                DBStore.AddVisitor(Vobj)
                ' Yes resets the form through ClearAll so another visitor can be entered; any
                ' other answer closes it.
                If MessageBox.Show("添加成功" & ControlChars.NewLine & ControlChars.NewLine & "是否继续添加?", "成功", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Me.Close()
                Else
                    Me.ClearAll()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Resets the form for a new registration after a successful save. Sex and credential type
    ''' selections are left unchanged.
    ''' </summary>
    Private Sub ClearAll()
        ' Clearing OwnerID forces a new host choice before the next save passes the check in
        ' btnOK.
        Me.IsAdd = True
        Me.OwnerID = 0
        Me.txtCredentialNo_V.Text = String.Empty
        Me.txtUserName_V.Text = String.Empty
        Me.numAmount.Value = 1
        Me.txtReason_V.Text = String.Empty
        Me.txtWorkUnit_V.Text = String.Empty
        Me.txtAddress_V.Text = String.Empty
        Me.cmbCarType.SelectedIndex = 0
        Me.txtCarNo.Text = String.Empty
        Me.txtCardNo_V.Text = String.Empty
        Me.txtBelonging_V.Text = String.Empty
        Me.txtNote_V.Text = String.Empty
        Me.picV.Image = Nothing
        Me.txtUserName_O.Text = String.Empty
        Me.txtOwnerdep_O.Text = String.Empty
        Me.txtPhone_O.Text = String.Empty
        ' Emptying the bound table also empties dgvBelonging.
        Me.MinorTbl.Rows.Clear()
        Me.txtCredentialNo_B.Text = String.Empty
        Me.txtUserName_B.Text = String.Empty
        Me.txtCardNo_B.Text = String.Empty
        Me.txtBelonging_B.Text = String.Empty
        Me.txtAddress_B.Text = String.Empty
        Me.picB.Image = Nothing
    End Sub
    '添加随行人员
    Private Sub btnAddBelonging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBelonging.Click
        ' Adds one companion from the _B fields to MinorTbl. It needs a credential number or a
        ' name, and clears the entry fields afterwards so the next companion can be typed in.
        If String.IsNullOrEmpty(Me.txtCredentialNo_B.Text) AndAlso String.IsNullOrEmpty(Me.txtUserName_B.Text) Then
            MessageBox.Show("请至少输入随行人员的证件号码或姓名")
            Me.txtCredentialNo_B.Focus()
            Exit Sub
        End If
        Try
            ' NewRow only creates the row with MinorTbl's columns; it is not in the table or grid
            ' until Rows.Add below.
            Dim dr As DataRow = Me.MinorTbl.NewRow
            With dr
                .Item("UserName") = Me.txtUserName_B.Text.Trim
                .Item("Sex") = Me.cmbSex_B.Text
                .Item("CardNo") = Me.txtCardNo_B.Text
                ' The visible text is kept for display, and the numeric type goes into
                ' CredentialID for btnOK to cast back.
                .Item("CredentialType") = Me.cmbCredentialType_B.Text
                ' The last list entry is stored as 9 instead of its index; any other entry stores
                ' its index. With five items, index 4 gives "9" and index 2 gives "2", both saved
                ' as strings in the String column.
                If Me.cmbCredentialType_B.SelectedIndex = Me.cmbCredentialType_B.Items.Count - 1 Then
                    .Item("CredentialID") = 9
                Else
                    .Item("CredentialID") = Me.cmbCredentialType_B.SelectedIndex
                End If
                .Item("CredentialNo") = Me.txtCredentialNo_B.Text
                .Item("Address") = Me.txtAddress_B.Text
                .Item("Belonging") = Me.txtBelonging_B.Text
                ' Without a picture, Photo keeps its DBNull default.
                If Not IsNothing(picB.Image) Then
                    .Item("Photo") = Tools.ImageToBytesArray(picB.Image)
                End If
            End With
            Me.MinorTbl.Rows.Add(dr)

            ' Sex and credential type are not reset, so they carry over to the next companion.
            Me.txtUserName_B.Text = String.Empty
            Me.txtCredentialNo_B.Text = String.Empty
            Me.picB.Image = Nothing
            Me.txtCardNo_B.Text = String.Empty
            Me.txtBelonging_B.Text = String.Empty
            Me.txtAddress_B.Text = String.Empty
            Me.txtCredentialNo_B.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnDeleteBelonging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBelonging.Click
        ' Only the first selected row is removed, and only after Verify.IsRowsSelected confirms a
        ' selection.
        If Verify.IsRowsSelected(Me.dgvBelonging) Then
            Try
                Me.dgvBelonging.Rows.Remove(Me.dgvBelonging.SelectedRows(0))
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The host comes from frmFindOwner's selected ID. The owner query is filtered to that ID, and
    ''' OwnerID is set only if a row comes back, so a cancelled or empty lookup keeps the previous
    ''' host.
    ''' </summary>
    Private Sub btnFindOwner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindOwner.Click
        Dim frm As New frmFindOwner(Para.TypeOfPerson.Company)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim UID As ULong = frm.SelectedPersonID
            ' The filter is a SQL fragment appended to LoadAllOwner's query; UID is a ULong, so
            ' only digits are appended.
            Dim TblOwner As DataTable = DBStore.LoadAllOwner(" AND Persons.ID=" & UID)
            If Not IsNothing(TblOwner) Then
                If TblOwner.Rows.Count > 0 Then
                    With TblOwner.Rows(0)
                        Me.txtUserName_O.Text = CStr(.Item("UserName"))
                        Me.txtPhone_O.Text = CStr(.Item("PersonalPhone"))
                        Me.txtOwnerdep_O.Text = CStr(.Item("Department"))
                    End With
                    Me.OwnerID = UID
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens access settings for the visitor's card. The card must be entered and must pass
    ''' Law.IsCardNoInLaw; a temporary DBData.Owner is built around it and handed to
    ''' frmSetAccession.
    ''' </summary>
    Private Sub btnAccessVisitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessVisitor.Click
        If String.IsNullOrEmpty(Me.txtCardNo_V.Text) Then
            MessageBox.Show("请先输入卡号")
            Me.txtCardNo_V.Focus()
            Exit Sub
        End If
        Try
            Dim CardNo As String = Me.txtCardNo_V.Text.Trim
            ' On a failed check this handler exits without a message of its own.
            If Not Law.IsCardNoInLaw(CardNo, True) Then
                Exit Sub
            End If
            Dim o As New DBData.Owner()
            ' The user ID comes from DBStore.GetVisitorOneAvailableUserID for this card, and the
            ' owner is filed as a House-type department for temporary visitor cards.
            o.UserID = DBStore.GetVisitorOneAvailableUserID(CardNo)
            o.CardNo = CardNo
            o.DepType = Para.TypeOfPerson.House
            o.Department = "访客临时卡"
            Dim frm As New frmSetAccession(o)
            frm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as btnAccessVisitor_Click but for the companion card in txtCardNo_B.
    ''' </summary>
    Private Sub btnAccessMinor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccessMinor.Click
        If String.IsNullOrEmpty(Me.txtCardNo_B.Text) Then
            MessageBox.Show("请先输入卡号")
            Me.txtCardNo_B.Focus()
            Exit Sub
        End If
        Try
            Dim CardNo As String = Me.txtCardNo_B.Text.Trim
            If Not Law.IsCardNoInLaw(CardNo, True) Then
                Exit Sub
            End If
            Dim o As New DBData.Owner()
            o.UserID = DBStore.GetVisitorOneAvailableUserID(CardNo)
            o.CardNo = CardNo
            o.DepType = Para.TypeOfPerson.House
            o.Department = "访客临时卡"
            Dim frm As New frmSetAccession(o)
            frm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A camera capture replaces the visitor picture only when the dialog returns OK with an image;
    ''' any exception clears the picture.
    ''' </summary>
    Private Sub btn_FromCameraV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FromCameraV.Click
        Try
            Dim frm As New GrabCameraImage
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not IsNothing(frm.Image) Then
                    Me.picV.Image = frm.Image
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.picV.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Loads the visitor picture from a chosen file. The old image is disposed only after the new
    ''' one is assigned, so the box never shows a disposed image.
    ''' </summary>
    Private Sub btn_SelectPictureV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectPictureV.Click
        Try
            Dim frm As New BrowseImageBox()
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oldImage As Image = Me.picV.Image
                Me.picV.Image = Image.FromFile(frm.FileName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.picV.Image = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The image is detached from the box before Dispose so it is never painted after disposal.
    ''' </summary>
    Private Sub btn_RemovePictureV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemovePictureV.Click
        If Not IsNothing(Me.picV.Image) Then
            Dim oldImage As Image = Me.picV.Image
            Me.picV.Image = Nothing
            oldImage.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Camera capture for the companion picture, with the same rules as btn_FromCameraV_Click.
    ''' </summary>
    Private Sub btnCameraB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCameraB.Click
        Try
            Dim frm As New GrabCameraImage
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not IsNothing(frm.Image) Then
                    Me.picB.Image = frm.Image
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.picB.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Companion counterpart of btn_SelectPictureV_Click: the new image is assigned before the old
    ''' one is disposed.
    ''' </summary>
    Private Sub btnFromFileB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromFileB.Click
        Try
            Dim frm As New BrowseImageBox()
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim oldImage As Image = Me.picB.Image
                Me.picB.Image = Image.FromFile(frm.FileName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.picB.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Companion counterpart of btn_RemovePictureV_Click.
    ''' </summary>
    Private Sub btnRemoveB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveB.Click
        If Not IsNothing(Me.picB.Image) Then
            Dim oldImage As Image = Me.picB.Image
            Me.picB.Image = Nothing
            oldImage.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only in departure mode, shows the selected companion in the _B fields. In registration mode
    ''' those fields are the entry area for new companions, so selection must not overwrite them.
    ''' </summary>
    Private Sub dgvBelonging_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvBelonging.SelectionChanged
        If Not Me.IsAdd AndAlso Me.dgvBelonging.SelectedRows.Count > 0 Then
            Try
                With Me.dgvBelonging.SelectedRows(0)
                    Me.txtCardNo_B.Text = CStr(.Cells("CardNo").Value)
                    Me.txtUserName_B.Text = CStr(.Cells("UserName").Value)
                    Me.cmbSex_B.Text = CStr(.Cells("Sex").Value)
                    Me.txtCredentialNo_B.Text = CStr(.Cells("CredentialNo").Value)
                    Me.cmbCredentialType_B.Text = CStr(.Cells("CredentialType").Value)
                    Me.txtBelonging_B.Text = CStr(.Cells("Belonging").Value)
                    Me.txtAddress_B.Text = CStr(.Cells("Address").Value)
                    ' Companion photos are fetched on demand by UniqueID, which only rows loaded
                    ' through SetValue carry.
                    Me.picB.Image = DBStore.GetVisitorMinorPhoto(CStr(.Cells("UniqueID").Value))
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Permissions from IForm: without Read the whole form is disabled. Without WriteDatabase the
    ''' form stays viewable but cannot save or change card access.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        If Not Acc.Read Then
            Me.Enabled = False
            Exit Sub
        End If

        If Not Acc.WriteDatabase Then
            Me.btnOK.Enabled = False
            Me.btnAccessMinor.Enabled = False
            Me.btnAccessVisitor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the visitor fields from an ID card reader. IDCard.Read returns Nothing on failure and
    ''' puts the reason in ErrorDescription, which is shown instead.
    ''' </summary>
    Private Sub btnReadIDCardV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadIDCardV.Click
        Try
            Dim ErrorDescription As String = String.Empty
            Dim o As IDCard.IDEntity = IDCard.Read(ErrorDescription)
            If IsNothing(o) Then
                MessageBox.Show(ErrorDescription)
                Exit Sub
            End If
            With o
                Me.txtUserName_V.Text = .UserName
                Me.cmbSex_V.Text = .Sex
                ' Index 1 is forced because the values come from an ID card.
                Me.cmbCredentialType_V.SelectedIndex = 1
                Me.txtCredentialNo_V.Text = .IDNo
                Me.txtAddress_V.Text = .Address
                Me.picV.Image = .Photo
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnReadIDCardV_Click but fills the companion entry fields.
    ''' </summary>
    Private Sub btnReadIDCardB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadIDCardB.Click
        Try
            Dim ErrorDescription As String = String.Empty
            Dim o As IDCard.IDEntity = IDCard.Read(ErrorDescription)
            If IsNothing(o) Then
                MessageBox.Show(ErrorDescription)
                Exit Sub
            End If
            With o
                Me.txtUserName_B.Text = .UserName
                Me.cmbSex_B.Text = .Sex
                Me.cmbCredentialType_B.SelectedIndex = 1
                Me.txtCredentialNo_B.Text = .IDNo
                Me.txtAddress_B.Text = .Address
                Me.picB.Image = .Photo
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a card number from the Mifare reader into txtCardNo_V. On failure the box is left
    ''' unchanged and the reader's error text is shown.
    ''' </summary>
    Private Sub btnReadCardNO_V_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardNO_V.Click
        Dim CardNo As String = String.Empty
        Dim ErrorDescription As String = String.Empty
        If Not Pool.MifareCenter.ReadCardNo(CardNo, ErrorDescription) Then
            MessageBox.Show(ErrorDescription)
            Exit Sub
        End If
        Me.txtCardNo_V.Text = CardNo
    End Sub
    ''' <summary>
    ''' Same as btnReadCardNO_V_Click but fills txtCardNo_B.
    ''' </summary>
    Private Sub btnReadCardNo_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadCardNo_B.Click
        Dim CardNo As String = String.Empty
        Dim ErrorDescription As String = String.Empty
        If Not Pool.MifareCenter.ReadCardNo(CardNo, ErrorDescription) Then
            MessageBox.Show(ErrorDescription)
            Exit Sub
        End If
        Me.txtCardNo_B.Text = CardNo
    End Sub

    ''' <summary>
    ''' Starts a departure from a registration form: the visit is chosen in frm_Visitor_Find, then a
    ''' second instance of this form is opened in departure mode.
    ''' </summary>
    Private Sub btnLeave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeave.Click
        Try
            ' frm_Visitor_Find is used through its default instance, so SelectedRow is read from
            ' that same instance below.
            If frm_Visitor_Find.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Dim frm As New frm_Visitor_Add()
            ' IsAdd must be False before SetValue and ShowDialog, because the Load event reads it
            ' to switch the layout.
            frm.IsAdd = False
            frm.SetValue(frm_Visitor_Find.SelectedRow)
            frm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
