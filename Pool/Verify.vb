Namespace Pool
    ''' <summary>
    ''' Input checks for the screens. A check that fails on a box shows a message, puts the focus on
    ''' the box and returns False, so callers only stop.
    ''' </summary>
    Public Module Verify
        Public Function IsNotEmptyInTextBox(ByVal Txt As TextBox) As Boolean
            ' Trim makes a box holding only spaces count as empty.
            If Not String.IsNullOrEmpty(Txt.Text.Trim) Then Return True
            Warn(Txt, "请输入内容,此项不能为空!")
            Return False
        End Function
        ' TextBox/grid checks show a message, focus the control and return False; String checks are silent.
        ' "Pure number" means digits only (no sign, point or spaces).

        Private Sub Warn(ByVal Ctl As Control, ByVal Msg As String)
            ' The modal message comes first, so the focus set after it is not taken back when the
            ' box closes.
            MessageBox.Show(Msg, PubDefine.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Ctl.Focus()
            ' Only a text box gets SelectAll, so the user can type straight over the bad value; a
            ' grid just takes the focus.
            If TypeOf Ctl Is TextBox Then CType(Ctl, TextBox).SelectAll()
        End Sub

        Private Function IsPureNumber(ByVal S As String) As Boolean
            ' The Length test makes "" False, since All is True on an empty sequence; the range is
            ' ASCII only, so full-width digits such as "１２" fail.
            Return S.Length > 0 AndAlso S.All(Function(c) c >= "0"c AndAlso c <= "9"c)
        End Function

        Public Function IsRowsSelected(ByVal Dgv As DataGridView) As Boolean
            ' SelectedRows holds only fully selected rows, so a grid with just a cell selected
            ' still fails here.
            If Dgv.SelectedRows.Count > 0 Then Return True
            Warn(Dgv, "请先选择记录!")
            Return False
        End Function

        Public Function IsNumericAndNotEmpty(ByVal Txt As TextBox) As Boolean
            ' The empty check runs first, so an empty box gets the empty message instead of the
            ' number message.
            If Not IsNotEmptyInTextBox(Txt) Then Return False
            ' IsNumeric accepts signs and decimal points, so "-1.5" passes here though it is not a
            ' pure number.
            If IsNumeric(Txt.Text.Trim) Then Return True
            Warn(Txt, "请输入数字!")
            Return False
        End Function

        Public Function IsNumericInRangeAndNotEmpty(ByVal S As String, ByVal Min As Double, ByVal Max As Double) As Boolean
            ' The String form is silent and both bounds are inclusive: with Min 1 and Max 10, "10"
            ' passes and "10.5" fails.
            If S Is Nothing OrElse Not IsNumeric(S.Trim) Then Return False
            Dim v As Double = CDbl(S.Trim)
            Return v >= Min AndAlso v <= Max
        End Function

        Public Function IsNumericInRangeInTextBoxAndNotEmpty(ByVal Txt As TextBox, ByVal Min As Double, ByVal Max As Double) As Boolean
            If Not IsNumericAndNotEmpty(Txt) Then Return False
            If IsNumericInRangeAndNotEmpty(Txt.Text, Min, Max) Then Return True
            Warn(Txt, String.Format("请输入 {0} 至 {1} 之间的数字!", Min, Max))
            Return False
        End Function

        Public Function IsPureNumberInRangeAndNotEmpty(ByVal S As String, ByVal Min As Double, ByVal Max As Double) As Boolean
            ' IsPureNumber runs before CDbl, so CDbl only ever sees digits; "007" becomes 7 and is
            ' then range-checked.
            If S Is Nothing OrElse Not IsPureNumber(S.Trim) Then Return False
            Dim v As Double = CDbl(S.Trim)
            Return v >= Min AndAlso v <= Max
        End Function

        Public Function IsPureNumberInRangeAndNotEmpty(ByVal Txt As TextBox, ByVal Min As Double, ByVal Max As Double) As Boolean
            ' Each check shows its own message: the text box check covers empty and non-digit
            ' input, and only the range failure is warned here.
            If Not IsPureNumberAndNotEmptyInTextBox(Txt) Then Return False
            If IsPureNumberInRangeAndNotEmpty(Txt.Text, Min, Max) Then Return True
            Warn(Txt, String.Format("请输入 {0} 至 {1} 之间的整数!", Min, Max))
            Return False
        End Function

        Public Function IsPureNumberInRangeInTextBoxAndNotEmpty(ByVal Txt As TextBox, ByVal Min As Double, ByVal Max As Double) As Boolean
            ' Same behaviour as the TextBox overload above, kept under a second name.
            Return IsPureNumberInRangeAndNotEmpty(Txt, Min, Max)
        End Function

        Public Function IsPureNumberAndNotEmptyInTextBox(ByVal Txt As TextBox) As Boolean
            If Not IsNotEmptyInTextBox(Txt) Then Return False
            If IsPureNumber(Txt.Text.Trim) Then Return True
            Warn(Txt, "只能输入数字(0-9)!")
            Return False
        End Function

        Public Function IsPureNumberOrEmptyInTextBox(ByVal Txt As TextBox) As Boolean
            Dim S As String = Txt.Text.Trim
            ' An empty box is accepted here, unlike IsPureNumberAndNotEmptyInTextBox.
            If S.Length = 0 OrElse IsPureNumber(S) Then Return True
            Warn(Txt, "只能输入数字(0-9)!")
            Return False
        End Function

        Public Function IsEmailAddress(ByVal S As String) As Boolean
            Return S IsNot Nothing AndAlso System.Text.RegularExpressions.Regex.IsMatch(S.Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
        End Function

        Public Function IsEmailAddress(ByVal Txt As TextBox) As Boolean
            ' Empty input gets the empty message before the address format is checked.
            If Not IsNotEmptyInTextBox(Txt) Then Return False
            If IsEmailAddress(Txt.Text) Then Return True
            Warn(Txt, "请输入正确的邮箱地址!")
            Return False
        End Function
    End Module
End Namespace
