Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Runs a screen's own event handler and answers each dialog it shows, the way an operator
''' would, collecting the messages. Under Mono a message box is a MessageBoxForm in
''' Application.OpenForms; a Windows Forms timer ticks inside its modal loop and closes it with
''' Answer (or with Answers in turn, then Answer). An InputBox gets Input typed and is confirmed,
''' a file dialog File.
''' The windows the handler opened and closed again are disposed once it returns: the program leaves
''' its dialogs to the finalizer, as Windows Forms programs do, and Mono's finalizer, taking down a
''' dialog that has an owner, lays the owner out again, which fails once the owner's font is gone
''' (at the latest when the tests' domain is unloaded). Kept are the program's default instances
''' (My.Forms), which it shows again, and a file dialog's window, which belongs to its dialog.
''' </summary>
Public Module Screens
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    Private ReadOnly BoxType As Type = GetType(Form).Assembly.GetType("System.Windows.Forms.MessageBox+MessageBoxForm")
    ''' <summary>Mono raises it for each form that opens (or comes to the front).</summary>
    Private ReadOnly FormAdded As EventInfo = GetType(Application).GetEvent("FormAdded", BindingFlags.Static Or BindingFlags.NonPublic)

    Public Function Click(ByVal Screen As Control, ByVal Handler As String, Optional ByVal Answer As DialogResult = DialogResult.No, Optional ByVal Input As String = Nothing, Optional ByVal Answers As DialogResult() = Nothing, Optional ByVal File As String = Nothing) As List(Of String)
        Return Doing(Sub() Screen.GetType.GetMethod(Handler, Flags).Invoke(Screen, {Screen, Nothing}), Answer, Input, Answers, File)
    End Function

    ''' <summary>Runs Body as Click runs a handler: the dialogs it shows answered, their messages returned.</summary>
    Public Function Doing(ByVal Body As Action, Optional ByVal Answer As DialogResult = DialogResult.No, Optional ByVal Input As String = Nothing, Optional ByVal Answers As DialogResult() = Nothing, Optional ByVal File As String = Nothing) As List(Of String)
        Dim Messages As New List(Of String)
        Dim Before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim Opened As New List(Of Form), Picked As New HashSet(Of Form)
        Dim UI = Threading.Thread.CurrentThread
        Dim Added As EventHandler = Sub(F, e) If Threading.Thread.CurrentThread Is UI AndAlso Not Opened.Contains(CType(F, Form)) Then Opened.Add(CType(F, Form))
        FormAdded.GetAddMethod(True).Invoke(Nothing, {Added})
        Try
            Using Timer As New Timer With {.Interval = 50}
                AddHandler Timer.Tick,
                    Sub()
                        For Each Box As Form In Application.OpenForms.Cast(Of Form).Where(Function(F) F.DialogResult = DialogResult.None).ToList
                            If Box.GetType Is BoxType Then
                                Messages.Add(CStr(BoxType.GetField("msgbox_text", Flags).GetValue(Box)))
                                Box.DialogResult = If(Answers IsNot Nothing AndAlso Messages.Count <= Answers.Length, Answers(Messages.Count - 1), Answer)
                            ElseIf TypeOf Box Is Pool.InputBox Then
                                Box.Controls("txtValue").Text = Input
                                Box.DialogResult = DialogResult.OK
                            ElseIf File IsNot Nothing AndAlso IsFileDialog(Box) AndAlso Box.Visible AndAlso Picked.Add(Box) Then
                                ' Posted, so that what confirming it shows is answered by the next tick.
                                Box.BeginInvoke(New MethodInvoker(Sub() PickFile(Box, File)))
                            End If
                        Next
                    End Sub
                Timer.Start()
                Body()
            End Using
        Finally
            FormAdded.GetRemoveMethod(True).Invoke(Nothing, {Added})
            Dim Open = Application.OpenForms.Cast(Of Form).ToList
            For Each F In Opened.Where(Function(X) Not Before.Contains(X) AndAlso Not Open.Contains(X) AndAlso Not X.IsDisposed AndAlso Not IsFileDialog(X) AndAlso Not IsDefaultInstance(X)).ToList
                F.Dispose()
            Next
        End Try
        Return Messages
    End Function

    ''' <summary>
    ''' Click, while each dialog of type T the handler shows (once Ready holds for it) is handed once
    ''' to Operate, which works in it as the operator would and is closed if it leaves it open.
    ''' Operate runs from the dialog's own message loop, so Click answers the message boxes it meets.
    ''' The boxes Click answers and the windows that close themselves (the program's progress window,
    ''' the printing status box) are not handed on unless T names them. A failure in Operate fails
    ''' the click.
    ''' </summary>
    Public Function ClickWith(Of T As Form)(ByVal Screen As Control, ByVal Handler As String, ByVal Operate As Action(Of T), Optional ByVal Answer As DialogResult = DialogResult.No, Optional ByVal File As String = Nothing, Optional ByVal Ready As Func(Of T, Boolean) = Nothing) As List(Of String)
        Dim Done As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim Failed As Exception = Nothing
        Dim Handed = Function(F As T) F.Visible AndAlso Not Done.Contains(F) AndAlso
                         (F.GetType Is GetType(T) OrElse Not (F.GetType Is BoxType OrElse TypeOf F Is Pool.InputBox OrElse File IsNot Nothing AndAlso IsFileDialog(F) OrElse
                                                              TypeOf F Is Solledex.frm_AsyncExecuteCommand OrElse F.GetType.DeclaringType Is GetType(PrintControllerWithStatusDialog))) AndAlso
                         (Ready Is Nothing OrElse Ready(F))
        Using Timer As New Timer With {.Interval = 50}
            AddHandler Timer.Tick,
                Sub()
                    For Each F In Application.OpenForms.OfType(Of T).Where(Handed).ToList
                        Done.Add(F)
                        F.BeginInvoke(New MethodInvoker(Sub()
                                                            Try
                                                                Operate(F)
                                                            Catch ex As Exception
                                                                Failed = If(Failed, ex)
                                                            End Try
                                                            If F.Visible AndAlso F.DialogResult = DialogResult.None Then F.Close()
                                                        End Sub))
                    Next
                End Sub
            Timer.Start()
            ClickWith = Click(Screen, Handler, Answer, File:=File)
        End Using
        If Failed IsNot Nothing Then Throw New Exception("In a dialog: " & Failed.Message, Failed)
    End Function

    Private Function IsFileDialog(ByVal F As Form) As Boolean
        Return F.GetType.DeclaringType Is GetType(CommonDialog)
    End Function

    ''' <summary>Types Path into Mono's file dialog (its window's owner is the FileDialog) and confirms it.</summary>
    Private Sub PickFile(ByVal Dialog As Form, ByVal Path As String)
        Dim Owner = Dialog.GetType.GetField("owner", Flags).GetValue(Dialog)
        CType(GetType(FileDialog).GetField("fileNameComboBox", Flags).GetValue(Owner), ComboBox).Text = Path
        CType(GetType(FileDialog).GetField("openSaveButton", Flags).GetValue(Owner), Button).PerformClick()
    End Sub

    ''' <summary>Presses the print preview's printer button once its pages are shown, as the operator does, and closes it.</summary>
    Public Sub Print(ByVal Preview As PrintPreviewDialog)
        Dim Pages = Function() CType(GetType(PrintPreviewControl).GetField("page_infos", Flags).GetValue(Preview.PrintPreviewControl), Array)
        Assert.True(Pump(Function() Pages() IsNot Nothing AndAlso Pages().Length > 0), "No page in the preview")
        Dim Bar = Preview.Controls.OfType(Of ToolBar).First
        GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(Bar, {New ToolBarButtonClickEventArgs(Bar.Buttons(0))})
        Preview.Close()
    End Sub

    ''' <summary>
    ''' Runs a print handler, prints from the print preview as the operator does (Print), and returns the text
    ''' (pdftotext, blanks collapsed) of the new PDF holding Mark that the PDF printer wrote: other runs on this
    ''' machine print to the same folder.
    ''' </summary>
    Public Function Printed(ByVal Screen As Control, ByVal Handler As String, ByVal Mark As String) As String
        Dim PdfDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Before = If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir), {})
        Assert.Empty(ClickWith(Of PrintPreviewDialog)(Screen, Handler, AddressOf Print))
        Dim Found As String = Nothing
        Assert.True(Until(Function()
                              For Each Pdf In If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir, "*.pdf"), {}).Except(Before)
                                  Using P = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8})
                                      Found = String.Join(" ", P.StandardOutput.ReadToEnd.Split({" "c, vbLf(0), vbCr(0), vbFormFeed(0)}, StringSplitOptions.RemoveEmptyEntries))
                                      P.WaitForExit()
                                  End Using
                                  If Found.Contains(Mark) Then IO.File.Delete(Pdf) : Return True
                              Next
                              Return False
                          End Function), "No " & Mark & " in " & PdfDir)
        Return Found
    End Function

    ''' <summary>Runs the window messages until Condition holds or Milliseconds pass.</summary>
    Public Function Pump(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 20000) As Boolean
        Dim Deadline = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            If Condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < Deadline
        Return False
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), through which its screens reach each other.</summary>
    Public Function Instance(Of T As Form)() As T
        Return CType(MyForms.GetType.GetProperty(GetType(T).Name).GetValue(MyForms), T)
    End Function

    ''' <summary>A private field or WithEvents control of Obj, declared in its class or a base class.</summary>
    Public Function Field(ByVal Obj As Object, ByVal Name As String) As Object
        Dim T As Type = Obj.GetType
        Do Until T.GetField(Name, Flags) IsNot Nothing OrElse T.GetProperty(Name, Flags) IsNot Nothing
            T = T.BaseType
        Loop
        Return If(T.GetField(Name, Flags) IsNot Nothing, T.GetField(Name, Flags).GetValue(Obj), T.GetProperty(Name, Flags).GetValue(Obj))
    End Function

    ''' <summary>Runs Obj's private timer callback Name (one state argument) on a worker thread, as its timer runs it, and waits for it.</summary>
    Public Sub OnTimer(ByVal Obj As Object, ByVal Name As String)
        Dim Tick As New Threading.Thread(Sub() Obj.GetType.GetMethod(Name, Flags).Invoke(Obj, {Nothing}))
        Tick.Start()
        Tick.Join()
    End Sub

    Private ReadOnly Property MyForms As Object
        Get
            Return GetType(Solledex.frm_About).Assembly.GetType("Solledex.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        End Get
    End Property

    Private Function IsDefaultInstance(ByVal F As Form) As Boolean
        Dim Field = MyForms.GetType.GetField("m_" & F.GetType.Name)
        Return Field IsNot Nothing AndAlso Field.GetValue(MyForms) Is F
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

    Public Sub Press(ByVal Screen As Control, ByVal Button As String)
        Find(Of Button)(Screen, Button).PerformClick()
    End Sub

    Public Function Find(Of T As Control)(ByVal Screen As Control, ByVal Name As String) As T
        Return CType(Screen.Controls.Find(Name, True)(0), T)
    End Function
End Module
