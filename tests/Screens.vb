Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Runs a screen's own event handler and answers each message box it shows, the way an operator
''' would, collecting the messages. Under Mono a message box is a MessageBoxForm in
''' Application.OpenForms; a Windows Forms timer ticks inside its modal loop and closes it with No.
''' </summary>
Public Module Screens
    Private ReadOnly BoxType As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm")

    Public Function Click(ByVal Screen As Form, ByVal Handler As String) As List(Of String)
        Dim Messages As New List(Of String)
        Using Answer As New Timer With {.Interval = 50}
            AddHandler Answer.Tick,
                Sub()
                    For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.GetType Is BoxType AndAlso F.DialogResult = DialogResult.None).ToList
                        Messages.Add(CStr(BoxType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
                        Box.DialogResult = DialogResult.No
                    Next
                End Sub
            Answer.Start()
            Screen.GetType.GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Screen, {Screen, EventArgs.Empty})
        End Using
        Return Messages
    End Function

    Public Function Find(Of T As Control)(ByVal Screen As Form, ByVal Name As String) As T
        Return CType(Screen.Controls.Find(Name, True)(0), T)
    End Function
End Module
