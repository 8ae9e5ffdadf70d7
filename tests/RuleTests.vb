''' <summary>
''' The rules the jobs rest on, with their branches and error paths, grouped by the sub of
''' Form1 that holds them.
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' 600 x 300 pixels at 300 dpi are the same 2 x 1 inch picture as in the job tests, shown at
    ''' 200 x 100, so each display pixel covers 3 image pixels.
    ''' </summary>
    Private Shared ReadOnly RedBlue As String = Page.Jpeg(600, 300, 300, Color.Red, Color.Blue)

    ''' <summary>Loads a file into a slot through openimage's path that skips the dialog.</summary>
    Private Shared Function Load(ByVal p As Page, ByVal nr As Integer, ByVal file As String) As PictureBox
        pict_file(nr) = file
        ' openimage takes the path from pict_file(nr); False skips the open dialog, so no answer
        ' needs queuing.
        p.Form.openimage(nr, False)
        Return p.Pict(nr)
    End Function

    <Fact>
    Public Sub OpenImageShrinksALargePictureToNinetyPercentOfThePage()
        Using p As New Page
            ' 12 x 6 inches is 1.5 times the page's width: both sides shrink by the same factor
            ' to 90% of it.
            Dim pic = Load(p, 0, Page.Jpeg(1200, 600, 100, Color.Red, Color.Blue))
            ' The page is 800 pixels wide and 90% of it is 720; the same factor of 720 / 1200
            ' shrinks the height of 600 to 360, and the ratio kept is height over width, 600 /
            ' 1200.
            Assert.Equal(New Size(720, 360), pic.Size)
            Assert.Equal(0.5F, pict_xyratio(0))
        End Using
    End Sub

    <Fact>
    Public Sub OpenImageTakesAFileThatRecordsNoResolutionAs96Dpi()
        Using p As New Page
            ' 192 x 96 pixels at 96 dpi are 2 x 1 inches.
            Dim pic = Load(p, 0, Page.Jpeg(192, 96, 0, Color.Red, Color.Blue))
            Assert.Equal(New Size(200, 100), pic.Size)
            Assert.Empty(p.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OpenImageRefusesThe25thPicture()
        Using p As New Page
            ' Slots 0 to 23 are filled directly, leaving none for the button.
            For nr = 0 To 23
                Load(p, nr, RedBlue)
            Next
            p.Form.ButtonAddPicture.PerformClick()
            ' The limit is reported in one message box, and no other message is shown.
            Assert.Equal({"Add Picture: Only 24 pictures can be added."}, p.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub OpenImageRefusesAnUnreadableFile()
        Using p As New Page
            Dim file = Path.Combine(Page.Folder, "broken.jpeg")
            ' The extension names a picture, but the content is not one.
            IO.File.WriteAllText(file, "not a picture")
            p.AnswerFile(file)
            p.Form.ButtonAddPicture.PerformClick()
            Assert.Equal({"Add Picture: Invalid file."}, p.Messages)
            Assert.False(p.Pict(0).Visible)
            Assert.Equal(-1, currentpict)
        End Using
    End Sub

    <Fact>
    Public Sub TheHintGoesAwayAfterAMessageBoxOpenWhileItFaded()
        Using p As New Page
            p.AddPicture(RedBlue)
            Dim hint = Application.OpenForms.OfType(Of FormDisappearing)().Single()
            p.Answer(Sub(f)
                         ' The About box stays open for 6 seconds, longer than the 5-second fade,
                         ' so the hint's last ticks fall while a modal box is open.
                         Page.Pump(6000)
                         Page.Click(f, "OK")
                     End Sub)
            p.Form.AboutToolStripMenuItem.PerformClick()
            ' After OK, a later tick of the hint's still running timer has to close it within 5
            ' seconds.
            Dim until = DateTime.Now.AddSeconds(5)
            Do While hint.Visible And DateTime.Now < until
                Page.Pump(100)
            Loop
            Assert.False(hint.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub RotateSwapsTheBoxInvertsTheRatioAndWrapsTheAngle()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            p.Form.rotate(90)
            ' A quarter turn swaps the box's sides and turns the height-to-width ratio of 0.5 into
            ' 2.
            Assert.Equal(New Size(100, 200), pic.Size)
            Assert.Equal(2.0F, pict_xyratio(0))
            Assert.Equal(90, pict_rotation(0))
            p.Form.rotate(90)
            p.Form.rotate(90)
            p.Form.rotate(90)
            ' Four quarter turns bring the angle back to 0, not 360, and the image back to 600 x
            ' 300.
            Assert.Equal(0, pict_rotation(0))
            Assert.Equal(New Size(600, 300), pic.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub RotateTurnsAPictureAfterCropAndAfterRedEye()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            p.Form.crop(New Rectangle(0, 0, 60, 40))
            p.Form.rotate(90)
            ' The 60 x 40 display crop is 180 x 120 image pixels; the turn swaps both sizes.
            Assert.Equal(New Size(40, 60), pic.Size)
            Assert.Equal(New Size(120, 180), pic.Image.Size)
            ' 20 x 20 display pixels are 60 x 60 image pixels, within the red-eye limit.
            p.Form.redeye(New Rectangle(5, 5, 20, 20))
            p.Form.rotate(90)
            Assert.Equal(New Size(60, 40), pic.Size)
            Assert.Equal(New Size(180, 120), pic.Image.Size)
            Assert.Empty(p.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CropScalesTheSelectionToImagePixelsAndShowsThePhysicalSize()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            ' Shown at 200 x 100, so one display pixel is 3 image pixels.
            p.Form.crop(New Rectangle(100, 0, 50, 25))
            ' Starting at display column 100, which is image column 300, the crop lies wholly in
            ' the blue half; the 300 dpi is kept, so 150 x 75 pixels stay half an inch by a
            ' quarter.
            Assert.Equal(New Size(150, 75), pic.Image.Size)
            Assert.Equal(300.0F, pic.Image.HorizontalResolution)
            Assert.Equal(New Size(50, 25), pic.Size)
            Assert.Equal(0.5F, pict_xyratio(0))
            Assert.True(Page.Near(Page.PixelOf(pic, 75, 37), Color.Blue))
        End Using
    End Sub

    ''' <summary>
    ''' Queues an answer to FormFrame that picks only the thickness, leaving the colour as the
    ''' dialog has it, and confirms with OK.
    ''' </summary>
    Private Shared Sub AnswerFrame(ByVal p As Page, ByVal thickness As Integer)
        p.Answer(Sub(f)
                     CType(f, FormFrame).ComboBoxThickness.SelectedIndex = thickness
                     Page.Click(f, "OK")
                 End Sub)
    End Sub

    <Fact>
    Public Sub FrameBandFollowsTheDpiAndAThinnerFrameIsRefused()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            AnswerFrame(p, 0)
            p.Form.frame(2)
            ' Thin is 2 hundredths of an inch, 6 pixels at 300 dpi: a 12 pixel brown band.
            Dim brown = Color.FromArgb(90, 45, 45)
            ' The band in the dialog's default colour covers column 10, while column 15 is past it
            ' in the red half.
            Assert.True(Page.Near(Page.PixelOf(pic, 10, 150), brown))
            Assert.True(Page.Near(Page.PixelOf(pic, 15, 150), Color.Red))
            AnswerFrame(p, 2)
            p.Form.frame(2)
            ' Kept so that the refused thinner frame can be shown to leave the image object in
            ' place.
            Dim framed = pic.Image
            AnswerFrame(p, 1)
            p.Form.frame(2)
            Assert.Equal("Picture Frame: The frame size cannot be thinner than the current frame size.  You need to select Restore first.", p.Messages.Single())
            Assert.Same(framed, pic.Image)
            Assert.Equal(2, pict_framethickness(0))
        End Using
    End Sub

    <Fact>
    Public Sub FrameCancelledChangesNothing()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            Dim image = pic.Image
            ' Cancel leaves FormFrame's Tag unset, so frame draws nothing and the image stays the
            ' same object.
            p.AnswerButton("Cancel")
            p.Form.frame(2)
            Assert.Same(image, pic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub RedEyeRefusesASelectionOver100ImagePixels()
        Using p As New Page
            Dim pic = p.AddPicture(RedBlue)
            Dim image = pic.Image
            ' 40 display pixels are 120 image pixels.
            p.Form.redeye(New Rectangle(10, 10, 40, 20))
            Assert.StartsWith("Red Eye Removal:  Please outline only a SMALL rectangle", p.Messages.Single())
            Assert.Same(image, pic.Image)
        End Using
    End Sub

    <Fact>
    Public Sub RedEyeKeepsItsRowsWithinTheProfileAtAFractionalScale()
        Using p As New Page
            ' 400 x 300 pixels at 72 dpi are shown at 556 x 417: the two ends of the selection's
            ' rows round apart from its height.
            Dim pic = p.AddPicture(Page.Jpeg(400, 300, 72, Color.Red, Color.Red))
            ' At 300 / 417 image rows per display row, rows 191 to 226 map to about 137.4 to
            ' 162.6; rounding each end gives 137 to 163, 26 rows, while the 35-row height alone
            ' rounds to 25.
            p.Form.redeye(New Rectangle(120, 191, 35, 35))
            Assert.Empty(p.Messages)
            Dim eye = Page.PixelOf(pic, 99, 150)
            ' In an all-red image, lowering red to the green value makes R equal G.
            Assert.Equal(eye.G, eye.R)
        End Using
    End Sub

    <Fact>
    Public Sub SaveDrawsTheA4PageLastClickedOnTopAndTextOnWhite()
        Using p As New Page
            p.Form.RadioButtonA4.Checked = True
            Dim red = p.AddPicture(Page.Jpeg(100, 100, 100, Color.Red, Color.Red))
            ' Both 1 x 1 inch pictures stand at 4, 4, one over the other.
            Dim blue = p.AddPicture(Page.Jpeg(100, 100, 100, Color.Blue, Color.Blue))
            ' Both stand at 4, 4; clicking the red one puts it on top.
            Page.Drag(red, 5, 5, 5, 5)
            Dim box = p.AddText("Hi")
            Page.Drag(box, 5, 5, 5, 305)
            Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".jpg")
            p.AnswerFile(file)
            ' save is called directly, and the watcher still answers its save dialog with the
            ' queued path.
            p.Form.save()
            Using saved As New Bitmap(file)
                ' A4 is 777 x 1119 on screen and 2331 x 3357 in the file at three times the size.
                Assert.Equal(New Size(2331, 3357), saved.Size)
                ' Display point 50, 50 lies inside both pictures, and red there shows that the
                ' last one clicked is drawn last.
                Assert.True(Page.Near(saved.GetPixel(150, 150), Color.Red))
                ' The text object stands at 4, 304: its corner is white in the file.
                Assert.True(Page.Near(saved.GetPixel(14, 914), Color.White))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub EmptyBlankOrCancelledTextMakesNoObject()
        Using p As New Page
            p.AddText("")
            p.AddText("   ")
            p.AnswerButton("Cancel")
            p.Form.ButtonAddText.PerformClick()
            Assert.False(p.Txt(0).Visible)
            ' None of the three attempts reached slot 1, and slot 0 never became visible.
            Assert.Null(text_font(1))
        End Using
    End Sub

    <Fact>
    Public Sub EditTextKeepsThePosition()
        Using p As New Page
            Dim box = p.AddText("Hello")
            Page.Drag(box, 5, 5, 45, 25)
            p.Answer(Sub(f)
                         CType(f, FormText).TextBoxDescr.Text = "Hello again"
                         Page.Click(f, "OK")
                     End Sub)
            p.Form.opentext(0)
            ' Redrawing for the new text keeps the place the drag gave, 4 + 40 and 4 + 20.
            Assert.Equal(New Point(44, 24), box.Location)
        End Using
    End Sub

    <Fact>
    Public Sub RightClickActsOnTheClickedPicture()
        Using p As New Page
            Dim first = p.AddPicture(RedBlue)
            Dim second = p.AddPicture(Page.Jpeg(300, 300, 300, Color.Green, Color.Green))
            Page.RightClick(first)
            Assert.True(p.Form.ContextMenuStripPict.Visible)
            ' currentpict follows the right-clicked picture, not the one added last.
            Assert.Equal(0, currentpict)
            Assert.Equal(BorderStyle.FixedSingle, first.BorderStyle)
            Assert.Equal(BorderStyle.None, second.BorderStyle)
            p.Form.ToolStripMenuItemRotate.PerformClick()
            Assert.Equal(New Size(100, 200), first.Size)
            ' The rotation acts on the clicked picture; the other one, 1 x 1 inch, stays at 100 x
            ' 100.
            Assert.Equal(New Size(100, 100), second.Size)
            ' The menu is closed so that it does not stay open after the test.
            p.Form.ContextMenuStripPict.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AfterRemoveTheOtherPicturesStillRespond()
        Using p As New Page
            Dim first = p.AddPicture(RedBlue)
            Dim second = p.AddPicture(RedBlue)
            p.AnswerButton("Yes")
            p.Form.ToolStripMenuItemRemove.PerformClick()
            Page.Drag(first, 10, 10, 30, 20)
            ' The remaining picture still answers to dragging: 4, 4 moved by 20, 10.
            Assert.Equal(New Point(24, 14), first.Location)
            Page.RightClick(first)
            Assert.True(p.Form.ContextMenuStripPict.Visible)
            Assert.Equal(0, currentpict)
            p.Form.ContextMenuStripPict.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RightClickActsOnTheClickedTextAndTextsRespondAfterRemove()
        Using p As New Page
            Dim first = p.AddText("First")
            Dim second = p.AddText("Second")
            Page.RightClick(first)
            Assert.True(p.Form.ContextMenuStripText.Visible)
            Assert.Equal(0, currenttxt)
            p.AnswerButton("Yes")
            p.Form.ToolStripMenuItemRemoveText.PerformClick()
            Assert.False(first.Visible)
            Assert.True(second.Visible)
            Page.Drag(second, 5, 5, 25, 15)
            Assert.Equal(New Point(24, 14), second.Location)
            Page.RightClick(second)
            Assert.True(p.Form.ContextMenuStripText.Visible)
            ' The second text, in slot 1, still answers to a right click after slot 0 was freed.
            Assert.Equal(1, currenttxt)
            p.Form.ContextMenuStripText.Close()
        End Using
    End Sub
End Class
