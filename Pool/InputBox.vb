Namespace Pool
    ''' <summary>
    ''' A dialog that asks for one line of text. ShowDialog returns OK when the user confirms;
    ''' Value then holds the text (never Nothing).
    ''' </summary>
    Public Class InputBox
        Inherits Form

        Private lblDescription As Label
        Private txtValue As TextBox
        Private btnOK As Button
        Private btnCancel As Button

        ''' <summary>
        ''' A Nothing DefaultValue becomes "", which keeps Value from ever being Nothing.
        ''' </summary>
        Public Sub New(ByVal DefaultValue As String, ByVal Title As String, Optional ByVal Description As String = "")
            lblDescription = New Label With {.Name = "lblDescription", .Location = New Point(12, 12), .Size = New Size(300, 36), .Text = Description}
            txtValue = New TextBox With {.Name = "txtValue", .Location = New Point(12, 52), .Size = New Size(300, 21), .Text = If(DefaultValue, String.Empty)}
            ' OK and Cancel close the modal dialog through their DialogResult, with no click
            ' handlers. AcceptButton and CancelButton below map Enter and Esc to them.
            btnOK = New Button With {.Name = "btnOK", .Text = "确定", .Location = New Point(156, 86), .Size = New Size(75, 25), .DialogResult = DialogResult.OK, .UseVisualStyleBackColor = True}
            btnCancel = New Button With {.Name = "btnCancel", .Text = "取消", .Location = New Point(237, 86), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel, .UseVisualStyleBackColor = True}
            Controls.AddRange(New Control() {lblDescription, txtValue, btnOK, btnCancel})

            Text = Title
            AcceptButton = btnOK
            CancelButton = btnCancel
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(324, 123)
        End Sub

        ''' <summary>
        ''' Can be changed after construction and before showing, to reuse one instance with a
        ''' different prompt.
        ''' </summary>
        Public Property Description() As String
            Get
                Return lblDescription.Text
            End Get
            Set(ByVal value As String)
                lblDescription.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Read live from the text box, so it holds the edited text even after Cancel. Callers must
        ''' check the dialog result first.
        ''' </summary>
        Public ReadOnly Property Value() As String
            Get
                Return txtValue.Text
            End Get
        End Property

        ''' <summary>
        ''' Focus is given here because a control cannot take focus before the form is visible.
        ''' Selecting all lets the first keystroke replace the default text.
        ''' </summary>
        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            txtValue.SelectAll()
            txtValue.Focus()
        End Sub
    End Class
End Namespace
