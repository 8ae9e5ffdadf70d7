''' <summary>
''' One test for each job the program offers, each driving Form1 through its own buttons,
''' menus and mouse handlers.
''' </summary>
Public Class JobTests

    Private Shared ReadOnly RedBlue As String = Page.Jpeg(300, 150, 150, Color.Red, Color.Blue)

    <Fact>
    Public Sub StartShowsLetterPage()
        ' Each test gets a fresh Form1 with the module's slot arrays cleared and currentpict and
        ' currenttxt at -1, and disposing the Page disposes every open window.
        Using p As New Page
            Assert.Equal("Obvodor Photo Album 1.0.", p.Form.Text)
            ' 800 x 1050 display pixels are the same page as the 2400 x 3150 file that save writes
            ' at three times the size, as the save test checks.
            Assert.Equal(New Size(800, 1050), p.Form.PictureBox1.Size)
            Assert.Equal("Page Size: Letter", p.Form.ToolStripStatusLabelPageSize.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PageSizeSwitchesBetweenA4AndLetter()
        Using p As New Page
            ' Setting Checked runs the radio button's change handler at once, so the new size can
            ' be checked on the next line without pumping messages.
            p.Form.RadioButtonA4.Checked = True
            Assert.Equal(New Size(777, 1119), p.Form.PictureBox1.Size)
            Assert.Equal("Page Size: A4", p.Form.ToolStripStatusLabelPageSize.Text)
            p.Form.RadioButtonLetter.Checked = True
            Assert.Equal(New Size(800, 1050), p.Form.PictureBox1.Size)
            Assert.Equal("Page Size: Letter", p.Form.ToolStripStatusLabelPageSize.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AddPicturePlacesTheChosenFileAndShowsTheHint()
        Using p As New Page
            ' AddPicture queues the file for the open dialog, which Page's watcher timer answers,
            ' then returns the box of whatever slot currentpict names afterwards.
            Dim pic = p.AddPicture(RedBlue)
            Assert.True(pic.Visible)
            ' 300 x 150 pixels at 150 dpi are 2 x 1 inches, shown at 100 display pixels per inch
            ' as 200 x 100.
            Assert.Equal(New Size(200, 100), pic.Size)
            Assert.True(p.Form.MoverHorizontal.Visible And p.Form.MoverVertical.Visible)
            Dim hint = Application.OpenForms.OfType(Of FormDisappearing)().Single()
            Assert.True(hint.Visible)
            ' It fades out in about 5 seconds; a slow machine gets up to 20.
            Dim until = DateTime.Now.AddSeconds(20)
            ' Pump runs DoEvents, which lets the hint's own timer tick; 50 steps of 100 ms need
            ' about 5 seconds.
            Do While hint.Visible And DateTime.Now < until
                Page.Pump(100)
            Loop
            ' The hint closes itself once its opacity falls to 0.02, so it drops out of OpenForms.
            Assert.Empty(Application.OpenForms.OfType(Of FormDisappearing)())
        End Using
    End Sub

    <Fact>
    Public Sub DraggingAPictureMovesIt()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' A new picture stands at 4, 4; pressing at 10, 10 and moving to 40, 30 shifts it by
            ' 30, 20 to 34, 24.
            Page.Mouse(pic, "Down", MouseButtons.Left, 10, 10)
            Page.Mouse(pic, "Move", MouseButtons.Left, 40, 30)
            Assert.Equal(New Point(34, 24), pic.Location)
            Assert.Equal("Location: 34 x 24 Pixels", p.Form.ToolStripStatusLabelXY.Text)
            Page.Mouse(pic, "Up", MouseButtons.Left, 40, 30)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingTheRightHandleResizesKeepingTheRatio()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' The handle moves 50 pixels right, so the width goes from 200 to 250 and the height
            ' follows the 0.5 ratio from 100 to 125; at 100 pixels per inch the status bar shows
            ' 2.500 x 1.250.
            Page.Mouse(p.Form.MoverHorizontal, "Down", MouseButtons.Left, 5, 5)
            Page.Mouse(p.Form.MoverHorizontal, "Move", MouseButtons.Left, 55, 5)
            Assert.Equal(New Size(250, 125), pic.Size)
            Assert.Equal("Size: 2.500 x 1.250 Inches", p.Form.ToolStripStatusLabelXY.Text)
            Page.Mouse(p.Form.MoverHorizontal, "Up", MouseButtons.Left, 55, 5)
        End Using
    End Sub

    <Fact>
    Public Sub NewPictureShowsTheNewFileInTheSameSlot()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' 100 x 200 pixels at 100 dpi are 1 x 2 inches, so they show at 100 x 200.
            Dim other = Page.Jpeg(100, 200, 100, Color.Green, Color.Green)
            p.AnswerFile(other)
            p.Form.ToolStripMenuItemPicture.PerformClick()
            ' The slot keeps its PictureBox; only its file and image change.
            Assert.Same(pic, p.Pict(0))
            Assert.Equal(other, pict_file(0))
            Assert.Equal(New Size(100, 200), pic.Size)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreReloadsTheOriginalAndKeepsThePlace()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' Moves the picture to 34, 24, as in the dragging test, so that Restore has a place to
            ' keep.
            Page.Drag(pic, 10, 10, 40, 30)
            p.Form.ToolStripMenuItemRotate.PerformClick()
            p.Form.RestoreToolStripMenuItem.PerformClick()
            ' Restore loads pict_file(0) again: the image is back to 300 x 150 pixels unturned,
            ' the box to 200 x 100, the place unchanged and the angle to 0.
            Assert.Equal(New Size(300, 150), pic.Image.Size)
            Assert.Equal(New Size(200, 100), pic.Size)
            Assert.Equal(New Point(34, 24), pic.Location)
            Assert.Equal(0, pict_rotation(0))
        End Using
    End Sub

    <Fact>
    Public Sub RotateTurnsTheImageAQuarter()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            p.Form.ToolStripMenuItemRotate.PerformClick()
            ' The image's pixels are turned, not only the box: 300 x 150 becomes 150 x 300, and
            ' the 200 x 100 box becomes 100 x 200.
            Assert.Equal(New Size(150, 300), pic.Image.Size)
            Assert.Equal(New Size(100, 200), pic.Size)
            ' Turned clockwise, the red left half comes on top.
            Assert.True(Page.Near(Page.PixelOf(pic, 75, 20), Color.Red))
            Assert.True(Page.Near(Page.PixelOf(pic, 75, 280), Color.Blue))
        End Using
    End Sub

    <Fact>
    Public Sub CropKeepsOnlyTheSelectedPart()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' The Crop menu item only puts the picture into selecting mode, marked by the cross
            ' cursor; the drag below does the cut.
            p.Form.CropToolStripMenuItem.PerformClick()
            Assert.Equal(Cursors.Cross, pic.Cursor)
            ' The 60 x 30 display selection, times 1.5 image pixels per display pixel (300 / 200),
            ' gives 90 x 45 image pixels, all from the red left half; the box takes the
            ' selection's display size.
            Page.Drag(pic, 0, 0, 60, 30)
            Assert.Equal(New Size(90, 45), pic.Image.Size)
            Assert.Equal(New Size(60, 30), pic.Size)
            Assert.True(Page.Near(Page.PixelOf(pic, 80, 40), Color.Red))
            Assert.Equal(Cursors.Hand, pic.Cursor)
        End Using
    End Sub

    <Fact>
    Public Sub EllipseWhitensTheCorners()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            p.AnswerButton("Yes")
            p.Form.EllipseToolStripMenuItem.PerformClick()
            ' Pixels outside the ellipse inscribed in the 300 x 150 image, near two opposite
            ' corners, turn white.
            Assert.True(Page.Near(Page.PixelOf(pic, 2, 2), Color.White))
            Assert.True(Page.Near(Page.PixelOf(pic, 280, 140), Color.White))
            ' 40, 75 lies inside the ellipse and in the red half, so it keeps its colour.
            Assert.True(Page.Near(Page.PixelOf(pic, 40, 75), Color.Red))
        End Using
    End Sub

    <Fact>
    Public Sub PictureFrameDrawsTheChosenBand()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' The answer picks colour index 1 and thickness index 2 and presses OK, which sets
            ' FormFrame's Tag to OK.
            p.Answer(Sub(f)
                         Dim frm = CType(f, FormFrame)
                         frm.ComboBoxColor.SelectedIndex = 1
                         frm.ComboBoxThickness.SelectedIndex = 2
                         Page.Click(f, "OK")
                     End Sub)
            p.Form.FrameToolStripMenuItem.PerformClick()
            ' Thick is 6 hundredths of an inch: 9 pixels at 150 dpi, drawn with an 18 pixel pen.
            Assert.True(Page.Near(Page.PixelOf(pic, 3, 75), Color.Black))
            ' Column 16 is still inside the band and column 24 already in the picture's red half.
            Assert.True(Page.Near(Page.PixelOf(pic, 16, 75), Color.Black))
            Assert.True(Page.Near(Page.PixelOf(pic, 24, 75), Color.Red))
            ' The thickness kept for the slot is the combo's index, not pixels.
            Assert.Equal(2, pict_framethickness(0))
        End Using
    End Sub

    <Fact>
    Public Sub RedEyeRemovalLowersRedToGreen()
        Using p As New Page
            ' 100 x 100 pixels at 100 dpi show at 100 x 100, one display pixel per image pixel;
            ' the left half is a strong red and the right grey.
            Dim pic = p.AddPicture(Page.Jpeg(100, 100, 100, Color.FromArgb(230, 40, 40), Color.Gray))
            p.Form.RedEyeToolStripMenuItem.PerformClick()
            ' The 60 x 60 display selection is 60 x 60 image pixels, under the limit of 100 that
            ' the rule tests check.
            Page.Drag(pic, 20, 20, 80, 80)
            Dim eye = Page.PixelOf(pic, 40, 50)
            Assert.True(eye.R < 70, eye.ToString())
            ' Grey inside the selection and red outside it both stay as they were.
            Assert.True(Page.Near(Page.PixelOf(pic, 60, 50), Color.Gray))
            Assert.True(Page.Near(Page.PixelOf(pic, 10, 50), Color.FromArgb(230, 40, 40)))
        End Using
    End Sub

    <Fact>
    Public Sub SizeAndLocationInformationShowsPixelsInchesAndCentimetres()
        Using p As New Page
            p.AddPicture(RedBlue)
            ' Info shows a message box; with no answer queued, the watcher records its caption and
            ' text and closes it.
            p.Form.InfoToolStripMenuItem.PerformClick()
            Dim message = p.Messages.Single()
            ' 200 pixels are 2 inches at 100 per inch, and 2 x 2.54 gives 5.08 cm; the left 4
            ' pixels are 0.04 inches, 0.1016 cm shown as 0.10.
            Assert.Contains("Width: 200 Pixels  2.000 Inches  5.08 cm", message)
            Assert.Contains("Height: 100 Pixels  1.000 Inches  2.54 cm", message)
            Assert.Contains("Left: 4 Pixels  0.040 Inches  0.10 cm", message)
            Assert.Contains("Top: 4 Pixels", message)
        End Using
    End Sub

    <Fact>
    Public Sub RemovePictureFreesItsSlot()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            p.Form.ToolStripMenuItemRotate.PerformClick()
            p.AnswerButton("Yes")
            p.Form.ToolStripMenuItemRemove.PerformClick()
            ' The box is hidden rather than disposed, and its slot is freed with an empty file
            ' name.
            Assert.False(pic.Visible)
            Assert.Equal(0, pict_rotation(0))
            Assert.Equal("", pict_file(0))
            ' The next picture goes into the freed slot 0 and reuses its PictureBox.
            Assert.Same(pic, p.AddPicture(RedBlue))
        End Using
    End Sub

    <Fact>
    Public Sub AddTextMakesAYellowTextObject()
        Using p As New Page
            Dim box = p.AddText("Hello")
            Assert.True(box.Visible)
            Assert.Equal("Hello", text_descr(0))
            ' Compared exactly by ARGB, since the text bitmap is drawn in memory and not decoded
            ' from a JPEG.
            Assert.Equal(Color.Yellow.ToArgb(), Page.PixelOf(box, 1, 1).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub DraggingATextMovesIt()
        Using p As New Page
            Dim box = p.AddText("Hello")
            Page.Drag(box, 5, 5, 25, 15)
            ' Like pictures, a text object starts at 4, 4; the drag of 20, 10 puts it at 24, 14.
            Assert.Equal(New Point(24, 14), box.Location)
            Assert.Equal("Location: 24 x 14 Pixels", p.Form.ToolStripStatusLabelXY.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EditTextOpensWithItsValuesAndRedraws()
        Using p As New Page
            Dim box = p.AddText("Hello")
            Dim width = box.Width
            Dim shown As String = Nothing
            ' The answer records what the dialog showed before replacing it, which proves that
            ' Edit fills FormText from the slot.
            p.Answer(Sub(f)
                         Dim frm = CType(f, FormText)
                         shown = frm.TextBoxDescr.Text
                         frm.TextBoxDescr.Text = "Hello again"
                         Page.Click(f, "OK")
                     End Sub)
            p.Form.ToolStripMenuItemEdit.PerformClick()
            Assert.Equal("Hello", shown)
            Assert.Equal("Hello again", text_descr(0))
            Assert.True(box.Width > width)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveTextFreesItsSlot()
        Using p As New Page
            Dim box = p.AddText("Hello")
            p.AnswerButton("Yes")
            p.Form.ToolStripMenuItemRemoveText.PerformClick()
            Assert.False(box.Visible)
            ' Removing leaves an empty string in the slot, while Clear All leaves Nothing.
            Assert.Equal("", text_descr(0))
            Assert.Same(box, p.AddText("Again"))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheLetterPageAt300PerInch()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' A move of 96, 96 takes the picture from 4, 4 to 100, 100.
            Page.Drag(pic, 10, 10, 106, 106)
            Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
            p.AnswerFile(file)
            ' The watcher answers the save dialog with the path, then records and closes the
            ' confirming message box.
            p.Form.ButtonSave.PerformClick()
            Assert.Equal("Save: Page Saved.", p.Messages.Single())
            Using saved As New Bitmap(file)
                Assert.Equal(New Size(2400, 3150), saved.Size)
                ' The picture stands at 100, 100 on the page and 3 times that in the file.
                Assert.True(Page.Near(saved.GetPixel(310, 310), Color.Red))
                ' 310, 310 lies just inside the red half, which spans 300 to 600; 890, 590 lies
                ' near the blue corner at 900, 600; and 290, 290 lies on the white page before the
                ' picture.
                Assert.True(Page.Near(saved.GetPixel(890, 590), Color.Blue))
                Assert.True(Page.Near(saved.GetPixel(290, 290), Color.White))
            End Using
            ' A removed picture is gone from the next save too.
            p.AnswerButton("Yes")
            ' Yes confirms the removal, so the second file shows plain page where the picture
            ' stood.
            p.Form.ToolStripMenuItemRemove.PerformClick()
            file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
            p.AnswerFile(file)
            p.Form.ButtonSave.PerformClick()
            Using saved As New Bitmap(file)
                Assert.True(Page.Near(saved.GetPixel(310, 310), Color.White))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ClearAllEmptiesThePageAndResetsTheSlots()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            Dim box = p.AddText("Hello")
            p.AnswerButton("Yes")
            p.Form.ButtonClearAll.PerformClick()
            Assert.False(pic.Visible Or box.Visible)
            ' Clear All sets the slots back to Nothing, unlike a single remove, and resets
            ' currentpict and the private stackcounter, which is read here through reflection.
            Assert.Null(pict_file(0))
            Assert.Null(text_descr(0))
            Assert.Equal(-1, currentpict)
            Assert.Equal(100000, p.Field("stackcounter"))
            Assert.False(p.Form.MoverHorizontal.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CloseAsksFirstAndNoKeepsTheProgram()
        ' Yes ends the process itself (End), which a test cannot survive; No must leave it open.
        Using p As New Page
            p.AnswerButton("No")
            p.Form.CloseToolStripMenuItem.PerformClick()
            Assert.Equal("Close Window: OK to cles the window?", p.Messages.Single())
            Assert.True(p.Form.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HelpFileStandsBesideTheProgram()
        ' Help hands this file to the system's viewer, which Mono cannot do.
        Dim dir = IO.Path.GetDirectoryName(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath)
        Dim help = IO.Path.Combine(dir, "Help_ObvodorAlbum.pdf")
        Assert.StartsWith("%PDF", IO.File.ReadAllText(help))
    End Sub

    <Fact>
    Public Sub OtherSoftwareHandsThePageToTheSystem()
        ' Mono cannot open a URL, so the handler's own message tells of it instead of failing.
        Using p As New Page
            p.Form.ButtonOtherSoftware.PerformClick()
            Assert.StartsWith("Other Software: ", p.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsNameVersionAndCopyright()
        Using p As New Page
            p.Form.AboutToolStripMenuItem.PerformClick()
            Dim message = p.Messages.Single()
            Assert.Contains("Obvodor Photo Album" & vbCrLf & "Version 1.0.0" & vbCrLf, message)
            Assert.Contains("Copyright 2007-2008", message)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsListsTheRightClickOptions()
        Using p As New Page
            ' OnLinkClicked is protected, so Raise calls it by reflection with the label's first
            ' link, as a click on it would.
            Page.Raise(p.Form.LinkLabelOptions, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(p.Form.LinkLabelOptions.Links(0)))
            Assert.Contains("Restore, Rotate, Crop, Frames, Ellipse, Red Eye Removal, Remove, text Edit", p.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ClickingThePageRemovesTheOutlines()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' A drag that does not move is a plain click: it selects the picture and gives it a
            ' single-line border.
            Page.Drag(pic, 5, 5, 5, 5)
            Assert.Equal(BorderStyle.FixedSingle, pic.BorderStyle)
            Page.Raise(p.Form.PictureBox1, "OnClick", EventArgs.Empty)
            Assert.Equal(BorderStyle.None, pic.BorderStyle)
        End Using
    End Sub
End Class
