Imports System.Diagnostics
Imports System.Drawing.Imaging
Imports System.Threading

''' <summary>One test for each job of the program, run as a user runs it.</summary>
Public Class JobTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so this New clears the shared form1 before every
    ''' test, since one form1 serves them all and keeps its state between them.
    ''' </summary>
    Public Sub New()
        UI(AddressOf App.mnuiNew.PerformClick)
    End Sub

    <Fact>
    Sub WindowOpensWithItsTitleAndMenus()
        ' xdotool search prints the id of each matching visible window, so any output means the
        ' title shows on screen; the title is wrapped in quotes so that its spaces survive the
        ' join in Xdo.
        Assert.NotEqual("", Xdo("search", "--onlyvisible", "--name", """" & App.Text & """"))
        ' The first three top-level menus must appear in this order.
        Assert.Equal({"Project", "SetOrigins", "About"}, UI(Function() App.Menu.MenuItems.Cast(Of MenuItem)().Take(3).Select(Function(item) item.Text).ToArray()))
    End Sub

    <Fact>
    Sub StatusBarFollowsTheCursor()
        MovePointer(App, 100, 50)
        ' MovePointer is given client coordinates of form1, and the status text shows them with
        ' two leading spaces.
        Assert.Equal("  100,50", UI(Function() App.stbpXY.Text))
    End Sub

    <Fact>
    Sub LoadBackgroundFromTheMenuAndTheRightClickMenu()
        LoadBackground()
        Assert.Equal(New Size(640, 480), UI(Function() App.pcLayout.Image.Size))
        Choose(AddressOf App.cmnuiBackground.PerformClick, Jpeg(320, 240))
        Assert.Equal(New Size(320, 240), UI(Function() App.pcLayout.Image.Size))
        ' The picture box keeps its 640 by 480 size while the smaller image is loaded into it.
        Assert.Equal(New Size(640, 480), UI(Function() App.pcLayout.Size))
        ' Its shortcut key loads one too.
        Choose(Sub() Press(App.mnuiBackground), Jpeg(160, 120))
        Assert.Equal(New Size(160, 120), UI(Function() App.pcLayout.Image.Size))
    End Sub

    <Fact>
    Sub LoadPreviewPicture()
        LoadPreview()
        Assert.True(UI(Function() App.picPreview.Visible))
        ' A fresh preview picture is expected at 120,115, and its size shows with three leading
        ' spaces.
        Assert.Equal(New Point(120, 115), UI(Function() App.picPreview.Location))
        Assert.Equal("   80,60", UI(Function() App.stbpPicDem.Text))
    End Sub

    <Fact>
    Sub DragThePreviewPicture()
        LoadPreview()
        Drag(App.picPreview, 10, 10, 40, 30)
        ' The drag moves 30 right and 20 down, so 120,115 becomes 150,135.
        Assert.Equal(New Point(150, 135), UI(Function() App.picPreview.Location))
        Assert.Equal("  150,135", UI(Function() App.stbpPicXY.Text))
    End Sub

    <Fact>
    Sub StoreASynopsisRegionFromTheRightClickMenu()
        LoadBackground()
        ' The region drawn from 100,100 to 300,200 holds this area, which keeps 3 pixels in from
        ' each of its edges (103 to 297 by 103 to 197); the background is black, so nothing bright
        ' shows there before the synopsis is set.
        Dim inside As New Rectangle(103, 103, 195, 95)
        Drag(App.pcLayout, 100, 100, 300, 200)
        Assert.Equal(0, BrightPixels(App.pcLayout, inside))
        ' Right-click, then Set Synopsis, the fourth line of the menu.
        Click(App.pcLayout, 400, 300, 3)
        Click(App.pcLayout, 450, 357)
        ' A drag from 100 to 300 gives width 200, and the origin is reported one pixel in from
        ' where the drag began.
        Assert.Equal("  101,101 W: 200 ", UI(Function() App.stbpSyn.Text))
        ' The synopsis texts are drawn inside the region.
        Assert.NotEqual(0, BrightPixels(App.pcLayout, inside))
        ' Its shortcut key stores one too.
        Drag(App.pcLayout, 110, 100, 300, 200)
        UI(Sub() Press(App.mnuiPreviewRegion))
        ' Starting at 110 gives origin 111 and width 300 minus 110, which is 190.
        Assert.Equal("  111,101 W: 190 ", UI(Function() App.stbpSyn.Text))
    End Sub

    <Fact>
    Sub StoreAListRegionFromTheMenu()
        LoadBackground()
        Drag(App.pcLayout, 50, 60, 250, 300)
        UI(AddressOf App.mnuiListRegion.PerformClick)
        Assert.Equal("  51,61 ", UI(Function() App.stbpList.Text))
        ' savedSRL is read by reflection and is 1 once a list region is stored.
        Assert.Equal(1, Field("savedSRL"))
        Drag(App.pcLayout, 60, 70, 250, 300)
        UI(Sub() Press(App.mnuiListRegion))
        Assert.Equal("  61,71 ", UI(Function() App.stbpList.Text))
    End Sub

    <Fact>
    Sub ClearOrigins()
        StoreSynopsis()
        UI(AddressOf App.mnuiListRegion.PerformClick)
        UI(AddressOf App.cmnuiClear.PerformClick)
        Assert.Equal("  0,0 W: 0 ", UI(Function() App.stbpSyn.Text))
        Assert.Equal("  0,0 ", UI(Function() App.stbpList.Text))
        ' Clear resets the stored flags of both regions along with their status texts.
        Assert.Equal(0, Field("savedSRS"))
        Assert.Equal(0, Field("savedSRL"))
    End Sub

    <Fact>
    Sub ColourAlphaAndFontSizeColourThePreviewTexts()
        StoreSynopsis()
        PickRed(App.btnInfo)
        ' An alpha of 10 is written as 0A in the saved colour.
        UI(Sub() App.trkInfo.Value = 10)
        UI(Sub() App.cmbFont.SelectedItem = "30")
        ' Keys that would clear the size box leave a size of the list, which painting and saving read.
        Click(App.cmbFont, 10, 10)
        Xdo("windowfocus", UI(Function() App.Handle))
        Xdo("key", "End", "BackSpace", "BackSpace", "Escape")
        Dim skin = SaveAs()
        ' Each of alpha, red, green and blue is written as two hex digits.
        Assert.Equal("0AFF0000", Text(skin, "/configuration/controls/preview/synopsis/infocol"))
        Assert.Equal("30", Text(skin, "/configuration/controls/font/height"))
    End Sub

    <Fact>
    Sub ExcludePreview()
        ' Exclude is a toggle, so a second click after saving turns it off again for the tests
        ' that follow.
        UI(AddressOf App.mnuiExclude.PerformClick)
        Dim skin = SaveAs()
        UI(AddressOf App.mnuiExclude.PerformClick)
        ' With the preview excluded, the saved skin has no preview node but still keeps the list
        ' node.
        Assert.Null(skin.SelectSingleNode("/configuration/controls/preview"))
        Assert.NotNull(skin.SelectSingleNode("/configuration/controls/list"))
        Assert.False(UI(Function() App.mnuiExclude.Checked))
    End Sub

    <Fact>
    Sub SaveAsWritesTheSkin()
        StoreSynopsis()
        LoadPreview()
        ' A list 240 high at font size 22 holds 10.9 lines, written rounded as 11.
        Drag(App.pcLayout, 50, 230, 250, 470)
        UI(AddressOf App.mnuiListRegion.PerformClick)
        Dim skin = SaveAs()
        Assert.Equal("22", Text(skin, "/configuration/controls/font/height"))
        ' The drag began at 50,230, and the saved origin is one pixel in from that point.
        Assert.Equal("51,231", Text(skin, "/configuration/controls/list/origin"))
        Assert.Equal("11", Text(skin, "/configuration/controls/list/vislines"))
        ' The preview picture was not moved, so its default place and its 80 by 60 size are saved.
        Assert.Equal("120,115", Text(skin, "/configuration/controls/preview/picture/origin"))
        Assert.Equal("80,60", Text(skin, "/configuration/controls/preview/picture/dimensions"))
        Assert.Equal("101,101", Text(skin, "/configuration/controls/preview/synopsis/origin"))
        Assert.Equal("200", Text(skin, "/configuration/controls/preview/synopsis/width"))
    End Sub

    <Fact>
    Sub SaveThumbnail()
        LoadBackground()
        Dim file = TempFile(".jpg")
        Assert.StartsWith("Thumbnail Image successfully saved", Save(AddressOf App.mnuiThumb.PerformClick, file))
        Using thumbnail = Image.FromFile(file)
            ' The 640 by 480 background is scaled by the same factor of 3.2 on both axes, which
            ' gives 200 by 150.
            Assert.Equal(New Size(200, 150), thumbnail.Size)
            Assert.Equal(ImageFormat.Jpeg, thumbnail.RawFormat)
        End Using
    End Sub

    <Fact>
    Sub NewResetsTheLayout()
        StoreSynopsis()
        LoadPreview()
        UI(Sub()
               App.btnInfo.BackColor = Color.Red
               App.trkInfo.Value = 10
               App.cmbFont.SelectedItem = "30"
           End Sub)
        ' New is expected to put back each of these defaults: no image, a disabled layout, a
        ' hidden preview, the control colour, alpha 255 and size 22.
        UI(AddressOf App.mnuiNew.PerformClick)
        Assert.Null(UI(Function() App.pcLayout.Image))
        Assert.False(UI(Function() App.pcLayout.Enabled))
        Assert.False(UI(Function() App.picPreview.Visible))
        Assert.Equal(0, Field("savedSRS"))
        Assert.Equal("  0,0 W: 0 ", UI(Function() App.stbpSyn.Text))
        Assert.Equal(SystemColors.Control, UI(Function() App.btnInfo.BackColor))
        Assert.Equal(255, UI(Function() App.trkInfo.Value))
        Assert.Equal("22", UI(Function() App.cmbFont.SelectedItem))
        ' Its shortcut key clears the layout too.
        StoreSynopsis()
        UI(Sub() Press(App.mnuiNew))
        Assert.Equal(0, Field("savedSRS"))
    End Sub

    <Fact>
    Sub AboutOpensTheAboutDialog()
        ' BeginInvoke lets this thread go on while About runs its modal loop on form1's thread;
        ' Finish waits for that loop to return.
        Dim running = Start(AddressOf App.mnuiAbout.PerformClick)
        Dim about = CType(Dialog("Form2"), Form2)
        ' Form2_Load copies form1's title into this label.
        Assert.Equal(App.Text, UI(Function() about.lblName.Text))
        Click(about.btnOK, 10, 10)
        Finish(running)
        Assert.False(about.Visible)
    End Sub

    <Fact>
    Sub ExitEndsTheProgram()
        ' A second copy runs in its own process, because closing the shared form1 would end the
        ' test process too.
        Dim program = Process.Start("mono", """" & GetType(form1).Assembly.Location & """")
        Try
            ' Its window opens on top of this one, in the same place.
            WaitFor(Function() Xdo("search", "--onlyvisible", "--name", """" & App.Text & """").Trim().Split().Length = 2)
            Thread.Sleep(1000)
            ' Project, on the menu bar above the client area, then Exit, its last item.
            Click(App, 21, -9)
            Click(App, 31, 118)
            Assert.True(program.WaitForExit(20000))
            Assert.Equal(0, program.ExitCode)
        Finally
            ' If the copy is still running after a failure, it is killed so that it does not
            ' outlive the test.
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub
End Class
