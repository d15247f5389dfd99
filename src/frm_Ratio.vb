''' <summary>
''' Maintains four fee-rate lists (house, company, temporary car, car) and three standalone values
''' on a separate tab, all read and written through Module1.DBStore. Each list runs the same cycle.
''' Its Load method binds a grid to the store's current rows. Selecting a row copies its cells into
''' the text boxes. Add or Modify validates those boxes, builds a record and checks whether the ID
''' exists before inserting or updating, then clears the boxes and reloads the grid. Delete removes
''' every selected row by its ID cell and then reloads. SetRight is the only public method beyond
''' construction, and it can only disable controls.
''' </summary>
Public Class frm_Ratio
    Implements Pool.IForm
    Private IsAddHouse As Boolean = True
    Private IsAddCompany As Boolean = True

    Public Sub New()
        InitializeComponent()

        ' With auto-generation off, each grid shows only its designer columns. The
        ' SelectionChanged and delete handlers read cells by those column names, such as
        ' "HouseID", so renaming a column breaks them.
        dgvHouse.AutoGenerateColumns = False
        dgvCompany.AutoGenerateColumns = False
        dgvTempCar.AutoGenerateColumns = False
        dgvCar.AutoGenerateColumns = False
        ' Both combos start on their first item, so SaveCar stores index 0 rather than -1 when the
        ' user never touches them. Each combo therefore needs at least one item, or setting the
        ' index throws ArgumentOutOfRangeException.
        cmbCarType.SelectedIndex = 0
        cmbUnitCar.SelectedIndex = 0
    End Sub

    Private Sub frm_Ratio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The house grid is filled before the form is shown and pumped with DoEvents, so the
            ' window paints while the other three lists load. An exception in any load skips the
            ' loads after it, and its message is shown.
            LoadFeeHouse()
            Me.Show()
            Application.DoEvents()
            LoadFeeCompany()
            LoadFeeTempCar()
            LoadFeeCar()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LoadFeeHouse()
        ' The grid is rebound after every successful save and delete, so it shows the store's rows
        ' rather than any edited copy.
        dgvHouse.DataSource = Module1.DBStore.LoadFeeRatioHouse
    End Sub

    ''' <summary>
    ''' IsAdd selects insert (True) or update (False). Each validation failure exits before any
    ''' store call, so nothing is written and the boxes keep their text.
    ''' </summary>
    Private Sub SaveFeeHouse(ByVal IsAdd As Boolean)
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtIDHourse) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(Me.txtNameHouse) Then Exit Sub
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtFeeHouse) Then Exit Sub

        Try
            Dim FeeRatio As New DBData.FeeRatio
            With FeeRatio
                .FeeID = Me.txtIDHourse.Text.Trim
                .FeeName = Me.txtNameHouse.Text.Trim
                ' CDbl parses using the current culture, and the value is rounded to two places
                ' before storing: "3.456" is saved as 3.46.
                .FeeValue = Round(CDbl(Me.txtFeeHouse.Text.Trim), 2)
                ' The note uses the rounded value. A name "A" with fee 1.5 gives "A 1.5元/㎡".
                .Note = .FeeName & " " & .FeeValue & "元/㎡"
            End With
            ' Add refuses an ID that already exists, and modify refuses one that does not. On
            ' refusal the ID box is selected and focused, and the boxes are neither cleared nor
            ' the grid reloaded. The existence check and the write are two separate store calls.
            If IsAdd Then
                If Module1.DBStore.IsExistFeeRatioHouse(FeeRatio.FeeID) Then
                    MessageBox.Show("编号已存在", TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDHourse.SelectAll()
                    Me.txtIDHourse.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.AddFeeRatioHouse(FeeRatio)
                End If
            Else
                If Module1.DBStore.IsExistFeeRatioHouse(FeeRatio.FeeID) = False Then
                    MessageBox.Show("编号不存在", TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDHourse.SelectAll()
                    Me.txtIDHourse.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.UpdateFeeRatioHouse(FeeRatio)
                End If
            End If

            ' Clearing and reloading happen only after the add or update call returns without
            ' throwing. On an exception the entered values stay in the boxes for correction.
            ClearHouse()
            LoadFeeHouse()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddHouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddHouse.Click
        SaveFeeHouse(True)
    End Sub

    Private Sub btnModifyHouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyHouse.Click
        SaveFeeHouse(False)
    End Sub

    Private Sub btnDeleteHouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteHouse.Click
        If Pool.Verify.IsRowsSelected(Me.dgvHouse) = False Then Exit Sub

        ' Only an explicit Yes continues. Closing the dialog counts as No.
        If MessageBox.Show("确定删除选定的记录?", Me.TabHouse.Text, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            ' Rows are deleted one store call at a time. If one call throws, the rows already
            ' deleted stay deleted, the remaining ones are skipped, and the grid is not reloaded,
            ' so it can still list the removed rows.
            For Each dgvRow As DataGridViewRow In dgvHouse.SelectedRows
                Module1.DBStore.DeleteFeeRatioHouse(dgvRow.Cells("HouseID").Value)
            Next

            LoadFeeHouse()
            ClearHouse()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the house editor to an empty state ready for a new ID. It is also called when the
    ''' grid loses its selection.
    ''' </summary>
    Private Sub ClearHouse()
        Me.txtIDHourse.Text = String.Empty
        Me.txtNameHouse.Text = String.Empty
        Me.txtFeeHouse.Text = String.Empty
        txtIDHourse.Enabled = True
        Me.txtIDHourse.Focus()
    End Sub

    ''' <summary>
    ''' Only the first entry of SelectedRows fills the editor, even when several rows are selected
    ''' for deletion.
    ''' </summary>
    Private Sub dgvHouse_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHouse.SelectionChanged
        If dgvHouse.SelectedRows.Count = 0 Then
            Me.ClearHouse()
            Exit Sub
        End If

        With dgvHouse.SelectedRows(0)
            Me.txtIDHourse.Text = .Cells("HouseID").Value
            Me.txtNameHouse.Text = .Cells("HouseName").Value
            Me.txtFeeHouse.Text = .Cells("HouseFee").Value
        End With
    End Sub

    Private Sub LoadFeeCompany()
        dgvCompany.DataSource = Module1.DBStore.LoadFeeRatioCompany
    End Sub

    ''' <summary>
    ''' Same validate, check, write, clear and reload sequence as SaveFeeHouse, applied to the
    ''' company store methods and boxes.
    ''' </summary>
    Private Sub SaveFeeCompany(ByVal IsAdd As Boolean)
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtIDCompany) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(Me.txtNameCompany) Then Exit Sub
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtFeeCompany) Then Exit Sub

        Try
            Dim FeeRatio As New DBData.FeeRatio
            With FeeRatio
                .FeeID = Me.txtIDCompany.Text.Trim
                .FeeName = Me.txtNameCompany.Text.Trim
                ' Same two-place rounding as the house fee: "2.005" is parsed by CDbl and then
                ' rounded before being stored and put into the note.
                .FeeValue = Round(CDbl(Me.txtFeeCompany.Text.Trim), 2)
                .Note = .FeeName & " " & .FeeValue & "元/㎡"
            End With
            If IsAdd Then
                If Module1.DBStore.IsExistFeeRatioCompany(FeeRatio.FeeID) Then
                    MessageBox.Show("编号已存在", Me.TabCompany.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDCompany.SelectAll()
                    Me.txtIDCompany.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.AddFeeRatioCompany(FeeRatio)
                End If
            Else
                If Module1.DBStore.IsExistFeeRatioCompany(FeeRatio.FeeID) = False Then
                    MessageBox.Show("编号不存在", Me.TabCompany.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDCompany.SelectAll()
                    Me.txtIDCompany.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.UpdateFeeRatioCompany(FeeRatio)
                End If
            End If

            ClearCompany()
            LoadFeeCompany()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCompany.Click
        SaveFeeCompany(True)
    End Sub

    Private Sub btnModifyCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyCompany.Click
        SaveFeeCompany(False)
    End Sub

    Private Sub btnDeleteCompany_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCompany.Click
        If Pool.Verify.IsRowsSelected(Me.dgvCompany) = False Then Exit Sub

        If MessageBox.Show("确定删除选定的记录?", Me.TabHouse.Text, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            ' Each selected company row is removed by its "CompanyID" cell. As with houses, a
            ' failure part-way leaves the earlier deletions in place.
            For Each dgvRow As DataGridViewRow In dgvCompany.SelectedRows
                Module1.DBStore.DeleteFeeRatioCompany(dgvRow.Cells("CompanyID").Value)
            Next

            LoadFeeCompany()
            ClearCompany()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearCompany()
        Me.txtIDCompany.Text = String.Empty
        Me.txtNameCompany.Text = String.Empty
        Me.txtFeeCompany.Text = String.Empty
        txtIDCompany.Enabled = True
        Me.txtIDCompany.Focus()
    End Sub


    ''' <summary>
    ''' Mirrors the house handler. Note that the name column here is "CompanyNames".
    ''' </summary>
    Private Sub dgvCompany_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCompany.SelectionChanged
        If dgvCompany.SelectedRows.Count = 0 Then
            Me.ClearCompany()
            Exit Sub
        End If

        With dgvCompany.SelectedRows(0)
            Me.txtIDCompany.Text = .Cells("CompanyID").Value
            Me.txtNameCompany.Text = .Cells("CompanyNames").Value
            Me.txtFeeCompany.Text = .Cells("CompanyFee").Value
        End With
    End Sub

    Private Sub LoadFeeTempCar()
        dgvTempCar.DataSource = Module1.DBStore.LoadFeeRatioTempCar
    End Sub

    ''' <summary>
    ''' Temporary-car rates add a start and end value, each validated as a pure number from 0 to
    ''' UShort.MaxValue (65535). No Note is built for this record type.
    ''' </summary>
    Private Sub SaveTempCar(ByVal IsAdd As Boolean)
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtIDTempCar) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(Me.txtNameTempCar) Then Exit Sub
        If Not Pool.Verify.IsPureNumberInRangeAndNotEmpty(Me.txtStartTimeTempCar, 0, UShort.MaxValue) Then Exit Sub
        If Not Pool.Verify.IsPureNumberInRangeAndNotEmpty(Me.txtEndTimeTempCar, 0, UShort.MaxValue) Then Exit Sub
        ' The fee is validated last, so a bad start or end value stops the save before the fee box
        ' is checked.
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtFeeTempCar) Then Exit Sub

        Try
            Dim FeeRatio As New DBData.FeeRatioTempCar
            FeeRatio.FeeID = Me.txtIDTempCar.Text.Trim
            FeeRatio.FeeName = Me.txtNameTempCar.Text.Trim
            FeeRatio.FeeValue = Round(CDbl(Me.txtFeeTempCar.Text.Trim), 2)
            ' The start and end boxes are assigned as text without Trim. They have already passed
            ' the pure-number check above.
            FeeRatio.StartTime = Me.txtStartTimeTempCar.Text
            FeeRatio.EndTime = Me.txtEndTimeTempCar.Text

            If IsAdd Then
                If Module1.DBStore.IsExistFeeRatioTempCar(FeeRatio.FeeID) Then
                    MessageBox.Show("编号已存在", Me.TabTempCar.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDTempCar.SelectAll()
                    Me.txtIDTempCar.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.AddFeeRatioTempCar(FeeRatio)
                End If
            Else
                If Module1.DBStore.IsExistFeeRatioTempCar(FeeRatio.FeeID) = False Then
                    MessageBox.Show("编号不存在", Me.TabTempCar.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDTempCar.SelectAll()
                    Me.txtIDTempCar.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.UpdateFeeRatioTempCar(FeeRatio)
                End If
            End If

            ClearTempCar()
            LoadFeeTempCar()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddTempCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTempCar.Click
        SaveTempCar(True)
    End Sub

    Private Sub btnModifyTempCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyTempCar.Click
        SaveTempCar(False)
    End Sub

    Private Sub btnDeleteTempCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTempCar.Click
        If Pool.Verify.IsRowsSelected(Me.dgvTempCar) = False Then Exit Sub

        If MessageBox.Show("确定删除选定的记录?", Me.TabTempCar.Text, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            For Each dgvRow As DataGridViewRow In dgvTempCar.SelectedRows
                Module1.DBStore.DeleteFeeRatioTempCar(dgvRow.Cells("TempCarID").Value)
            Next

            LoadFeeTempCar()
            ClearTempCar()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears all five temporary-car boxes. Unlike the house and company versions, it does not
    ''' touch the ID box's Enabled state.
    ''' </summary>
    Private Sub ClearTempCar()
        Me.txtIDTempCar.Text = String.Empty
        Me.txtNameTempCar.Text = String.Empty
        Me.txtFeeTempCar.Text = String.Empty
        Me.txtStartTimeTempCar.Text = String.Empty
        Me.txtEndTimeTempCar.Text = String.Empty
        Me.txtIDTempCar.Focus()
    End Sub

    Private Sub dgvTempCar_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTempCar.SelectionChanged
        If dgvTempCar.SelectedRows.Count = 0 Then
            Me.ClearTempCar()
            Exit Sub
        End If

        ' Copies the five temporary-car cells into the editor, including the start and end values
        ' shown in the grid.
        With dgvTempCar.SelectedRows(0)
            Me.txtIDTempCar.Text = .Cells("TempCarID").Value
            Me.txtNameTempCar.Text = .Cells("TempCarName").Value
            Me.txtFeeTempCar.Text = .Cells("TempCarFee").Value
            Me.txtStartTimeTempCar.Text = .Cells("TempCarStartTime").Value
            Me.txtEndTimeTempCar.Text = .Cells("TempCarEndTime").Value
        End With
    End Sub

    Private Sub LoadFeeCar()
        dgvCar.DataSource = Module1.DBStore.LoadFeeRatioCar
    End Sub

    ''' <summary>
    ''' Car rates add a count from 1 to Byte.MaxValue (255), plus the car type and unit, which are
    ''' stored as combo indexes.
    ''' </summary>
    Private Sub SaveCar(ByVal IsAdd As Boolean)
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtIDCar) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(Me.txtNameCar) Then Exit Sub
        If Not Pool.Verify.IsPureNumberInRangeAndNotEmpty(Me.txtNumberCar, 1, Byte.MaxValue) Then Exit Sub
        If Not Pool.Verify.IsNumericAndNotEmpty(Me.txtFeeCar) Then Exit Sub

        Try
            Dim FeeRatio As New DBData.FeeRatioCar
            With FeeRatio
                .FeeID = Me.txtIDCar.Text.Trim
                .FeeName = Me.txtNameCar.Text.Trim
                .FeeValue = Round(CDbl(Me.txtFeeCar.Text.Trim), 2)
                .CountNumber = Me.txtNumberCar.Text
                ' Indexes rather than item text are stored, and dgvCar_SelectionChanged restores
                ' them the same way. Reordering the combo items would change the meaning of rows
                ' already saved.
                .CarType = cmbCarType.SelectedIndex
                .CountUnit = cmbUnitCar.SelectedIndex
                ' The note uses the unit combo's visible text. For name "P", count 2, unit text
                ' "X" and fee 10, it reads "P 每2X应缴10元".
                .Note = .FeeName & " " & "每" & .CountNumber & cmbUnitCar.Text & "应缴" & .FeeValue & "元"
            End With

            If IsAdd Then
                If Module1.DBStore.IsExistFeeRatioCar(FeeRatio.FeeID) Then
                    MessageBox.Show("编号已存在", Me.TabCar.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDCar.SelectAll()
                    Me.txtIDCar.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.AddFeeRatioCar(FeeRatio)
                End If
            Else
                If Module1.DBStore.IsExistFeeRatioCar(FeeRatio.FeeID) = False Then
                    MessageBox.Show("编号不存在", Me.TabCar.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtIDCar.SelectAll()
                    Me.txtIDCar.Focus()
                    Exit Sub
                Else
                    Module1.DBStore.UpdateFeeRatioCar(FeeRatio)
                End If
            End If

            ClearCar()
            LoadFeeCar()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAddCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCar.Click
        SaveCar(True)
    End Sub

    Private Sub btnModifyCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyCar.Click
        SaveCar(False)
    End Sub

    Private Sub btnDeleteCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCar.Click
        If Pool.Verify.IsRowsSelected(Me.dgvCar) = False Then Exit Sub

        If MessageBox.Show("确定删除选定的记录?", Me.TabCar.Text, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            ' Each selected car row is deleted by its "CarID" cell, one store call per row.
            For Each dgvRow As DataGridViewRow In dgvCar.SelectedRows
                Module1.DBStore.DeleteFeeRatioCar(dgvRow.Cells("CarID").Value)
            Next

            LoadFeeCar()
            ClearCar()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.TabHouse.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The two combos keep their current selection, so the next added car reuses the last type and
    ''' unit.
    ''' </summary>
    Private Sub ClearCar()
        Me.txtIDCar.Text = String.Empty
        Me.txtNameCar.Text = String.Empty
        Me.txtFeeCar.Text = String.Empty
        Me.txtNumberCar.Text = String.Empty
        Me.txtIDCar.Focus()
    End Sub

    Private Sub dgvCar_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCar.SelectionChanged
        If Me.dgvCar.SelectedRows.Count = 0 Then
            ClearCar()
            Exit Sub
        End If
        With dgvCar.SelectedRows(0)
            Me.txtIDCar.Text = .Cells("CarID").Value
            Me.txtNameCar.Text = .Cells("CarName").Value
            Me.txtFeeCar.Text = .Cells("CarFee").Value
            Me.txtNumberCar.Text = .Cells("CarCountNumber").Value
            ' The stored indexes are written straight back into the combos. A stored index outside
            ' a combo's item range throws here.
            Me.cmbUnitCar.SelectedIndex = .Cells("CarCountUnit").Value
            Me.cmbCarType.SelectedIndex = .Cells("CarType").Value
        End With
    End Sub

    ''' <summary>
    ''' With Read off, the whole tab control is disabled, which includes the discount tab. With
    ''' WriteDatabase off, the add, modify and delete buttons of the four list tabs and the
    ''' discount save button are disabled.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        ' SetRight only ever sets Enabled to False. A later call with broader rights does not
        ' re-enable anything.
        If Acc.Read = False Then
            Me.TabControl1.Enabled = False
        End If
        If Acc.WriteDatabase = False Then
            Me.btnAddCar.Enabled = False
            Me.btnAddCompany.Enabled = False
            Me.btnAddHouse.Enabled = False
            Me.btnAddTempCar.Enabled = False
            Me.btnModifyCar.Enabled = False
            Me.btnModifyCompany.Enabled = False
            Me.btnModifyHouse.Enabled = False
            Me.btnModifyTempCar.Enabled = False
            Me.btnDeleteCar.Enabled = False
            Me.btnDeleteCompany.Enabled = False
            Me.btnDeleteHouse.Enabled = False
            Me.btnDeleteTempCar.Enabled = False
            Me.Button1.Enabled = False
        End If
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' The three standalone values are read from DBStore each time this tab is selected, not at
        ' form load. Switching away and back overwrites any unsaved edits in the boxes.
        If TabControl1.SelectedTab Is Me.TabPage1 Then
            Me.TextBox1.Text = DBStore.wxfeeget
            Me.TextBox3.Text = DBStore.wxwaterget
            Me.TextBox4.Text = DBStore.wxelecget
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim rate, water, elec As Double
        ' The rate must parse and lie in the range above 0 up to 1: 0.05 is accepted, while 0 and
        ' 1.5 are refused. TryParse uses the current culture.
        If Double.TryParse(Me.TextBox1.Text.Trim, rate) AndAlso rate > 0 AndAlso rate <= 1 Then
            ' Each of the three values is saved independently, so a refused rate still lets valid
            ' water and electricity values be written, with a separate message for each refusal.
            DBStore.Updatafee(1, rate)
        Else
            MessageBox.Show("费率的数值范围错误")
        End If
        ' In VB, comparing a string with Nothing treats Nothing as an empty string, so this is an
        ' emptiness check. Zero is accepted here; only a blank or non-numeric box is refused.
        If Me.TextBox3.Text.Trim <> Nothing AndAlso Double.TryParse(Me.TextBox3.Text.Trim, water) Then
            DBStore.Updatawater(1, water)
        Else
            MessageBox.Show("可以为零，不能为空")
        End If
        ' Same rule as the water value: zero is accepted, and only blank or non-numeric text is
        ' refused.
        If Me.TextBox4.Text.Trim <> Nothing AndAlso Double.TryParse(Me.TextBox4.Text.Trim, elec) Then
            DBStore.Updataelec(1, elec)
        Else
            MessageBox.Show("可以为零，不能为空")
        End If

    End Sub
End Class
