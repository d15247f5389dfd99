Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Runs a screen's own event handler and answers each dialog it shows, the way an operator
''' would, collecting the messages. Under Mono a message box is a MessageBoxForm in
''' Application.OpenForms; a Windows Forms timer ticks inside its modal loop and closes it with
''' Answer (or with Answers in turn, then Answer). An InputBox gets Input typed and is confirmed.
''' </summary>
Public Module Screens
    Private ReadOnly BoxType As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm")

    Public Function Click(ByVal Screen As Control, ByVal Handler As String, Optional ByVal Answer As DialogResult = DialogResult.No, Optional ByVal Input As String = Nothing, Optional ByVal Answers As DialogResult() = Nothing) As List(Of String)
        Dim Messages As New List(Of String)
        Using Timer As New Timer With {.Interval = 50}
            AddHandler Timer.Tick,
                Sub()
                    For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.DialogResult = DialogResult.None).ToList
                        If Box.GetType Is BoxType Then
                            Messages.Add(CStr(BoxType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
                            Box.DialogResult = If(Answers IsNot Nothing AndAlso Messages.Count <= Answers.Length, Answers(Messages.Count - 1), Answer)
                        ElseIf TypeOf Box Is Pool.InputBox Then
                            Box.Controls("txtValue").Text = Input
                            Box.DialogResult = DialogResult.OK
                        End If
                    Next
                End Sub
            Timer.Start()
            Screen.GetType.GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Screen, {Screen, Nothing})
        End Using
        Return Messages
    End Function

    ''' <summary>
    ''' Hosts a screen as MainForm.AddForm does: the role's rights through Pool.IForm (an
    ''' administrator's screens get none), then borderless and docked in a main window, shown.
    ''' Disposing Screen.Parent closes both.
    ''' </summary>
    Public Function Host(Of T As Form)(ByVal Screen As T, Optional ByVal Right As Pool.AppAccession = Nothing) As T
        If Right IsNot Nothing AndAlso TypeOf Screen Is Pool.IForm Then CType(Screen, Pool.IForm).SetRight(Right)
        Dim Main As New Form With {.Size = New Drawing.Size(1024, 700)}
        Screen.ShowIcon = False
        Screen.TopLevel = False
        Screen.Dock = DockStyle.Fill
        Screen.FormBorderStyle = FormBorderStyle.None
        Main.Controls.Add(Screen)
        Main.Show()
        Screen.Show()
        Application.DoEvents()
        Return Screen
    End Function

    Public Function Find(Of T As Control)(ByVal Screen As Control, ByVal Name As String) As T
        Return CType(Screen.Controls.Find(Name, True)(0), T)
    End Function
End Module
