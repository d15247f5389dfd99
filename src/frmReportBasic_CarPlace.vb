' Shows a paged, searchable report of parking places. The constructor builds the grid columns and
' fills the search-field dropdown from the columns that are visible. The Find button builds a SQL
' condition fragment from the enabled filters and hands it to the paged grid, which loads rows
' through DBStore.LoadCarPlacePage. The check boxes enable their matching inputs, and the fee
' check box also shows or hides the three fee columns. SetRight turns off export and print
' according to the user's permissions.
Imports Solledex.Module1
Imports Pool

Public Class frmReportBasic_CarPlace
    Implements IForm
    ''' <summary>
    ''' Paged grid that every handler works on; it stays Nothing until ini creates it in the
    ''' constructor.
    ''' </summary>
    Private MultiCtr As MultiPageDatagridviewControl = Nothing

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Must follow InitializeComponent, because ini reads chk_FeeMoney and adds the grid to
        ' SplitContainer1.
        Call ini()

        ' Setting index 0 requires each combo to already hold at least one designer item.
        cmbCarStyle.SelectedIndex = 0
        cmbIsRent.SelectedIndex = 0
    End Sub

    Private Sub frmReportBasic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub ini()
        ' The grid gets the page-loading method as a delegate and calls it with the condition
        ' passed to LoadFirstPage.
        MultiCtr = New MultiPageDatagridviewControl(AddressOf Module1.DBStore.LoadCarPlacePage)
        With MultiCtr
            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False

            ' Each name is used as both the column name and the DataPropertyName, so it must match
            ' a property of the rows the loader returns.
            For Each n As String In New String() {"ID", "PlaceNo", "Department", "HSize", "OwnerName", _
            "OwnerPhone", "HStyle", "HJFDate", "HLife", "FName", "HRentStateString", "CarNo", _
            "CarStyleString", "CarColor", "CarUserName", "CarUserPhone", "CarUserEmail", "CardNo", "CardState", "CardExpireDate", "Note", "endDate", "feeMoneyCC", "feeMoney"}

                Dim c As DataGridViewColumn
                If n = "CardState" Then
                    c = New DataGridViewColumn(New DataGridViewCheckBoxCell)
                    c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    c = New DataGridViewColumn(New DataGridViewTextBoxCell)
                End If
                c.Name = n
                c.DataPropertyName = n
                c.SortMode = DataGridViewColumnSortMode.Automatic


                .Columns.Add(c)
            Next
            ' Hidden columns stay in the collection, so later lookups by name still work.
            .Columns("ID").Visible = False
            .Columns("Note").Visible = False

            .Columns("PlaceNo").HeaderText = "车位号"
            .Columns("Department").HeaderText = "物业地址"
            .Columns("HSize").HeaderText = "面积"
            .Columns("OwnerName").HeaderText = "业主姓名"
            .Columns("OwnerPhone").HeaderText = "联系电话"
            .Columns("HStyle").HeaderText = "类型"
            .Columns("HJFDate").HeaderText = "交付日期"
            .Columns("HLife").HeaderText = "产权年限"
            .Columns("FName").HeaderText = "费率"
            .Columns("HRentStateString").HeaderText = "自用/出租"
            .Columns("CarNo").HeaderText = "车牌号"
            .Columns("CarStyleString").HeaderText = "车型"
            .Columns("CarColor").HeaderText = "车身颜色"
            .Columns("CarUserName").HeaderText = "车主姓名"
            .Columns("CarUserPhone").HeaderText = "车主电话"
            .Columns("CarUserEmail").HeaderText = "车主邮箱"
            .Columns("endDate").HeaderText = "最近物业缴费到期日"
            .Columns("feeMoneyCC").HeaderText = "欠费月数"
            .Columns("feeMoney").HeaderText = "欠费金额"

        
            .Columns("CardNo").Visible = False
            .Columns("CardState").Visible = False
            .Columns("CardExpireDate").Visible = False

            .Columns("FName").Width = 150

            .Columns("PlaceNo").Width = 60
            .Columns("Department").Width = 200
            .Columns("HSize").Width = 60
            .Columns("HStyle").Width = 60
            .Columns("HLife").Width = 60

            ' Starting visibility of the fee columns follows the check box's designer state.
            .Columns("endDate").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoneyCC").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoney").Visible = Me.chk_FeeMoney.Checked
        End With

        SplitContainer1.Panel1.Controls.Add(Me.MultiCtr)

        Dim dc As New DataTable

        For Each n As String In New String() {"Key", "Value"}
            Dim c As New DataColumn
            c.ColumnName = n
            c.DataType = GetType(String)
            dc.Columns.Add(c)
        Next

        ' Only columns visible at this moment become search fields, so the fee columns are offered
        ' only if chk_FeeMoney started checked. The empty Case branches leave the listed columns
        ' out. For example, PlaceNo adds a row with Key "PlaceNo" and Value equal to its header
        ' text.
        For Each col As DataGridViewColumn In MultiCtr.Columns
            If col.Visible = True Then

                Select Case col.Name
                    Case "HRentStateString"
                    Case "FName"
                    Case "CarStyleString"
                    Case "CarColor"
                    Case "CarUserName"
                    Case "CarUserPhone"
                    Case "CarUserEmail"
                    Case Else
                        Dim dr As DataRow = dc.NewRow
                        dr("Key") = col.Name
                        dr("Value") = col.HeaderText
                        dc.Rows.Add(dr)
                End Select

            End If
        Next

        With cmbItem
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = dc
        End With


    End Sub


    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' Each appended condition starts with AND, and the result stays empty when no filter
            ' is enabled.
            Dim m_strWhere As String = String.Empty
            If chkItem.Checked = True Then
                ' Returns without searching when the text box is empty.
                If Verify.IsNotEmptyInTextBox(txtValue) = False Then Exit Sub
                ' Single quotes are doubled because the text is placed inside N'...' literals
                ' below.
                Dim m_strCol As String = txtValue.Text.Trim.Replace("'", "''")
                Dim m_itemValue As String = CStr(cmbItem.SelectedValue)

                Select Case m_itemValue
                    Case "HSize"
                        Dim m_size As Decimal
                        ' The size must parse as an invariant-culture decimal. For example, "12.5"
                        ' gives " AND HSize=12.5"; text that fails to parse ends the search
                        ' silently.
                        If Not Decimal.TryParse(m_strCol, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, m_size) Then Exit Sub
                        m_strCol = String.Concat(" AND ", m_itemValue, "=", m_size.ToString(Globalization.CultureInfo.InvariantCulture))
                    Case "Department"
                        ' Department matches by substring through the DepartmentCar names, using
                        ' an IN subquery.
                        m_strCol = String.Concat(" AND CarPlace.Department IN(select Did from DepartmentCar where Department like N'%", m_strCol, "%')")
                    Case Else
                        ' Other fields match by prefix. For example, PlaceNo with "A1" gives " AND
                        ' CarPlace.PlaceNo like N'A1%'".
                        m_strCol = String.Concat(" AND CarPlace.", m_itemValue, " like N'", m_strCol, "%'")
                End Select

                m_strWhere = m_strCol
            End If

            If chkIsRent.Checked = True Then
                ' The combo's index is used directly as the HRentState code, so the item order
                ' must match the stored values.
                m_strWhere = String.Concat(m_strWhere, " AND  HRentState=", cmbIsRent.SelectedIndex.ToString)
            End If
            If chkCarStyle.Checked = True Then
                ' The car-style index is likewise used as the Persons.CarStyle code.
                m_strWhere = String.Concat(m_strWhere, " AND  CarPlace.PlaceNo IN(select CarPlaceNo from Persons where Persons.CarStyle=", cmbCarStyle.SelectedIndex.ToString, ")")
            End If
            If chk_FeeMoney.Checked Then
                ' Keeps places whose latest fee end date, or delivery date when there is none, is
                ' before today. Style 121 cut to 10 characters gives yyyy-mm-dd text, so comparing
                ' the strings compares the dates. The df alias must exist in the loader's query.
                m_strWhere &= "AND convert(varchar(10),isnull(df.endDate,CarPlace.HJFDate),121) < convert(varchar(10),GETDATE(),121) "
            End If

            MultiCtr.LoadFirstPage(m_strWhere, Nothing)
       

        Catch ex As Exception
            ' Any failure while building or loading is shown as a message box.
            MessageBox.Show(ex.Message)
        End Try

    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The form caption is used as the print title.
        MultiCtr.Print(Me.Text)
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        MultiCtr.Export()
    End Sub

    Private Sub chkItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        Me.cmbItem.Enabled = chkItem.Checked
        Me.txtValue.Enabled = chkItem.Checked
    End Sub


    Private Sub chkIsRent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsRent.CheckedChanged
        Me.cmbIsRent.Enabled = chkIsRent.Checked
    End Sub

    Private Sub chkCarStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCarStyle.CheckedChanged
        Me.cmbCarStyle.Enabled = chkCarStyle.Checked
    End Sub

    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        ' Only disables the buttons; nothing here enables them again.
        If Not Acc.Export Then Me.btnExport.Enabled = False
        If Not Acc.Print Then Me.btnPrint.Enabled = False
    End Sub

    Private Sub chk_FeeMoney_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_FeeMoney.CheckedChanged

        With MultiCtr
            ' Changes display only; cmbItem is not rebuilt, so the search fields stay as they were
            ' at construction.
            .Columns("endDate").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoneyCC").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoney").Visible = Me.chk_FeeMoney.Checked
        End With
    End Sub
End Class
