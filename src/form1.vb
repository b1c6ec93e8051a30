' Lets the user lay out a 640x480 screen. The user loads a background JPEG into pcLayout and an
' optional preview picture (picPreview), then drags rubber-band rectangles on pcLayout and stores
' them as the synopsis region or the list region. form1_Paint draws the guide frame, the current
' rubber band and sample text in each stored region. It also copies the colour buttons' RGB and
' the trackbars' alpha into the colour fields, which mnuiXMLSave_Click later writes out as hex.
' The form's Load handler stays inside RunMain's polling loop, which shows the cursor position
' until form1_Closed sets TimeToEnd.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.ComponentModel
Public Class form1
	Inherits System.Windows.Forms.Form
	
	'***** Declarations for keyboard/mouse functions
	Public Const INVERSE As Int32 = 6
	Public Const DOT As Int32 = 2
	Public Const SOLID As Int32 = 0

    Public OrigX As Long
    Public OrigY As Long

    Public DestX As Long
    Public DestY As Long

    ''' <summary>
    ''' Called with virtual-key codes 1, 2 and 4 (left, right and middle mouse button). The result
    ''' is ANDed with KEY_DOWN, and any nonzero result counts as pressed.
    ''' </summary>
    Private Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short

    ''' <summary>
    ''' Fills the POINTAPI with the cursor position in screen coordinates; ScreenToClient then
    ''' converts that point in place to this form's client coordinates.
    ''' </summary>
    Private Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer

    Private Declare Function ScreenToClient Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    Private Const KEY_TOGGLED As Short = 1
    Private Const KEY_DOWN As Short = &H1000

    ''' <summary>
    ''' Set only by form1_Closed; RunMain checks it after each message pump and leaves its loop when
    ''' it is True.
    ''' </summary>
    Private TimeToEnd As Boolean
	
	''' <summary>
	''' Cursor position inside picPreview at mouse-down. Moves add the offset from this grab point,
	''' and the control follows the cursor, so each event's offset is just the latest movement.
	''' </summary>
	Private oldX, oldY As Integer 
	''' <summary>
	''' Also read by the region menu handlers, which store the region origin as pX+1, pY+1 so it
	''' lines up with the yellow rubber band drawn in form1_Paint.
	''' </summary>
	Dim pX, pY As Integer   'set pX,pY for inital mouse down location on canvas 
	''' <summary>
	''' May be negative when the drag goes up or left. A dX of 0 is what the region menu handlers
	''' treat as "no rectangle drawn".
	''' </summary>
	Dim dX, dY As Integer ' set dX, dY used for height and width of the active region
	Private isDragging As Boolean = False
	Private SetRegionSynopsis As Boolean = False
	Private SetRegionList As Boolean = False
	
	Private sRSX, sRSY, sRSW, sRSH As Integer 'for the global synopsis box
	Private sRLX, sRLY, sRLW, sRLH As Integer 'for the global List Box
	''' <summary>
	''' 1 means the matching stored rectangle is drawn by form1_Paint with its sample text; 0 means
	''' it is skipped.
	''' </summary>
	Private savedSRS, savedSRL As Integer
	
	''' <summary>
	''' Alpha, red, green and blue of the list's normal text. Like the three lines below, it is
	''' refreshed only in form1_Paint while its region is saved, and the XML save writes whatever
	''' the last such paint left here.
	''' </summary>
	Private tniaC, tnirC, tnigC, tnibC As Integer
	''' <summary>
	''' Alpha, red, green and blue of the list's selected text, taken from trkLSel and btnSel.
	''' </summary>
	Private tsaC, tsrC, tsgC, tsbC As Integer
	''' <summary>
	''' Alpha, red, green and blue of the synopsis info text, taken from trkInfo and btnInfo.
	''' </summary>
	Private iaC, irC, igC, ibC As Integer
	''' <summary>
	''' Alpha, red, green and blue of the synopsis summary text, taken from trkSum and btnSummary.
	''' </summary>
	Private saC, srC, sgC, sbC As Integer
	Private txtNorm, txtSel, txtInfo, txtSum As Brush
	
	
	'Private structures Microsoft APIs
	Private Structure AppDir
		Public ap As System.IO.Directory
	End Structure
	
	''' <summary>
	''' Two 32-bit integers in the same layout as the Win32 POINT, so it can be passed ByRef to
	''' GetCursorPos and ScreenToClient.
	''' </summary>
	Private Structure POINTAPI
		Public x As Integer
		Public y As Integer
	End Structure
	
	'Globals
	Private texturedBGroundBrush As System.Drawing.Brush
	Dim MyFont As Short
	Dim rgbval As Object
	
	'Shared Constants
	Private dropRect As System.Drawing.Rectangle = New System.Drawing.Rectangle(0, 0, 640, 480)
	''' <summary>
	''' Used as the fixed thumbnail height; the width is a fixed 200, giving a 200x150 thumbnail.
	''' </summary>
	Private Const THUMBNAIL_MIN_SIZE As Integer = 150
	
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()

    End Sub

    Public Sub gotfocus()
        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' WinForms and its common dialogs need a single-threaded apartment, which the STAThread
    ''' attribute gives the UI thread.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New form1())
    End Sub
    ''' <summary>
    ''' The Load handler calls this, and it returns only after the form has closed.
    ''' Application.DoEvents inside the loop dispatches every other event in the meantime.
    ''' </summary>
    Private Sub RunMain()
        Dim x, y As Integer
        ' Mono raises Load inside the first Visible = True, before the window is mapped; hiding
        ' first lets Show map it.
        Me.Hide()
        Me.Show()
        Me.Refresh()
        Do While True
            Dim point As POINTAPI
            Call GetCursorPos(point)
            Call ScreenToClient(Me.Handle.ToInt32, point)

            If (GetKeyState(1) And KEY_DOWN) Then
                ' Left mouse down...set defaults
                x = point.x
                y = point.y
                ' Both branches clamp the same way to the 640x480 layout area: a cursor at 700,-5
                ' shows as "640,0".
                If (x > 640) Then
                    x = 640
                ElseIf (x < 0) Then
                    x = 0
                End If
                If (y < 0) Then
                    y = 0
                ElseIf (y > 480) Then
                    y = 480
                End If
                stbpXY.Text = "  " & x & "," & y
            Else
                ' Left mouse up
                x = point.x
                y = point.y
                If (x > 640) Then
                    x = 640
                ElseIf (x < 0) Then
                    x = 0
                End If
                If (y < 0) Then
                    y = 0
                ElseIf (y > 480) Then
                    y = 480
                End If
                stbpXY.Text = "  " & x & "," & y
            End If

            If (GetKeyState(2) And KEY_DOWN) Then

            End If

            If (GetKeyState(4) And KEY_DOWN) Then

            End If
            Application.DoEvents()
            Me.ResumeLayout(True)

            If (TimeToEnd) Then Exit Do
        Loop
    End Sub
	
	
	''' <summary>
	''' Every step after RunMain runs only once the window has closed, so all setup such as the
	''' status texts and the context menu must come before that call.
	''' </summary>
	Private Sub form1_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		frmForm1 = Me
		frmForm2 = New Form2
		
		stbpXY.Text = "  0,0"
        stbpPicXY.Text = "  0,0"
		stbpPicDem.Text = "  0,0"
		stbpList.Text = "  0,0"
		stbpSyn.Text = "  0,0"
        Me.ContextMenu = cMenu
        RunMain()
        ' The form is gone here; ending now keeps Mono from going on to create it.
        End
        
	End Sub
    
    ''' <summary>
    ''' Only sets the flag; RunMain notices it on its next pass and returns control to form1_Load.
    ''' </summary>
    Private Sub form1_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        TimeToEnd = True
    End Sub
	
	
	
	'THE FOLLOWING CODE IS USED FOR THUMBNAIL CREATION
	Private Function CalculateAspectRatioAndSetDimensions() As Double
		Dim aspectRatio As Double
		
		If pcLayout.Image.Width > pcLayout.Image.Height Then
			aspectRatio = pcLayout.Image.Width / pcLayout.Image.Height
			pcLayout.Height = pcLayout.Width / aspectRatio
		Else
			aspectRatio = pcLayout.Image.Height / pcLayout.Image.Width
			pcLayout.Width = pcLayout.Height / aspectRatio
		End If
		
		CalculateAspectRatioAndSetDimensions = aspectRatio
	End Function
	
	''' <summary>
	''' Both cases return JPEG, so any FilterIndex saves as JPEG.
	''' </summary>
	Private Function GetImageFormat() As ImageFormat
		Select Case sdlgImage.FilterIndex
			Case 1
				Return Drawing.Imaging.ImageFormat.Jpeg
			Case Else
				Return Drawing.Imaging.ImageFormat.Jpeg
		End Select
	End Function
	
	''' <summary>
	''' A button's BackColor is where its colour is stored: form1_Paint reads R, G and B from it,
	''' and Cancel leaves the colour unchanged. The repaint that follows shows the new colour in the
	''' sample text.
	''' </summary>
	Private Sub btnNorm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNorm.Click
        ColorDialog1.FullOpen = False
        ColorDialog1.ShowHelp = False
		ColorDialog1.AnyColor = False
		ColorDialog1.SolidColorOnly = True
		
		If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			btnNorm.BackColor = ColorDialog1.Color
		End If
		
		Me.Refresh()
		Me.Invalidate()
	End Sub
	
	''' <summary>
	''' Sets the colour of the selected list line, read by form1_Paint into the tsrC, tsgC and tsbC
	''' fields.
	''' </summary>
	Private Sub btnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click
        ColorDialog1.FullOpen = False
        ColorDialog1.ShowHelp = False
		ColorDialog1.AnyColor = False
		ColorDialog1.SolidColorOnly = True
		
		If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			btnSel.BackColor = ColorDialog1.Color
		End If
		
		Me.Refresh()
		Me.Invalidate()
    End Sub
	''' <summary>
	''' Sets the synopsis info colour, read by form1_Paint into the irC, igC and ibC fields.
	''' </summary>
	Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        ColorDialog1.FullOpen = False
        ColorDialog1.ShowHelp = False
		ColorDialog1.AnyColor = False
		ColorDialog1.SolidColorOnly = True
		
		If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			btnInfo.BackColor = ColorDialog1.Color
		End If
		
		Me.Refresh()
		Me.Invalidate()
    End Sub
	''' <summary>
	''' Sets the synopsis summary colour; both branches repaint, so Cancel still refreshes the
	''' layout.
	''' </summary>
	Private Sub btnSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSummary.Click
        ColorDialog1.FullOpen = False
        ColorDialog1.ShowHelp = False
		ColorDialog1.AnyColor = False
		ColorDialog1.SolidColorOnly = True
		
		If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			btnSummary.BackColor = ColorDialog1.Color
			
			
			Me.Refresh()
			Me.Invalidate()
        Else

            Me.Refresh()
            Me.Invalidate()
		End If
    End Sub

#Region " Synopsis Preview Methods "

    ''' <summary>
    ''' Starts a drag; PicPreview_MouseMove moves the picture only while isDragging is True.
    ''' </summary>
    Private Sub picPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPreview.MouseDown
        isDragging = True
        oldX = e.X
        oldY = e.Y
    End Sub

    ''' <summary>
    ''' A move is applied only when the new box stays inside 0..480 vertically and 0..640
    ''' horizontally. Otherwise it is dropped on both axes, so with Top 400, height 80 and a 1-pixel
    ''' step down the sum 481 &gt; 480 keeps the picture where it is.
    ''' </summary>
    Private Sub PicPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPreview.MouseMove
        If isDragging Then
            If (picPreview.Top + (e.Y - oldY) + picPreview.Size.Height > 480) Or (picPreview.Top + (e.Y - oldY) < 0) Then

            Else
                If ((picPreview.Left + (e.X - oldX) + picPreview.Size.Width > 640) Or (picPreview.Left + (e.X - oldX) < 0)) Then

                Else
                    picPreview.Top = picPreview.Top + (e.Y - oldY)
                    picPreview.Left = picPreview.Left + (e.X - oldX)
                    stbpPicXY.Text = "  " & picPreview.Left & "," & picPreview.Top
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' If picPreview ends wholly inside dropRect it is only redrawn; otherwise the last offset from
    ''' the grab point is applied once more before repainting.
    ''' </summary>
    Private Sub PicPreview_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picPreview.MouseUp
        isDragging = False

        If dropRect.Contains(picPreview.Bounds) Then
            picPreview.Refresh()
            Me.Invalidate()

        Else
            picPreview.Top = picPreview.Top + (e.Y - oldY)
            picPreview.Left = picPreview.Left + (e.X - oldX)
            Me.Invalidate()
        End If

    End Sub
#End Region
	
	    ''' <summary>
	    ''' Starts a new rubber band at the press point. dX and dY are reset to 0, so a region menu
	    ''' handler used before any drag treats the rectangle as empty.
	    ''' </summary>
	    Private Sub pcLayout_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcLayout.MouseDown
        If (GetKeyState(1) And KEY_DOWN) Then
            Me.Refresh()
            dX = 0
            dY = 0
            pX = e.X
            pY = e.Y
            Me.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Size is the offset from the press point. With a press at 100,50 and the cursor at 300,150,
    ''' dX is 200 and dY is 100; dragging left or up makes them negative.
    ''' </summary>
    Private Sub pcLayout_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcLayout.MouseMove
        If (GetKeyState(1) And KEY_DOWN) Then
            pcLayout.Refresh()
            dX = (e.X - pX)
            dY = (e.Y - pY)
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Takes the final size only while GetKeyState still reports the left button under KEY_DOWN.
    ''' Otherwise the values from the last MouseMove stand.
    ''' </summary>
    Private Sub pcLayout_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcLayout.MouseUp
        If (GetKeyState(1) And KEY_DOWN) Then
            dX = (e.X - pX)
            dY = (e.Y - pY)
            pcLayout.Refresh()
            Me.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' The smoothing settings go on the form's own Graphics, but all drawing below goes to a
    ''' separate Graphics from pcLayout.CreateGraphics, which keeps its default settings. Everything
    ''' is redrawn on each form paint.
    ''' </summary>
    Private Sub form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        SetStyle(ControlStyles.ResizeRedraw, True)
        With e.Graphics
            .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            .TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            .CompositingMode = Drawing2D.CompositingMode.SourceOver
        End With
        ' Draw in the new rectangle using source
        ' coordinates specified as a rectangle.
        Dim g As Graphics
        g = pcLayout.CreateGraphics()
        Dim penM As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
        penM.DashStyle = Drawing2D.DashStyle.Solid
        ' Red guide frame inset 20 pixels on every side of the 640x480 layout.
        g.DrawRectangle(penM, 20, 20, 600, 440)

        Dim pen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Yellow, 1)
        pen.DashStyle = Drawing2D.DashStyle.Solid
		' Yellow rubber band from the current or last drag, offset by 1 as the stored regions are.
		g.DrawRectangle(pen, pX + 1, pY + 1, dX, dY)

        ' Besides drawing, this block refreshes the synopsis colour fields that mnuiXMLSave_Click
        ' writes out.
        If (savedSRS = 1) Then
			
            Dim renderRectSyn As RectangleF = New RectangleF(sRSX, sRSY, sRSW, sRSH)
			g.DrawRectangle(pen, sRSX, sRSY, sRSW, sRSH)
			iaC = trkInfo.Value
			irC = btnInfo.BackColor.R
			igC = btnInfo.BackColor.G
			ibC = btnInfo.BackColor.B
			saC = trkSum.Value
			srC = btnSummary.BackColor.R
			sgC = btnSummary.BackColor.G
			sbC = btnSummary.BackColor.B
			' Color.FromArgb needs each component in 0..255; the trackbar value becomes the alpha.
			txtInfo = New SolidBrush(Color.FromArgb(iaC, irC, igC, ibC))
			txtSum = New SolidBrush(Color.FromArgb(saC, srC, sgC, sbC))
			
			' The font size is the selected combo item minus 7, late-bound under Option Strict
			' Off: "22" gives 15-point Arial.
			g.DrawString("THIS IS FILE INFO", New Font("Arial", CSng(cmbFont.SelectedItem - 7)), txtInfo, renderRectSyn)
			' The leading line break puts the summary on the second line of the same rectangle.
			g.DrawString(vbCrLf & "THIS IS FILE SUMMARY", New Font("Arial", CSng(cmbFont.SelectedItem - 7)), txtSum, renderRectSyn)
			
		End If
		If (savedSRL = 1) Then
			
            ' Besides drawing, this block refreshes the list colour fields that mnuiXMLSave_Click
            ' writes out.
            Dim renderRectList As RectangleF = New RectangleF(sRLX, sRLY, sRLW, sRLH)
			g.DrawRectangle(pen, sRLX, sRLY, sRLW, sRLH)
			tniaC = trkLNorm.Value
			tnirC = btnNorm.BackColor.R
			tnigC = btnNorm.BackColor.G
			tnibC = btnNorm.BackColor.B
			tsaC = trkLSel.Value
			tsrC = btnSel.BackColor.R
			tsgC = btnSel.BackColor.G
			tsbC = btnSel.BackColor.B
			txtNorm = New SolidBrush(Color.FromArgb(tniaC, tnirC, tnigC, tnibC))
			txtSel = New SolidBrush(Color.FromArgb(tsaC, tsrC, tsgC, tsbC))
			
			' The selected-line sample always sits on the first line of the list rectangle.
			g.DrawString("FILENAME SELECTED", New Font("Arial", CSng(cmbFont.SelectedItem - 7)), txtSel, renderRectList)
			Dim row, x2 As Object
			Dim lineBreaks, lineBreak As Object
			lineBreaks = ""
			' One row per font-size step of the region height: sRLH 220 at size 22 gives rows 1 to
			' 10. Each pass adds one line break to lineBreaks, so row n is drawn n lines below the
			' selected line in the same rectangle.
			For row = 1 To sRLH / cmbFont.SelectedItem
				
				' This loop leaves vbCrLf in lineBreak whatever row is. The growing offset comes only
				' from lineBreaks.
				For x2 = 0 To row - 1
					lineBreak = vbCrLf
				Next x2
                lineBreaks = lineBreaks & lineBreak
                ' Every later row uses the normal-text brush.
                g.DrawString(CStr(lineBreaks & "FILENAME"), New Font("Arial", CSng(cmbFont.SelectedItem - 7)), txtNorm, renderRectList)
			Next row
			
			
		End If
		' The pens and the pcLayout Graphics are released at the end of each paint.
		penM.Dispose()
		pen.Dispose()
		g.Dispose()
		
		
		
	End Sub
	
    ''' <summary>
    ''' Closing raises form1_Closed, which ends RunMain's loop.
    ''' </summary>
    Private Sub mnuiExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables pcLayout even if the dialog is cancelled; mnuiThumb_Click depends on that flag. The
    ''' start folder comes from a stored per-user setting.
    ''' </summary>
    Private Sub mnuiBackground_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiBackground.Click
		
		Dim workingDir As String
		pcLayout.Enabled = True

        With odlgImage
            workingDir = GetSetting("XBMPSkins", "Settings", "WorkingDir")
            .InitialDirectory = workingDir
            .FileName = "xb-bkg-*"
            .Filter = "JPEGs (*.jpg)|*.jpg;*.jpeg"
            .FilterIndex = 1
        End With
		
		Me.Refresh()
		If (odlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			'Load the image and set the image's size mode
			With pcLayout
				' The box is fixed at 640x480 and SizeMode Normal draws the image unscaled from
				' the top-left corner, so larger images are cropped.
				.Width = 640
				.Height = 480
				Dim oldImage As Image = .Image
				.Image = Image.FromFile(odlgImage.FileName)
				' Image.FromFile keeps the file open until the image is disposed, so the replaced
				' image is disposed after the swap.
				If oldImage IsNot Nothing Then oldImage.Dispose()
                .SizeMode = PictureBoxSizeMode.Normal
                .Top = 0
                .Left = 0
			End With
		End If
		
		
		Me.Refresh()
		Me.Invalidate()
    End Sub

    ''' <summary>
    ''' AutoSize makes picPreview exactly the image's size. The status bar is updated even on Cancel
    ''' and then shows the existing picture.
    ''' </summary>
    Private Sub mnuiPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiPreview.Click

        With odlgImage
            .InitialDirectory = GetSetting("XBMPSkins", "Settings", "WorkingDir")
            .FileName = "xb-ico-*"
            .Filter = "JPEGs (*.jpg)|*.jpg;*.jpeg"
            .FilterIndex = 1
        End With
		
		If (odlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			'Load the image and set the image's size mode
        With picPreview
            .Image = Image.FromFile(odlgImage.FileName)
            .SizeMode = PictureBoxSizeMode.AutoSize
            .Top = 115
            .Left = 120
            .Visible = True
        End With
		End If
		stbpPicDem.Text = "   " & picPreview.Width & "," & picPreview.Height
		stbpPicXY.Text = "  " & picPreview.Left & "," & picPreview.Top
		
		
		Me.Refresh()
		Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Exits while pcLayout is disabled, which holds after mnuiNew_Click until a background has
    ''' been loaded.
    ''' </summary>
    Private Sub mnuiThumb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiThumb.Click
		
		If (pcLayout.Enabled = False) Then
			Exit Sub
		End If
		
		With sdlgImage
			.FileName = "thumb"
			.Filter = "JPEGs (*.jpg)|*.jpg;*.jpeg"
			.FilterIndex = 1
		End With
		
		If (sdlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			Try
				Const saveThumbnail As Boolean = True
				
				If saveThumbnail Then
					'Generate a thumbnail of the layout image and save it
					'to the chosen file
					With pcLayout
						' Resizes pcLayout to the image's aspect ratio, but the thumbnail size
						' below is a fixed 200x150 whatever the ratio.
						CalculateAspectRatioAndSetDimensions()
						Dim thumbWidth As Integer = 200
						Dim thumbHeight As Integer = THUMBNAIL_MIN_SIZE
						Dim smallImage As Image = .Image.GetThumbnailImage(thumbWidth, thumbHeight, Nothing, Nothing)
						
						smallImage.Save(sdlgImage.FileName, GetImageFormat)
						smallImage.Dispose()
						
					End With
				Else
					
					pcLayout.Image.Save(sdlgImage.FileName, GetImageFormat)
				End If
				
				MessageBox.Show("Thumbnail Image successfully saved to " & sdlgImage.FileName, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				
			Catch ex As Exception
				'If an error occurs, inform the user
				MessageBox.Show("The following error occurred while trying to save the image: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
			
			Me.Refresh()
			Me.Invalidate()
		End If
    End Sub

    ''' <summary>
    ''' When checked, mnuiXMLSave_Click leaves the whole preview section out of the file.
    ''' </summary>
    Private Sub mnuiExclude_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiExclude.Click
        If mnuiExclude.Checked Then
            mnuiExclude.Checked = False
        Else
            mnuiExclude.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only dX is tested, so a drag with zero width and some height clears the region, while zero
    ''' height with some width is stored. The check mark flips on each stored region rather than
    ''' tracking savedSRS.
    ''' </summary>
    Private Sub mnuiPreviewRegion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiPreviewRegion.Click
        If (dX = 0) Then
            savedSRS = 0
            Me.Invalidate()
        Else
            savedSRS = 1
            sRSX = pX + 1
            sRSY = pY + 1
            sRSW = dX
            sRSH = dY
            stbpSyn.Text = "  " & sRSX & "," & sRSY & " W: " & sRSW & " "
            Me.Invalidate()
            If Me.mnuiPreviewRegion.Checked = False Then
                mnuiPreviewRegion.Checked = True
            Else
                mnuiPreviewRegion.Checked = False
            End If
        End If

        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Same rule as mnuiPreviewRegion_Click for the list region; its status text shows only the
    ''' origin.
    ''' </summary>
    Private Sub mnuiListRegion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiListRegion.Click
        If (dX = 0) Then
            savedSRL = 0
            Me.Invalidate()
            Exit Sub
        End If
        savedSRL = 1
        sRLX = pX + 1
        sRLY = pY + 1
        sRLW = dX
        sRLH = dY

        stbpList.Text = "  " & sRLX & "," & sRLY & " "
        Me.Invalidate()
        If Me.mnuiListRegion.Checked = False Then
            mnuiListRegion.Checked = True
        Else
            mnuiListRegion.Checked = False
        End If

        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Same as mnuiBackground_Click except that it repaints only when a file was chosen.
    ''' </summary>
    Private Sub cmnuiBackground_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuiBackground.Click
		
		Dim workingDir As String
		pcLayout.Enabled = True

        With odlgImage
            workingDir = GetSetting("XBMPSkins", "Settings", "WorkingDir")
            .InitialDirectory = workingDir
            .FileName = "xb-bkg-*"
            .Filter = "JPEGs (*.jpg)|*.jpg;*.jpeg"
            .FilterIndex = 1
        End With
		
		If (odlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			'Load the image and set the image's size mode
            With pcLayout
                .Width = 640
                .Height = 480
                Dim oldImage As Image = .Image
                .Image = Image.FromFile(odlgImage.FileName)
                If oldImage IsNot Nothing Then oldImage.Dispose()
                .SizeMode = PictureBoxSizeMode.Normal
                .Top = 0
                .Left = 0
            End With
			
			Me.Refresh()
			Me.Invalidate()
		End If
    End Sub

    ''' <summary>
    ''' Unlike mnuiPreview_Click, picPreview is made visible and auto-sized even when the dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub cmnuiPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuiPreview.Click
        With odlgImage
            .InitialDirectory = GetSetting("XBMPSkins", "Settings", "WorkingDir")
            .FileName = "xb-ico-*"
            .Filter = "JPEGs (*.jpg)|*.jpg;*.jpeg"
            .FilterIndex = 1
        End With

        If (odlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            'Load the image and set the image's size mode
            With picPreview
                .Image = Image.FromFile(odlgImage.FileName)
                .SizeMode = PictureBoxSizeMode.AutoSize
                .Top = 115
                .Left = 120
                .Visible = True
                .Refresh()
            End With
        End If
        With picPreview
            .Visible = True
            .SizeMode = PictureBoxSizeMode.AutoSize
            .Refresh()
        End With
        Me.Refresh()
        Me.Invalidate()
        stbpPicDem.Text = "   " & picPreview.Width & "," & picPreview.Height
        stbpPicXY.Text = "  " & picPreview.Left & "," & picPreview.Top
    End Sub

    ''' <summary>
    ''' Stores the synopsis region in the same way as mnuiPreviewRegion_Click and flips that menu
    ''' item's check mark.
    ''' </summary>
    Private Sub cmnuiSynopsis_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuiSynopsis.Click
        If (dX = 0) Then
            savedSRS = 0
            Me.Invalidate()
            Exit Sub
        End If
        savedSRS = 1
        sRSX = pX + 1
        sRSY = pY + 1
        sRSW = dX
        sRSH = dY


        stbpSyn.Text = "  " & sRSX & "," & sRSY & " W: " & sRSW & " "
        Me.Invalidate()
        If Me.mnuiPreviewRegion.Checked = False Then
            mnuiPreviewRegion.Checked = True
        Else
            mnuiPreviewRegion.Checked = False
        End If
        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Stores the list region in the same way as mnuiListRegion_Click and flips that menu item's
    ''' check mark.
    ''' </summary>
    Private Sub cmnuiList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuiList.Click
        If (dX = 0) Then
            savedSRL = 0
            Me.Invalidate()
            Exit Sub
        End If
        savedSRL = 1
        sRLX = pX + 1
        sRLY = pY + 1
        sRLW = dX
        sRLH = dY

        stbpList.Text = "  " & sRLX & "," & sRLY & " "
        Me.Invalidate()
        If Me.mnuiListRegion.Checked = False Then
            mnuiListRegion.Checked = True
        Else
            mnuiListRegion.Checked = False
        End If

        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Clears both stored regions but keeps pX, pY, dX and dY, so the last rubber band is still
    ''' drawn and can be stored again.
    ''' </summary>
    Private Sub cmnuiClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmnuiClear.Click
        savedSRS = 0
        savedSRL = 0
        sRSX = 0
        sRSY = 0
        sRSW = 0
        sRSH = 0
        sRLX = 0
        sRLY = 0
        sRLW = 0
        sRLH = 0

        stbpSyn.Text = "  " & sRSX & "," & sRSY & " W: " & sRSW & " "
        stbpList.Text = "  " & sRLX & "," & sRLY & " "
        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Each trackbar is an alpha channel read only in form1_Paint, so changing it just needs a
    ''' repaint.
    ''' </summary>
    Private Sub trkInfo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkInfo.ValueChanged
        Me.Refresh()
        Me.Invalidate()
    End Sub

    Private Sub trkSum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkSum.ValueChanged
        Me.Refresh()
        Me.Invalidate()
    End Sub

    Private Sub trkLNorm_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkLNorm.ValueChanged
        Me.Refresh()
        Me.Invalidate()
    End Sub


    Private Sub trkLSel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkLSel.ValueChanged
        Me.Refresh()
        Me.Invalidate()
    End Sub

	
    ''' <summary>
    ''' Writes configuration/controls holding offset, font/height and list with origin, vislines,
    ''' viswidth, normlcol and selctcol. Unless mnuiExclude is checked, controls also holds preview
    ''' with picture (origin, dimensions) and synopsis (origin, width, infocol, summarycol).
    ''' </summary>
    Private Sub mnuiXMLSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiXMLSave.Click
		Dim rows As Integer
		
		With sdlgImage
			.DefaultExt = ".xml"
			.Title = "Save Skin.XML"
			.FileName = "skin.xml"
			.Filter = "xml (*.xml)|*.xml;*.xml"
			.FilterIndex = 1
		End With
		
		If (sdlgImage.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
			Try
                Const saveXML As Boolean = True
				
                If saveXML Then
                    Using p As New XmlTextWriter(sdlgImage.FileName, Nothing)

                    p.Formatting = Formatting.Indented
                    p.WriteStartElement("configuration")

                    p.WriteStartElement("controls")
                    p.WriteStartElement("offset")
                    p.WriteString("25,-4")
					p.WriteEndElement()
					p.WriteStartElement("font")
                    p.WriteStartElement("height")
                    ' Writes the combo item's text as the font height, without the -7 used for
                    ' drawing.
                    p.WriteString(cmbFont.SelectedItem)
                    p.WriteEndElement()
                    p.WriteEndElement()
					
					p.WriteStartElement("list")
                    p.WriteStartElement("origin")
                    ' Coordinates are wrapped in CR/LF inside the element text.
                    p.WriteString(vbCrLf & sRLX & "," & sRLY & vbCrLf)
                    p.WriteEndElement()
					
                    p.WriteStartElement("vislines")
					' The same rows-per-font-size division as form1_Paint, rounded by CInt: sRLH
					' 220 at size 22 gives 10.
					rows = CInt(sRLH / cmbFont.SelectedItem)
                    p.WriteString(CStr(rows))
                    p.WriteEndElement()
                    p.WriteStartElement("viswidth")
                    p.WriteString("63")
                    p.WriteEndElement()
					
                    p.WriteStartElement("normlcol")
                    ' Hex gives uppercase digits without padding, so each single-digit part is
                    ' padded to two. Alpha 255, red 0, green 128 and blue 15 give "FF00800F" in
                    ' AARRGGBB order.
                    Dim hex0 As String = Hex(tniaC)
                    Dim hex1 As String = Hex(tnirC)
                    Dim hex2 As String = Hex(tnigC)
                    Dim hex3 As String = Hex(tnibC)
                    If Len(hex0) = 1 Then
                        hex0 = "0" & hex0
                    End If
                    If Len(hex1) = 1 Then
                        hex1 = "0" & hex1
                    End If
                    If Len(hex2) = 1 Then
                        hex2 = "0" & hex2
                    End If
                    If Len(hex3) = 1 Then
                        hex3 = "0" & hex3
                    End If
                    p.WriteString(hex0 & hex1 & hex2 & hex3)
                    p.WriteEndElement()
					
                    p.WriteStartElement("selctcol")
                    Dim hex4 As String = Hex(tsaC)
                    Dim hex5 As String = Hex(tsrC)
                    Dim hex6 As String = Hex(tsgC)
                    Dim hex7 As String = Hex(tsbC)
                    If Len(hex4) = 1 Then
                        hex4 = "0" & hex4
                    End If
                    If Len(hex5) = 1 Then
                        hex5 = "0" & hex5
                    End If
                    If Len(hex6) = 1 Then
                        hex6 = "0" & hex6
                    End If
                    If Len(hex7) = 1 Then
                        hex7 = "0" & hex7
                    End If
                    p.WriteString(hex4 & hex5 & hex6 & hex7)
                    p.WriteEndElement()
                    p.WriteEndElement()
					
                    ' Every preview and synopsis element is skipped when the exclude option is
                    ' checked.
                    If Not mnuiExclude.Checked Then
                        p.WriteStartElement("preview")
                        p.WriteStartElement("picture")
                        p.WriteStartElement("origin")
                        p.WriteString(vbCrLf & picPreview.Left & "," & picPreview.Top & vbCrLf)
                        p.WriteEndElement()
                        p.WriteStartElement("dimensions")
                        p.WriteString(vbCrLf & picPreview.Width & "," & picPreview.Height & vbCrLf)
                        p.WriteEndElement()
                        p.WriteEndElement()

                        p.WriteStartElement("synopsis")
                        p.WriteStartElement("origin")
                        p.WriteString(vbCrLf & sRSX & "," & sRSY & vbCrLf)
                        p.WriteEndElement()
                        p.WriteStartElement("width")
                        p.WriteString(vbCrLf & sRSW & vbCrLf)
                        p.WriteEndElement()

                        p.WriteStartElement("infocol")
                        Dim hex8 As String = Hex(iaC)
                        Dim hex9 As String = Hex(irC)
                        Dim hexA As String = Hex(igC)
                        Dim hexB As String = Hex(ibC)
                        If Len(hex8) = 1 Then
                            hex8 = "0" & hex8
                        End If
                        If Len(hex9) = 1 Then
                            hex9 = "0" & hex9
                        End If
                        If Len(hexA) = 1 Then
                            hexA = "0" & hexA
                        End If
                        If Len(hexB) = 1 Then
                            hexB = "0" & hexB
                        End If
                        p.WriteString(hex8 & hex9 & hexA & hexB)
                        p.WriteEndElement()

                        p.WriteStartElement("summarycol")
                        Dim hexC As String = Hex(saC)
                        Dim hexD As String = Hex(srC)
                        Dim hexE As String = Hex(sgC)
                        Dim hexF As String = Hex(sbC)
                        If Len(hexC) = 1 Then
                            hexC = "0" & hexC
                        End If
                        If Len(hexD) = 1 Then
                            hexD = "0" & hexD
                        End If
                        If Len(hexE) = 1 Then
                            hexE = "0" & hexE
                        End If
                        If Len(hexF) = 1 Then
                            hexF = "0" & hexF
                        End If
                        p.WriteString(hexC & hexD & hexE & hexF)
                        p.WriteEndElement()
                        p.WriteEndElement()
                        p.WriteEndElement()
                    End If
					
                    p.WriteEndElement()
                    p.WriteEndElement()
                    p.Close()
                    End Using
				Else
					pcLayout.Image.Save(sdlgImage.FileName, GetImageFormat)
				End If
				
				MessageBox.Show("SKIN.XML successfully saved to " & sdlgImage.FileName, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
				
			Catch ex As Exception
				'If an error occurs, inform the user
				MessageBox.Show("The following error occurred while trying to save SKIN.XML: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		End If
		
	End Sub
	
	Private Sub cmbFont_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFont.SelectedValueChanged
        Me.Refresh()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Resets the layout: both regions off, images cleared, colours set to Color.Empty (whose R, G
    ''' and B read as 0 in form1_Paint), font "22" and all alphas 255. pcLayout is disabled, so
    ''' thumbnails are refused until a new background is loaded.
    ''' </summary>
    Private Sub mnuiNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiNew.Click
        savedSRS = 0
        savedSRL = 0
        pcLayout.Image = Nothing
        picPreview.SizeMode = PictureBoxSizeMode.Normal
        picPreview.Visible = False
        picPreview.Top = 0
        picPreview.Left = 0
        picPreview.Height = 0
        picPreview.Width = 0
        picPreview.Refresh()
        picPreview.Image = Nothing
        pcLayout.Enabled = False
        btnInfo.BackColor = System.Drawing.Color.Empty
        btnSummary.BackColor = System.Drawing.Color.Empty
        btnNorm.BackColor = System.Drawing.Color.Empty
        btnSel.BackColor = System.Drawing.Color.Empty
        cmbFont.SelectedItem = "22"
        sRSX = 0
        sRSY = 0
        sRSW = 0
        sRLX = 0
        sRLY = 0
        stbpPicDem.Text = "  " & picPreview.Width & "," & picPreview.Height
        stbpPicXY.Text = "  " & picPreview.Top & "," & picPreview.Left
        savedSRS = 0
        savedSRL = 0

        stbpSyn.Text = "  " & sRSX & "," & sRSY & " W: " & sRSW & " "
        stbpList.Text = "  " & sRLX & "," & sRLY & " "
        trkInfo.Value = 255
        trkLNorm.Value = 255
        trkLSel.Value = 255
        trkSum.Value = 255
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Shows the form created in form1_Load modally.
    ''' </summary>
    Private Sub mnuiAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuiAbout.Click
        frmForm2.ShowDialog()

    End Sub

    ''' <summary>
    ''' Repaints the layout when the main menu is clicked or selected.
    ''' </summary>
    Private Sub mnuMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMain.Click

        Me.Refresh()
        Me.Invalidate()
    End Sub
    Private Sub mnuMain_select(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMain.Select


        Me.Refresh()
        Me.Invalidate()
    End Sub
End Class
