Namespace Pool
    ''' <summary>
    ''' A grid that shows one page of rows at a time. The host passes a function that loads a page;
    ''' the control keeps the page number, the page size and the last filter, and shows the page
    ''' count and total row count under the grid.
    ''' </summary>
    Public Class MultiPageDatagridviewControl
        Inherits UserControl

        ''' <summary>
        ''' Loads page CurrentPage (1-based) of PageSize rows with the filter FindStr ("" or " AND …"),
        ''' sets TotalCount to the number of rows the filter matches and returns the page.
        ''' </summary>
        Public Delegate Function DoPagingHandler(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable

        ''' <summary>
        ''' Both events are re-raised from the inner grid's handlers with this control as sender, so
        ''' a host can subscribe here instead of reaching into DataGridView1.
        ''' </summary>
        Public Event SelectionChanged As EventHandler
        Public Event CellDoubleClick As DataGridViewCellEventHandler

        Public WithEvents DataGridView1 As DataGridView
        Private WithEvents btnFirst As Button
        Private WithEvents btnPrevious As Button
        Private WithEvents btnNext As Button
        Private WithEvents btnLast As Button
        Private WithEvents cmbPageSize As ComboBox
        Private lblPage As Label
        Private lblTotal As Label

        ''' <summary>
        ''' The host's loader, fixed by the constructor; every page load calls it with the kept
        ''' filter m_FindStr and object m_Obj.
        ''' </summary>
        Private ReadOnly DoPaging As DoPagingHandler
        Private m_FindStr As String = String.Empty
        Private m_Obj As Object = Nothing
        Private m_CurrentPage As Integer = 1
        ''' <summary>
        ''' Never below 1, even when the filter matches no rows, so the label then reads page 1 of
        ''' 1.
        ''' </summary>
        Private m_PageCount As Integer = 1
        Private m_TotalCount As Integer = 0
        ''' <summary>
        ''' Kept equal to one of the combo box items; a change in the box resets it and reloads from
        ''' page 1.
        ''' </summary>
        Private m_PageSize As Integer = 50

        Public Sub New(ByVal Handler As DoPagingHandler)
            DoPaging = Handler

            DataGridView1 = New DataGridView
            With DataGridView1
                .Name = "DataGridView1"
                .Dock = DockStyle.Fill
                .ReadOnly = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .BackgroundColor = Color.White
                .RowTemplate.Height = 20
            End With

            btnFirst = NewButton("首页")
            btnPrevious = NewButton("上一页")
            btnNext = NewButton("下一页")
            btnLast = NewButton("末页")
            lblPage = NewLabel()
            lblTotal = NewLabel()
            cmbPageSize = New ComboBox
            cmbPageSize.DropDownStyle = ComboBoxStyle.DropDownList
            cmbPageSize.Width = 60
            ' The items are boxed Integers, so CInt(SelectedItem) reads them back and SelectedItem
            ' = m_PageSize finds 50 by value.
            cmbPageSize.Items.AddRange(New Object() {20, 50, 100, 200, 500})
            ' This already raises SelectedIndexChanged, because WithEvents wires the handler when
            ' the field is assigned; the handler returns at once since the item equals m_PageSize.
            cmbPageSize.SelectedItem = m_PageSize

            Dim Bar As New FlowLayoutPanel
            Bar.Dock = DockStyle.Bottom
            Bar.Height = 30
            Bar.WrapContents = False
            Bar.Controls.AddRange(New Control() {btnFirst, btnPrevious, btnNext, btnLast, lblPage, lblTotal, NewLabel("每页"), cmbPageSize, NewLabel("条")})

            ' The grid is added before the bar, so the bar, later in the collection, is docked
            ' first at the bottom and the Fill grid takes the space left above it.
            Controls.Add(DataGridView1)
            Controls.Add(Bar)
            ' Before any load this shows page 1 of 1 and 0 rows, with all four buttons disabled.
            ShowPageInfo()
        End Sub

        Private Function NewButton(ByVal Text As String) As Button
            Dim b As New Button
            b.Text = Text
            b.Width = 60
            b.UseVisualStyleBackColor = True
            Return b
        End Function

        Private Function NewLabel(Optional ByVal Text As String = "") As Label
            Dim l As New Label
            l.Text = Text
            l.AutoSize = True
            l.Margin = New Padding(6, 8, 3, 0)
            Return l
        End Function

        Public ReadOnly Property Columns() As DataGridViewColumnCollection
            Get
                Return DataGridView1.Columns
            End Get
        End Property

        Public ReadOnly Property SelectedRows() As DataGridViewSelectedRowCollection
            Get
                Return DataGridView1.SelectedRows
            End Get
        End Property

        Public Property AutoGenerateColumns() As Boolean
            Get
                Return DataGridView1.AutoGenerateColumns
            End Get
            Set(ByVal value As Boolean)
                DataGridView1.AutoGenerateColumns = value
            End Set
        End Property

        ''' <summary>Loads page 1 with this filter; the filter and Obj are kept for the other pages.</summary>
        Public Sub LoadFirstPage(Optional ByVal FindStr As String = "", Optional ByVal Obj As Object = Nothing)
            ' Nothing becomes "", so the handler always gets a string filter.
            m_FindStr = If(FindStr, String.Empty)
            m_Obj = Obj
            LoadPage(1)
        End Sub

        ''' <summary>Loads the page on show again with the last filter.</summary>
        Public Sub ReloadCurrentPage()
            ' Goes through LoadPage's clamp, so if rows were removed and this page no longer
            ' exists, the last page is shown instead.
            LoadPage(m_CurrentPage)
        End Sub

        Public Sub Print(ByVal Title As String)
            Pool.Print.PrintDGV(DataGridView1, Title)
        End Sub

        Public Sub Export()
            Pool.Export.ExportDGV(DataGridView1)
        End Sub

        ''' <summary>
        ''' Exceptions from DoPaging pass through to the caller; the fields are only updated after a
        ''' call succeeds. Only the upper end is clamped, since the button states keep requests from
        ''' falling below page 1.
        ''' </summary>
        Private Sub LoadPage(ByVal Page As Integer)
            Dim Total As Integer = 0
            Dim Table As DataTable = DoPaging(Page, m_PageSize, m_FindStr, Total, m_Obj)
            m_TotalCount = Total
            ' VB's / divides as Double, so Ceiling rounds up: 101 rows at 50 a page gives
            ' Ceiling(2.02) = 3 pages, and 0 rows gives Max(1, 0) = 1.
            m_PageCount = Math.Max(1, CInt(Math.Ceiling(Total / m_PageSize)))
            ' Rows deleted since the last load can leave the page past the end: show the last page.
            If Page > m_PageCount Then
                Page = m_PageCount
                ' The count and page count from the first call are kept; this call only fetches
                ' the rows of the last page.
                Table = DoPaging(Page, m_PageSize, m_FindStr, Total, m_Obj)
            End If
            m_CurrentPage = Page
            ' The page number is stored before binding, so a SelectionChanged raised by the new
            ' DataSource already sees the new page.
            DataGridView1.DataSource = Table
            ShowPageInfo()
        End Sub

        Private Sub ShowPageInfo()
            lblPage.Text = String.Format("第 {0}/{1} 页", m_CurrentPage, m_PageCount)
            lblTotal.Text = String.Format("共 {0} 条", m_TotalCount)
            ' Buttons that would leave the range 1 to m_PageCount are disabled, which is what
            ' keeps the Previous and Next handlers in range.
            btnFirst.Enabled = m_CurrentPage > 1
            btnPrevious.Enabled = m_CurrentPage > 1
            btnNext.Enabled = m_CurrentPage < m_PageCount
            btnLast.Enabled = m_CurrentPage < m_PageCount
        End Sub

        Private Sub GoToPage(ByVal Page As Integer)
            Try
                ' For user actions only: a failed load is reported in a message box and the
                ' control keeps showing the page it had.
                LoadPage(Page)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "分页", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFirst.Click
            GoToPage(1)
        End Sub

        Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
            ' Never reached on page 1, because btnPrevious is disabled there.
            GoToPage(m_CurrentPage - 1)
        End Sub

        Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
            GoToPage(m_CurrentPage + 1)
        End Sub

        Private Sub btnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLast.Click
            ' Uses the page count from the last load; rows added since then are reached after this
            ' load updates the count.
            GoToPage(m_PageCount)
        End Sub

        Private Sub cmbPageSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPageSize.SelectedIndexChanged
            ' Picking the size already in use, including the constructor's initial selection, does
            ' not reload.
            If CInt(cmbPageSize.SelectedItem) = m_PageSize Then Exit Sub
            ' A new size changes which rows each page holds, so the old page number no longer
            ' means the same rows and the grid returns to page 1.
            m_PageSize = CInt(cmbPageSize.SelectedItem)
            ' Nothing is loaded before the host's first LoadFirstPage.
            If DataGridView1.DataSource IsNot Nothing Then GoToPage(1)
        End Sub

        Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.SelectionChanged
            ' The grid's own EventArgs are passed on unchanged; only the sender becomes this
            ' control.
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
            RaiseEvent CellDoubleClick(Me, e)
        End Sub
    End Class
End Namespace
