Imports System.Drawing.Printing

Namespace Pool
    ''' <summary>Prints a grid's visible columns and rows under a title, through a print preview.</summary>
    Public Class Print
        Private Dgv As DataGridView
        Private Title As String
        Private Columns As List(Of DataGridViewColumn)
        Private Rows As List(Of DataGridViewRow)
        Private NextRow As Integer
        Private PageNo As Integer

        Private Sub New(ByVal Dgv As DataGridView, ByVal Title As String)
            Me.Dgv = Dgv
            Me.Title = Title
            Columns = (From c As DataGridViewColumn In Dgv.Columns Where c.Visible Order By c.DisplayIndex).ToList
            Rows = (From r As DataGridViewRow In Dgv.Rows Where r.Visible AndAlso Not r.IsNewRow).ToList
        End Sub

        Public Shared Sub PrintDGV(ByVal Dgv As DataGridView, ByVal Title As String)
            If Dgv.Rows.Count = 0 Then
                MessageBox.Show("没有可打印的数据", Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim Job As New Print(Dgv, Title)
            Using Doc As New PrintDocument, Preview As New PrintPreviewDialog
                Doc.DocumentName = Title
                ' A grid wider than a portrait page is printed across the page.
                Doc.DefaultPageSettings.Landscape = Job.Columns.Sum(Function(c) c.Width) > 750
                AddHandler Doc.BeginPrint, AddressOf Job.BeginPrint
                AddHandler Doc.PrintPage, AddressOf Job.PrintPage
                Preview.Document = Doc
                Preview.Text = "打印预览 - " & Title
                Preview.WindowState = FormWindowState.Maximized
                Try
                    ShowPreview(Preview)
                Catch ex As InvalidPrinterException
                    MessageBox.Show("没有安装打印机,无法打印预览", Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Shows a print preview whose printer button prints the document to the default printer.
        ''' Mono's preview has that button do nothing and leaves its own preview controller on the
        ''' document, so the click is handled here with a printer page controller.
        ''' </summary>
        Public Shared Function ShowPreview(ByVal Preview As PrintPreviewDialog) As DialogResult
            For Each Bar As ToolBar In Preview.Controls.OfType(Of ToolBar)()
                AddHandler Bar.ButtonClick,
                    Sub(sender, e)
                        If Not Equals(e.Button.Tag, 0) Then Exit Sub
                        Try
                            Preview.Document.PrintController = New PrinterPageController
                            Preview.Document.Print()
                        Catch ex As InvalidPrinterException
                            MessageBox.Show("没有安装打印机,无法打印", Preview.Document.DocumentName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                    End Sub
            Next
            Return Preview.ShowDialog()
        End Function

        ''' <summary>
        ''' The standard controller, with each printer page drawn in hundredths of an inch for text too:
        ''' Mono's printer graphics place and size text in points but lines in hundredths of an inch, so
        ''' the page is drawn in points scaled by 72/100, which both follow.
        ''' </summary>
        Private Class PrinterPageController
            Inherits StandardPrintController

            Public Overrides Function OnStartPage(ByVal Document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim G As Graphics = MyBase.OnStartPage(Document, e)
                G.PageUnit = GraphicsUnit.Point
                G.ScaleTransform(0.72F, 0.72F)
                Return G
            End Function
        End Class

        Private Sub BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
            NextRow = 0
            PageNo = 0
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim Area As Rectangle = e.MarginBounds
            Dim G As Graphics = e.Graphics
            Dim CellFont As Font = Dgv.Font
            Dim RowHeight As Single = CellFont.GetHeight(G) + 6
            ' Columns keep their screen proportions, shrunk to the page width when wider.
            Dim Scale As Single = Math.Min(1.0F, CSng(Area.Width / Math.Max(1, Columns.Sum(Function(c) c.Width))))
            Dim Fmt As New StringFormat With {.Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap, .LineAlignment = StringAlignment.Center}
            PageNo += 1

            Dim Y As Single = Area.Top
            Using TitleFont As New Font(CellFont.FontFamily, 14, FontStyle.Bold)
                Dim Size As SizeF = G.MeasureString(Title, TitleFont)
                G.DrawString(Title, TitleFont, Brushes.Black, Area.Left + (Area.Width - Size.Width) / 2, Y)
                Y += Size.Height + 10
            End Using

            Using HeaderFont As New Font(CellFont, FontStyle.Bold)
                DrawRow(G, HeaderFont, Fmt, Area.Left, Y, RowHeight, Scale, Function(c) c.HeaderText, Brushes.Gainsboro)
            End Using
            Y += RowHeight

            Do While NextRow < Rows.Count AndAlso Y + RowHeight <= Area.Bottom
                Dim Row As DataGridViewRow = Rows(NextRow)
                DrawRow(G, CellFont, Fmt, Area.Left, Y, RowHeight, Scale, Function(c) Convert.ToString(Row.Cells(c.Index).FormattedValue), Nothing)
                Y += RowHeight
                NextRow += 1
            Loop

            G.DrawString(String.Format("第 {0} 页", PageNo), CellFont, Brushes.Black, Area.Left, Area.Bottom + 5)
            e.HasMorePages = NextRow < Rows.Count
        End Sub

        Private Sub DrawRow(ByVal G As Graphics, ByVal F As Font, ByVal Fmt As StringFormat, ByVal X As Single, ByVal Y As Single, ByVal H As Single, ByVal Scale As Single, ByVal Text As System.Func(Of DataGridViewColumn, String), ByVal Back As Brush)
            For i As Integer = 0 To Columns.Count - 1
                Dim Cell As New RectangleF(X, Y, Columns(i).Width * Scale, H)
                If Back IsNot Nothing Then G.FillRectangle(Back, Cell)
                G.DrawRectangle(Pens.Black, Cell.X, Cell.Y, Cell.Width, Cell.Height)
                G.DrawString(Text(Columns(i)), F, Brushes.Black, New RectangleF(Cell.X + 2, Cell.Y, Cell.Width - 4, Cell.Height), Fmt)
                X += Cell.Width
            Next
        End Sub
    End Class
End Namespace
