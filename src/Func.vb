''' <summary>
''' Validates the text of a TextBox before a form uses it: each function returns True when the text
''' passes, and otherwise shows a message box, moves focus to the box and returns False. When the
''' text is non-numeric it is also selected, so the next keystroke replaces it; IsNumericOrEmpty
''' lets empty text pass.
''' </summary>
Public Class Func
    Public Shared Function IsNumericAndNotEmpty(ByVal txt As TextBox) As Boolean
        If String.IsNullOrEmpty(txt.Text) Then
            MessageBox.Show("Please input some data!")
            txt.Focus()
            Return False
        End If
        If Not IsNumeric(txt.Text) Then
            MessageBox.Show("Please input digital chars!")
            txt.Focus()
            txt.SelectAll()
            Return False
        End If
        Return True
    End Function
    Public Shared Function IsNumericOrEmpty(ByVal txt As TextBox) As Boolean
        If Not String.IsNullOrEmpty(txt.Text) Then
            If Not IsNumeric(txt.Text) Then
                MessageBox.Show("Please input digital chars!")
                txt.Focus()
                txt.SelectAll()
                Return False
            End If
        End If
        Return True
    End Function
    Public Shared Function IsNotEmpty(ByVal txt As TextBox) As Boolean
        If String.IsNullOrEmpty(txt.Text) Then
            MessageBox.Show("Please input some data!")
            txt.Focus()
            Return False
        End If
        Return True
    End Function
End Class
