''' <summary>The rules that the jobs rest on, and their error paths.</summary>
Public Class RuleTests
    ''' <summary>
    ''' As in JobTests, New clears the shared form1 before each test.
    ''' </summary>
    Public Sub New()
        UI(AddressOf App.mnuiNew.PerformClick)
    End Sub

    <Fact>
    Sub CursorIsClampedToTheLayout()
        MovePointer(App, 700, -5)
        ' The layout is 640 by 480, so x 700 is held to 640 and y -5 to 0.
        Assert.Equal("  640,0", UI(Function() App.stbpXY.Text))
        MovePointer(App, -20, 500)
        Assert.Equal("  0,480", UI(Function() App.stbpXY.Text))
    End Sub

    <Fact>
    Sub PreviewDragThatWouldLeaveTheLayoutIsDropped()
        LoadPreview()
        ' A drag of 200 to the left would put the left edge at -80, and a drag of 390 down would
        ' put the top at 505, past 480; both moves are dropped.
        Drag(App.picPreview, 10, 10, -190, 10)
        Assert.Equal(New Point(120, 115), UI(Function() App.picPreview.Location))
        Drag(App.picPreview, 10, 10, 10, 400)
        Assert.Equal(New Point(120, 115), UI(Function() App.picPreview.Location))
    End Sub

    <Fact>
    Sub SetWithoutADragClearsTheRegion()
        StoreSynopsis()
        ' The region from StoreSynopsis is still drawn, so it is stored as the list region too.
        UI(AddressOf App.cmnuiList.PerformClick)
        Assert.Equal(1, Field("savedSRS"))
        Assert.Equal(1, Field("savedSRL"))
        ' A click with no drag leaves no region, so setting either region clears its flag to 0.
        Click(App.pcLayout, 50, 50)
        UI(AddressOf App.cmnuiSynopsis.PerformClick)
        UI(AddressOf App.mnuiListRegion.PerformClick)
        Assert.Equal(0, Field("savedSRS"))
        Assert.Equal(0, Field("savedSRL"))
    End Sub

    <Fact>
    Sub SaveThumbnailNeedsABackground()
        ' Before any background: nothing opens.
        Finish(Start(AddressOf App.mnuiThumb.PerformClick))
        ' Only form1 is open, so no dialog or message appeared.
        Assert.Equal(1, UI(Function() Application.OpenForms.Count))
        ' A background dialog that is cancelled leaves no image to make the thumbnail of.
        Dim running = Start(AddressOf App.mnuiBackground.PerformClick)
        Dialog()
        Xdo("key", "Escape")
        Finish(running)
        Dim file = TempFile(".jpg")
        Assert.StartsWith("The following error occurred while trying to save the image", Save(AddressOf App.mnuiThumb.PerformClick, file))
        ' The failed save leaves no file behind.
        Assert.False(IO.File.Exists(file))
    End Sub
End Class
