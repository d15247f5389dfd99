''' <summary>
''' Lets the user give each event alarm code its own colour, with one clickable label per code. The
''' choices go in and out of EventColor as a dictionary from code to ARGB value. The setter builds
''' the labels from the shared code dictionary, and the getter recovers each code from the label
''' name, so both rely on the "lbl" prefix. The mouse handlers share one saved colour, so the hover
''' highlight is undone when the pointer leaves.
''' </summary>
Public Class SemacEventColorControl

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        Panel1.Dock = DockStyle.Fill
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Public Property EventColor As Dictionary(Of Integer, Integer)
        Get
            Dim lblControl As Label
            Dim Result As New Dictionary(Of Integer, Integer)
            For Each lblControl In Panel1.Controls
                ' Substring(3) strips the "lbl" prefix given in the setter, so a label named
                ' "lbl12" yields key 12 together with its colour as a signed ARGB integer.
                Result.Add(CInt(lblControl.Name.Substring(3)), lblControl.BackColor.ToArgb)
            Next
            Return Result
        End Get
        Set(value As Dictionary(Of Integer, Integer))
            If value Is Nothing Then
                Throw New ArgumentNullException()
            End If
            ' Disposing a control removes it from Panel1, so the loop runs backwards to keep the
            ' remaining indices valid.
            For i As Integer = Panel1.Controls.Count - 1 To 0 Step -1
                Panel1.Controls(i).Dispose()
            Next
            For Each entry As KeyValuePair(Of Integer, String) In Pool.SemacDefine.EventAlarmCodeDictionary
                Dim lbl As New Label
                lbl.Name = "lbl" & entry.Key.ToString
                lbl.Text = entry.Value
                lbl.Dock = DockStyle.Top
                lbl.Cursor = Cursors.Hand
                lbl.TextAlign = ContentAlignment.MiddleLeft
                ' Codes missing from the given dictionary start white, and keys in it that are not
                ' alarm codes get no label.
                If value.ContainsKey(entry.Key) Then
                    lbl.BackColor = Color.FromArgb(value(entry.Key))
                Else
                    lbl.BackColor = Color.White
                End If
                AddHandler lbl.MouseEnter, AddressOf Label_MouseEnter
                AddHandler lbl.MouseLeave, AddressOf Label_MouseLeave
                AddHandler lbl.MouseClick, AddressOf Label_MouseClick
                Panel1.Controls.Add(lbl)
            Next
        End Set
    End Property
    Private tmpOriginalEventColor As Color
    Private Sub Label_MouseEnter(sender As Object, e As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        tmpOriginalEventColor = lbl.BackColor
        lbl.BackColor = Color.Coral

    End Sub
    Private Sub Label_MouseLeave(sender As Object, e As EventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        lbl.BackColor = tmpOriginalEventColor
    End Sub
    Private Sub Label_MouseClick(sender As Object, e As MouseEventArgs)
        Dim lbl As Label = DirectCast(sender, Label)
        Using cd As New ColorDialog()
            ' The dialog opens on the label's real colour, saved on MouseEnter, instead of the
            ' Coral highlight it shows while hovered.
            cd.Color = tmpOriginalEventColor
            cd.FullOpen = True
            If (cd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                lbl.BackColor = cd.Color
                ' Updating the saved colour as well makes the following MouseLeave restore the new
                ' choice instead of the old one.
                tmpOriginalEventColor = cd.Color
            End If
        End Using
    End Sub

End Class
