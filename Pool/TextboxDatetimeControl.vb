Imports System.ComponentModel

Namespace Pool
    ''' <summary>
    ''' A text box for a date that may be left empty, with a calendar button beside it. Text is ""
    ''' when no date is given and never Nothing.
    ''' </summary>
    Public Class TextboxDatetimeControl
        Inherits UserControl

        Private WithEvents txtDate As TextBox
        Private WithEvents dtpPicker As DateTimePicker

        Public Sub New()
            txtDate = New TextBox
            txtDate.Dock = DockStyle.Fill
            dtpPicker = New DateTimePicker
            dtpPicker.Dock = DockStyle.Right
            dtpPicker.Width = 18
            dtpPicker.Format = DateTimePickerFormat.Short
            dtpPicker.TabStop = False
            Controls.Add(txtDate)
            Controls.Add(dtpPicker)
            Size = New Size(135, 21)
        End Sub

        <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text() As String
            Get
                Return txtDate.Text
            End Get
            Set(ByVal value As String)
                txtDate.Text = If(value, String.Empty)
            End Set
        End Property

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            ' The box keeps its own height, as a plain text box does.
            If Height <> txtDate.PreferredHeight Then Height = txtDate.PreferredHeight
        End Sub

        Private Sub dtpPicker_DropDown(ByVal sender As Object, ByVal e As EventArgs) Handles dtpPicker.DropDown
            Dim d As Date
            If Date.TryParse(txtDate.Text.Trim, d) AndAlso d >= dtpPicker.MinDate AndAlso d <= dtpPicker.MaxDate Then
                dtpPicker.Value = d
            End If
        End Sub

        Private Sub dtpPicker_CloseUp(ByVal sender As Object, ByVal e As EventArgs) Handles dtpPicker.CloseUp
            txtDate.Text = dtpPicker.Value.ToString("yyyy-MM-dd")
            txtDate.Focus()
        End Sub
    End Class
End Namespace
