Imports System.Diagnostics
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Xml

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives form1 as a user does. One form1, started by its own Main on an STA thread, serves every
''' test and is never closed (form1 ends the process once it closes). The X pointer and keyboard
''' move through xdotool; the forms are read on their own thread.
''' </summary>
Module Driver
    Private started As form1

    ReadOnly Property App As form1
        Get
            If started Is Nothing Then
                Dim uiThread As New Thread(AddressOf form1.Main)
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.IsBackground = True
                uiThread.Start()
                WaitFor(Function() frmForm1 IsNot Nothing)
                started = frmForm1
                WaitFor(Function() started.IsHandleCreated AndAlso UI(Function() started.Visible))
                Thread.Sleep(500)
            End If
            Return started
        End Get
    End Property

    Function UI(Of T)(read As Func(Of T)) As T
        Return CType(App.Invoke(read), T)
    End Function

    Sub UI(act As Action)
        App.Invoke(act)
    End Sub

    ''' <summary>Starts a command that may open a modal dialog; Finish waits for it to end.</summary>
    Function Start(command As Action) As IAsyncResult
        Return App.BeginInvoke(command)
    End Function

    Sub Finish(command As IAsyncResult)
        Assert.True(command.AsyncWaitHandle.WaitOne(20000), "the command did not end")
        App.EndInvoke(command)
    End Sub

    Sub WaitFor(condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(20)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException()
            Thread.Sleep(100)
        Loop
    End Sub

    Function Xdo(ParamArray args() As Object) As String
        Dim info As New ProcessStartInfo("xdotool", String.Join(" ", args)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    ''' <summary>The open dialog (a visible form besides form1) whose type name ends so.</summary>
    Function Dialog(Optional typeName As String = "") As Form
        Dim found As Form = Nothing
        WaitFor(Function()
                    found = Application.OpenForms.Cast(Of Form)().LastOrDefault(
                        Function(f) f IsNot App AndAlso f.Visible AndAlso f.GetType().Name.EndsWith(typeName))
                    Return found IsNot Nothing
                End Function)
        ' As a user clicks into it: the keyboard goes to the dialog.
        Xdo("windowfocus", UI(Function() found.Handle))
        Thread.Sleep(500)
        Return found
    End Function

    ''' <summary>Types a path into the file dialog's name box and presses Enter.</summary>
    Sub AnswerFile(path As String)
        Dialog()
        Xdo("type", "--delay", 20, path)
        Xdo("key", "Return")
    End Sub

    ''' <summary>Reads the message box's text and presses Enter.</summary>
    Function AnswerMessage() As String
        Dim box = Dialog("MessageBoxForm")
        Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
        Xdo("key", "Return")
        WaitFor(Function() Not box.Visible)
        Return text
    End Function

    ''' <summary>
    ''' Presses the item's shortcut key in form1, handing it to the form as the message loop of
    ''' Windows does. Run on form1's thread.
    ''' </summary>
    Sub Press(item As MenuItem)
        Const WM_KEYDOWN = &H100
        App.PreProcessMessage(Message.Create(App.Handle, WM_KEYDOWN, New IntPtr(item.Shortcut), IntPtr.Zero))
    End Sub

    Function Field(name As String) As Integer
        Return GetType(form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(App)
    End Function

    Sub MovePointer(control As Control, x As Integer, y As Integer)
        Dim p = UI(Function() control.PointToScreen(New Point(x, y)))
        Xdo("mousemove", p.X, p.Y)
        Thread.Sleep(300)
    End Sub

    Sub Click(control As Control, x As Integer, y As Integer, Optional button As Integer = 1)
        MovePointer(control, x, y)
        ' Held a moment, as by a hand: form1 reads the button's state when it handles the press.
        Xdo("mousedown", button)
        Thread.Sleep(200)
        Xdo("mouseup", button)
        Thread.Sleep(300)
    End Sub

    ''' <summary>Picks red, the first of the second row of base colours, in the colour dialog.</summary>
    Sub PickRed(button As Button)
        Dim running = Start(AddressOf button.PerformClick)
        Dim colours = Dialog()
        Click(colours, 15, 55)
        Click(UI(Function() colours.Controls.Cast(Of Control)().First(Function(c) c.Text = "OK")), 10, 10)
        Finish(running)
    End Sub

    ''' <summary>How many bright pixels the screen shows in that area of the control.</summary>
    Function BrightPixels(control As Control, area As Rectangle) As Integer
        Dim origin = UI(Function() control.PointToScreen(area.Location))
        Dim count = 0
        Using shot As New Bitmap(area.Width, area.Height)
            Using g = Graphics.FromImage(shot)
                g.CopyFromScreen(origin, Point.Empty, area.Size)
            End Using
            For x = 0 To area.Width - 1
                For y = 0 To area.Height - 1
                    If shot.GetPixel(x, y).GetBrightness() > 0.5 Then count += 1
                Next
            Next
        End Using
        Return count
    End Function

    Sub Drag(control As Control, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        MovePointer(control, x1, y1)
        Xdo("mousedown", 1)
        Thread.Sleep(300)
        MovePointer(control, x2, y2)
        Xdo("mouseup", 1)
        Thread.Sleep(300)
    End Sub

    Function TempFile(extension As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

    ''' <summary>A black JPEG of that size.</summary>
    Function Jpeg(width As Integer, height As Integer) As String
        Dim file = TempFile(".jpg")
        Using picture As New Bitmap(width, height)
            picture.Save(file, ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    Sub Choose(command As Action, file As String)
        Dim running = Start(command)
        AnswerFile(file)
        Finish(running)
    End Sub

    Sub LoadBackground()
        Choose(AddressOf App.mnuiBackground.PerformClick, Jpeg(640, 480))
    End Sub

    Sub LoadPreview()
        Choose(AddressOf App.mnuiPreview.PerformClick, Jpeg(80, 60))
    End Sub

    ''' <summary>Loads a background, draws a region from 100,100 to 300,200 and sets it as the synopsis.</summary>
    Sub StoreSynopsis()
        LoadBackground()
        Drag(App.pcLayout, 100, 100, 300, 200)
        UI(AddressOf App.mnuiPreviewRegion.PerformClick)
    End Sub

    ''' <summary>Saves to that file through the command's save dialog; returns the message shown.</summary>
    Function Save(command As Action, file As String) As String
        Dim running = Start(command)
        AnswerFile(file)
        Save = AnswerMessage()
        Finish(running)
    End Function

    Function SaveAs() As XmlDocument
        Dim file = TempFile(".xml")
        Save(AddressOf App.mnuiXMLSave.PerformClick, file)
        Dim skin As New XmlDocument()
        skin.Load(file)
        Return skin
    End Function

    Function Text(skin As XmlDocument, path As String) As String
        Return skin.SelectSingleNode(path).InnerText.Trim()
    End Function
End Module
