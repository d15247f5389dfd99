''' <summary>
''' Prints one owner fee record as a one-page form, first in a maximized print preview and then, if
''' the preview result is OK, on the printer. Print stores the record and title in shared fields,
''' attaches BeginPrint and PrintPage to the shared PrintDocument, and detaches them in Finally so
''' repeated calls do not stack handlers. BeginPrint resets the page counters, PrintPage draws the
''' whole page from the stored record, and DrawFooter adds the page number. All state is shared, so
''' two prints must not overlap.
''' </summary>
Class PrintOwnerFee
    Private Shared printDoc As New Printing.PrintDocument
    Private Shared ReportTitle As String = ""
    Private Shared StrFormat, StrHeaderFormat As StringFormat
    Private Shared RowPos As Integer
    Private Shared NewPage As Boolean
    Private Shared PageNo As Integer
    ''' <summary>
    ''' Carries the record from Print to the print event handlers, which have no other way to reach
    ''' it.
    ''' </summary>
    Private Shared En As DBData.DetailFeeOwner = Nothing
    Private Shared DefaultFont As Font = New Font("宋体", 12, FontStyle.Regular)
    ''' <summary>
    ''' Never raised above 1 in this class, so the footer always reads page 1 of 1.
    ''' </summary>
    Private Shared TotalPages As Integer = 1 '总页数    
    ''' <summary>
    ''' Margins are in hundredths of an inch, so a left and top margin of 50 put MarginBounds at 50
    ''' and the content column at 100.
    ''' </summary>
    Public Shared Sub Print(ByVal EnFee As DBData.DetailFeeOwner, ByVal ReportName As String)
        ReportTitle = ReportName
        Dim PrintPreview As PrintPreviewDialog = Nothing
        Try
            En = EnFee
            printDoc.DefaultPageSettings.Margins.Left = 50
            printDoc.DefaultPageSettings.Margins.Top = 50
            printDoc.DefaultPageSettings.Margins.Right = 50
            printDoc.DefaultPageSettings.Margins.Bottom = 30
            printDoc.DefaultPageSettings.Landscape = False
            PrintPreview = New PrintPreviewDialog '创建打印预览对话对像
            PrintPreview.ShowIcon = False
            PrintPreview.Document = printDoc
            PrintPreview.WindowState = FormWindowState.Maximized '对话框最大化  
            AddHandler printDoc.BeginPrint, AddressOf PrintDoc_BeginPrint
            AddHandler printDoc.PrintPage, AddressOf PrintDoc_PrintPage
            ' Any result other than OK prints nothing further.
            If Pool.Print.ShowPreview(PrintPreview) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' Printing raises BeginPrint again, so the counters the preview advanced are reset and
            ' the printed page matches the preview.
            printDoc.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            RemoveHandler printDoc.BeginPrint, AddressOf PrintDoc_BeginPrint
            RemoveHandler printDoc.PrintPage, AddressOf PrintDoc_PrintPage
            If PrintPreview IsNot Nothing Then PrintPreview.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs once per print job, for the preview and again for the real print, and resets the page
    ''' number, the new-page flag and the row position.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)
        Try
            TotalPages = 1
            StrFormat = New StringFormat
            StrFormat.Alignment = StringAlignment.Near
            StrFormat.LineAlignment = StringAlignment.Center
            StrFormat.Trimming = StringTrimming.EllipsisCharacter
            StrFormat.FormatFlags = StringFormatFlags.LineLimit
            StrHeaderFormat = New StringFormat
            StrHeaderFormat.Alignment = StringAlignment.Center
            StrHeaderFormat.LineAlignment = StringAlignment.Center
            StrHeaderFormat.Trimming = StringTrimming.EllipsisCharacter
            PageNo = 1
            NewPage = True
            RowPos = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Shared Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        ' Despite its name, this is the vertical cursor: it starts at the top margin and moves
        ' down as each block is drawn.
        Dim LeftMargin As Integer = e.MarginBounds.Top
        ' The left edge of the content block is twice the left margin, so with a left margin of 50
        ' it sits at x = 100.
        Dim tMargin As Integer = e.MarginBounds.Left * 2
        Try
            ' Type keeps Nothing for any fee style not listed below, and the fee type cell is then
            ' drawn from Nothing.
            Dim Type As String = Nothing
            If En.FeeStyle = Para.TypeOfFeeStyle.Monthly Then
                Type = "固定规则"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.DirectCash Then
                Type = "自由缴费"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.WaterFee Then
                Type = "水费"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.ElectricFee Then
                Type = "电费"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.WaterShareFee Then
                Type = "公摊水费"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.ElectricShareFee Then
                Type = "公摊电费"
            ElseIf En.FeeStyle = Para.TypeOfFeeStyle.DefineFee Then
                Type = "自定义费用"
            End If
            If NewPage Then
                ' The title and print date are drawn only on the first page, and the page is then
                ' marked as no longer new.
                If PageNo = 1 Then
                    Dim TitlerFont As Font = New Font("宋体", 18, FontStyle.Bold)
                    ' The title is centred on the full page width, not on the margin area, and
                    ' wraps at the margin width if it is too long.
                    e.Graphics.DrawString(ReportTitle, TitlerFont, Brushes.Black, (e.PageBounds.Width - e.Graphics.MeasureString(ReportTitle, TitlerFont, e.MarginBounds.Width).Width) / 2, LeftMargin)
                    ' The wrapped title height plus 2 moves the cursor down, so a title of two
                    ' lines pushes everything below it further down.
                    LeftMargin = LeftMargin + (e.Graphics.MeasureString(ReportTitle, TitlerFont, e.MarginBounds.Width).Height + 2)
                    TitlerFont.Dispose()

                    Dim OperMan As String = "打印日期:" + DateTime.Now.ToString("d")
                    Dim OperFont As Font = New Font("宋体", 12, FontStyle.Regular)
                    Dim OperBoldFont As Font = New Font("宋体", 12, FontStyle.Bold)
                    ' The date is right-aligned within the margins: its x is the left margin plus
                    ' the margin width minus the text width.
                    e.Graphics.DrawString(OperMan, OperFont, Brushes.Black, e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(OperMan, OperBoldFont, e.MarginBounds.Width).Width), LeftMargin)
                    LeftMargin = LeftMargin + e.Graphics.MeasureString(OperMan, OperFont, e.MarginBounds.Width).Height
                    OperBoldFont.Dispose()
                    OperFont.Dispose()

                End If
                NewPage = False
            End If
            LeftMargin += 10
            Dim Text As String = ""
            Dim QtyFont As Font = New Font("宋体", 14, FontStyle.Regular)
            Text = "物业地址:" & En.OwnerDep & "\" & En.UserName
            ' The address line is drawn 10 left of the table and 10 above the cursor, which undoes
            ' the 10 just added, while the cursor keeps the extra 10.
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin - 10, LeftMargin - 10)
            LeftMargin = LeftMargin + e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height

            Text = "缴费日期      "
            ' Each header cell is a 150-wide box at tMargin plus 0, 150, 300 or 450. Its height
            ' comes from the measured text, and it starts 5 above the text so the label sits
            ' inside.
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin, LeftMargin)

            Text = "缴费金额      "
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 150, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 150, LeftMargin)

            Text = "缴费方式      "
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 300, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 300, LeftMargin)

            ' Water and electricity fees label the last column as a reading date, and all other
            ' styles label it as an expiry date, but the value below is ExpireDate in both cases.
            If En.FeeStyle = Para.TypeOfFeeStyle.WaterFee OrElse En.FeeStyle = Para.TypeOfFeeStyle.ElectricFee Then
                Text = "抄表日期      "
            Else
                Text = "到期日期      "
            End If
            Text = Text & "      "
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 450, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 450, LeftMargin)

            ' Only the last header's measured height moves the cursor to the data row, so all four
            ' header cells are assumed to be the same height.
            LeftMargin = LeftMargin + e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height

            Text = En.AddDate.ToString("d")
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin, LeftMargin)

            ' The amount is turned into a string by implicit conversion, with VB's default
            ' formatting.
            Text = En.Amount
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 150, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 150, LeftMargin)

            Text = Type
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 300, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 300, LeftMargin)


            Text = En.ExpireDate.ToString("d")
            e.Graphics.DrawRectangle(Pens.Black, New Rectangle(tMargin + 450, LeftMargin - 5, 150, e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height))
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin + 450, LeftMargin)

            LeftMargin = LeftMargin + e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height


            Text = "备注:" & En.Note
            e.Graphics.DrawString(Text, QtyFont, Brushes.Black, tMargin, LeftMargin)
            LeftMargin = LeftMargin + e.Graphics.MeasureString(Text, QtyFont, e.MarginBounds.Width).Height
            QtyFont.Dispose()

            ' Only one page is ever produced, because HasMorePages is set to False right after the
            ' footer.
            DrawFooter(e)
            e.HasMorePages = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '打印页码    
    Private Shared Sub DrawFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Built from the shared PageNo and TotalPages, which BeginPrint sets to 1 and 1.
        Dim PageNr As String = "页" & PageNo.ToString & "/" & TotalPages.ToString
        ' Centred within the margins, with its baseline 20 above the bottom edge of the physical
        ' page rather than the bottom margin.
        e.Graphics.DrawString(PageNr, DefaultFont, Brushes.Black, e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(PageNr, DefaultFont, e.MarginBounds.Width).Width) / 2, e.PageBounds.Height - e.Graphics.MeasureString(PageNr, DefaultFont, e.MarginBounds.Width).Height - 20)
    End Sub
End Class
