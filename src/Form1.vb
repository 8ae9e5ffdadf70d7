Public Class Form1

    Dim pagesize As String = ""
    Dim pict(23) As PictureBox
    Public Sub sizepage(ByVal size As String)
        Try
            If size = "letter" Then
                PictureBox1.Left = 4
                PictureBox1.Top = 4
                ' 100 pixels per inch: 800 x 1050 is an 8 x 10.5 inch page.
                PictureBox1.Width = 800
                PictureBox1.Height = 1050
                Dim sizepanel As New Size
                sizepanel.Width = Screen.PrimaryScreen.WorkingArea.Width - Panel1.Left - 24
                sizepanel.Height = Screen.PrimaryScreen.WorkingArea.Height - Panel1.Top - 100
                ' The panel is limited to the screen working area. On a small screen the page
                ' scrolls inside the panel (AutoScroll) and the window does not grow off-screen.
                Panel1.MaximumSize = sizepanel
                ' The extra 26 and 30 pixels leave room around the page for the panel's edges and
                ' scrollbars.
                Panel1.Width = PictureBox1.Width + 26
                Panel1.Height = PictureBox1.Height + 30
                Me.Width = Panel1.Width + Panel1.Left + 8
                Me.Height = Panel1.Height + Panel1.Top + 60
                ToolStripStatusLabelPageSize.Text = "Page Size: Letter"
            ElseIf size = "a4" Then
                PictureBox1.Left = 4
                PictureBox1.Top = 4
                ' 777 x 1119 at 100 pixels per inch is 7.77 x 11.19 inches.
                PictureBox1.Width = 777
                PictureBox1.Height = 1119
                Dim sizepanel As New Size
                sizepanel.Width = Screen.PrimaryScreen.WorkingArea.Width - Panel1.Left - 24
                sizepanel.Height = Screen.PrimaryScreen.WorkingArea.Height - Panel1.Top - 100
                Panel1.MaximumSize = sizepanel
                Panel1.Width = PictureBox1.Width + 26
                Panel1.Height = PictureBox1.Height + 30
                Me.Width = Panel1.Width + Panel1.Left + 8
                Me.Height = Panel1.Height + Panel1.Top + 60
                ToolStripStatusLabelPageSize.Text = "Page Size: A4"
            End If
        Catch ex As Exception
            MessageBox.Show("Error Resizing Window.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'setup the interface parameters
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = 0
        Me.Top = 0
        applicationname = "Obvodor Photo Album"
        Me.Text = applicationname & " " & Application.ProductVersion.Substring(0, 4)

        'create the pictureboxes
        Dim nr As Integer
        ' All 24 boxes are created up front and hidden. A hidden box is a free slot.
        For nr = 0 To 23
            pict(nr) = New PictureBox
            pict(nr).Left = 0
            pict(nr).Top = 0
            pict(nr).Width = 200
            pict(nr).Height = 200
            pict(nr).Visible = False
            ' Making the page the parent keeps Left and Top page-relative, which save multiplies
            ' directly.
            PictureBox1.Controls.Add(pict(nr))
            pict(nr).Cursor = Cursors.Hand
            ToolTip1.SetToolTip(pict(nr), "Right-click on image object for various options.")
            ' All boxes share one set of handlers, which find their slot with Array.IndexOf on
            ' sender.
            AddHandler pict(nr).MouseDown, AddressOf PictureBox2_MouseDown
            AddHandler pict(nr).MouseUp, AddressOf PictureBox2_MouseUp
            AddHandler pict(nr).MouseMove, AddressOf PictureBox2_MouseMove
        Next

        'create the textboxes (graphics)
        For nr = 0 To 23
            txt(nr) = New PictureBox
            txt(nr).Left = 0
            txt(nr).Top = 0
            txt(nr).Width = 200
            txt(nr).Height = 200
            txt(nr).Visible = False
            PictureBox1.Controls.Add(txt(nr))
            txt(nr).Cursor = Cursors.Hand
            ToolTip1.SetToolTip(txt(nr), "Right-click to edit or remove.  Saved object will be White, not Yellow.")
            AddHandler txt(nr).MouseDown, AddressOf PictureBox3_MouseDown
            AddHandler txt(nr).MouseUp, AddressOf PictureBox3_MouseUp
            AddHandler txt(nr).MouseMove, AddressOf PictureBox3_MouseMove
        Next

        'initialize the openFileDialog
        OpenFileDialog1.Filter = "JPEG Files (*.jpg)|*.jpg|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        'sets the page size
        pagesize = "letter"
        sizepage(pagesize)
        ToolStripStatusLabelMessage.Text = "Right-click on image and text objects for options."
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Every resize applies the page layout again, so the window returns to the size set by the
        ' page.
        sizepage(pagesize)
    End Sub

    'click on background of form
    '============================================================
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        'remove controlpanel selections
        If currentpict <> -1 Then
            pict(currentpict).BorderStyle = BorderStyle.None
        End If
        If currenttxt <> -1 Then
            txt(currenttxt).BorderStyle = BorderStyle.None
        End If
    End Sub

    'mouse-move
    '============================================================
    Dim dragstart As Point
    Dim drag_horizontal As Boolean = False
    Dim drag_vertical As Boolean = False

    Dim bmp(23) As Bitmap
    Private Sub PictureBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown
        Try
            ' A right click is handled when the button comes up, in PictureBox2_MouseUp.
            If e.Button = MouseButtons.Right Then Exit Sub
            selectpict(sender)
            dragstart.X = e.X
            dragstart.Y = e.Y
            dragPict = True
            ' Start and end are equal so the first move draws a zero-size frame that later moves
            ' can erase.
            startpoint = pict(currentpict).PointToScreen(New Point(e.X, e.Y))
            endpoint = pict(currentpict).PointToScreen(New Point(e.X, e.Y))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes the clicked picture the current one, with its handles and stacking. It gets its
    ''' outline in PictureBox2_MouseUp: under Mono a new border remakes the box's window, which
    ''' loses the mouse button held down on it.
    ''' </summary>
    Private Sub selectpict(ByVal sender As Object)
        ' The old selection's border is cleared before currentpict is reassigned from sender.
        If currentpict <> -1 AndAlso pict(currentpict) IsNot sender Then pict(currentpict).BorderStyle = BorderStyle.None
        If currenttxt <> -1 Then txt(currenttxt).BorderStyle = BorderStyle.None
        currentpict = Array.IndexOf(pict, sender)
        pict(currentpict).BringToFront()
        drag_horizontal = False
        drag_vertical = False
        MoverHorizontal.Left = pict(currentpict).Left + pict(currentpict).Width + PictureBox1.Left
        MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
        MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
        MoverVertical.Top = pict(currentpict).Top + pict(currentpict).Height + PictureBox1.Top
        MoverHorizontal.Visible = True
        MoverVertical.Visible = True
        ' Each click raises the counter, so this picture gets the highest stacking value and
        ' is drawn last when saving.
        stackcounter += 1
        pict_stacking(currentpict) = stackcounter
    End Sub

    Dim dragPict As Boolean = False
    Dim startpoint As Point
    Dim endpoint As Point
    Dim rect As Rectangle
    ''' <summary>
    ''' Room for 24 pictures plus 24 text objects, indices 0 to 48.
    ''' </summary>
    Dim stacking(48) As String
    ''' <summary>
    ''' Starts at 100000 so every stacking key begins with exactly six digits, which save relies on
    ''' when it cuts at index 6.
    ''' </summary>
    Dim stackcounter As Integer = 100000
    Dim redeye_on As Boolean = True
    Dim applicationname As String = ""
    Private Sub PictureBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove
        Try
            If e.Button <> MouseButtons.Left Then Exit Sub
            If currentpict = -1 Then Exit Sub

            If pict(currentpict).Cursor = Cursors.Cross Then
                rect.X = startpoint.X
                rect.Y = startpoint.Y
                rect.Width = endpoint.X - startpoint.X
                rect.Height = endpoint.Y - startpoint.Y
                ' DrawReversibleFrame inverts the screen pixels, so drawing the previous frame
                ' again erases it before the new one is drawn. It needs screen coordinates, which
                ' is why startpoint and endpoint come from PointToScreen.
                ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)
                endpoint = pict(currentpict).PointToScreen(New Point(e.X, e.Y))
                rect.Width = endpoint.X - startpoint.X
                rect.Height = endpoint.Y - startpoint.Y
                ControlPaint.DrawReversibleFrame(rect, Color.FromArgb(255, 0, 255, 255), FrameStyle.Thick)
                ' 100 pixels per inch, so a 250 x 150 selection shows as 2.500 x 1.500 inches.
                Dim width As Single = rect.Width / 100
                Dim height As Single = rect.Height / 100
                ToolStripStatusLabelXY.Text = "Size: " & Format(width, "0.000") & " x " & Format(height, "0.000") & " Inches"
            ElseIf dragPict = True Then
                ' e is relative to the picture, which moves with the mouse, so the offset from the
                ' grab point is only the movement since the last event.
                pict(currentpict).Left = pict(currentpict).Left + (e.X - dragstart.X)
                pict(currentpict).Top = pict(currentpict).Top + (e.Y - dragstart.Y)
                drag_horizontal = False
                drag_vertical = False
                MoverHorizontal.Left = pict(currentpict).Left + pict(currentpict).Width + PictureBox1.Left
                MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
                MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
                MoverVertical.Top = pict(currentpict).Top + pict(currentpict).Height + PictureBox1.Top
                ToolStripStatusLabelXY.Text = "Location: " & pict(currentpict).Left & " x " & pict(currentpict).Top & " Pixels"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp
        Try
            ' A right click makes the clicked picture current once the button is up. Either click
            ' outlines it now (see selectpict), and a right click then opens the menu on it, so
            ' its items act on that picture. A menu opened before the outline would be closed by
            ' it under Mono.
            If e.Button = MouseButtons.Right Then selectpict(sender)
            pict(currentpict).BorderStyle = BorderStyle.FixedSingle
            If e.Button = MouseButtons.Right Then
                ContextMenuStripPict.Show(pict(currentpict), e.X, e.Y)
                Exit Sub
            End If
            ' The cross cursor marks crop or red-eye selection mode. Both menu items set it and
            ' this handler always resets it to the hand cursor.
            If pict(currentpict).Cursor = Cursors.Cross Then
                ' Selections of 7 pixels or less in either direction count as a plain click and
                ' change nothing.
                If rect.Width > 7 And rect.Height > 7 Then
                    pict(currentpict).Refresh()
                    Dim pictorig As New Point
                    pictorig = pict(currentpict).PointToScreen(New Point(0, 0))
                    ' The frame was drawn in screen coordinates. Subtracting the picture's screen
                    ' origin makes rect relative to the picture, which crop and redeye expect.
                    rect.X = rect.X - pictorig.X
                    rect.Y = rect.Y - pictorig.Y
                    If redeye_on = True Then
                        redeye(rect)
                        ' Red-eye runs once per selection. Choosing Crop also clears this flag, so
                        ' the next cross selection crops unless Red Eye is chosen again.
                        redeye_on = False
                    Else
                        crop(rect)
                    End If
                End If
                PictureBox2.Refresh()
                PictureBox2.Cursor = Cursors.Hand
            End If
            dragPict = False
            pict(currentpict).Cursor = Cursors.Hand
            ToolStripStatusLabelXY.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ButtonAddPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddPicture.Click
        openimage(-1, True)
    End Sub

    Private Sub Mover_MouseDownHorizontal(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverHorizontal.MouseDown
        dragstart.X = e.X
        dragstart.Y = e.Y
        drag_horizontal = True
        drag_vertical = False
        ToolStripStatusLabelXY.Text = "Size: " & Format(pict(currentpict).Width / 100, "0.000") & " x " & Format(pict(currentpict).Height / 100, "0.000") & " Inches"
    End Sub

    Private Sub Mover_MouseDownVertical(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverVertical.MouseDown
        dragstart.X = e.X
        dragstart.Y = e.Y
        drag_vertical = True
        drag_horizontal = False
        ToolStripStatusLabelXY.Text = "Size: " & Format(pict(currentpict).Width / 100, "0.000") & " x " & Format(pict(currentpict).Height / 100, "0.000") & " Inches"
    End Sub

    Private Sub MoverHorizontal_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverHorizontal.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                If drag_horizontal = True Then
                    MoverHorizontal.Left = MoverHorizontal.Left + (e.X - dragstart.X)
                    Application.DoEvents()
                    ' DoEvents lets the handle repaint at its new place before the picture is
                    ' resized from it.
                    pict(currentpict).Width = MoverHorizontal.Left - pict(currentpict).Left - PictureBox1.Left
                    ' Height follows from the ratio. Example: ratio 0.75 and width 400 give height
                    ' 300.
                    pict(currentpict).Height = pict(currentpict).Width * pict_xyratio(currentpict)
                    MoverVertical.Top = pict(currentpict).Top + pict(currentpict).Height + PictureBox1.Top
                    MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
                    ToolStripStatusLabelXY.Text = "Size: " & Format(pict(currentpict).Width / 100, "0.000") & " x " & Format(pict(currentpict).Height / 100, "0.000") & " Inches"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MoverVertical_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverVertical.MouseMove
        Try
            If e.Button = MouseButtons.Left Then
                If drag_vertical = True Then
                    MoverVertical.Top = MoverVertical.Top + (e.Y - dragstart.Y)
                    Application.DoEvents()
                    pict(currentpict).Height = MoverVertical.Top - pict(currentpict).Top - PictureBox1.Top
                    ' Width follows from the height by the inverse of the ratio. Example: ratio
                    ' 0.75 and height 300 give width 400.
                    pict(currentpict).Width = pict(currentpict).Height / pict_xyratio(currentpict)
                    MoverHorizontal.Left = pict(currentpict).Left + pict(currentpict).Width + PictureBox1.Left
                    MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
                    ToolStripStatusLabelXY.Text = "Size: " & Format(pict(currentpict).Width / 100, "0.000") & " x " & Format(pict(currentpict).Height / 100, "0.000") & " Inches"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MoverHorizontal_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverHorizontal.MouseUp
        Try
            drag_vertical = False
            drag_horizontal = False
            ' After a drag the other handle is recentered on the new edge.
            MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
            MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
            ToolStripStatusLabelXY.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MoverVertical_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MoverVertical.MouseUp
        Try
            drag_vertical = False
            drag_horizontal = False
            MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
            MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
            ToolStripStatusLabelXY.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Public Sub openimage(ByVal pictnr As Integer, ByVal newpict As Boolean)
        Try
            Dim pictwidth, pictheight As Integer
            Dim nrfound As Integer
            Dim found As Boolean = False
            ' A slot is free when its PictureBox is hidden, so Visible is the only record of which
            ' of the 24 slots are in use.
            If newpict = True And pictnr = -1 Then
                For nrfound = 0 To 23
                    If pict(nrfound).Visible = False Then
                        pictnr = nrfound
                        found = True
                        Exit For
                    End If
                Next
                If found = False Then
                    MessageBox.Show("Only 24 pictures can be added.", "Add Picture", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Dim fname As String = ""
            If newpict = True Then
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    fname = OpenFileDialog1.FileName
                Else
                    Exit Sub
                End If
            Else
                ' Restore reloads the original file for the same slot. This discards crops,
                ' ellipse, frames and red-eye changes but keeps the position, because Left and Top
                ' are only reset for a new picture.
                fname = pict_file(pictnr)
            End If
            Try
                ' For Mono: a 32-bit copy, as libgdiplus leaves a 24-bit image at its own size blank,
                ' at 96 dpi where the file records no resolution, which libgdiplus reads as 0.
                Using loaded As Image = System.Drawing.Image.FromFile(fname)
                    Dim copy As New Bitmap(loaded)
                    copy.SetResolution(If(loaded.HorizontalResolution = 0, 96, loaded.HorizontalResolution), If(loaded.VerticalResolution = 0, 96, loaded.VerticalResolution))
                    pict(pictnr).Image = copy
                End Using
            Catch ex As Exception
                MessageBox.Show("Invalid file.", "Add Picture", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' On-screen size is 100 pixels per inch of the image's physical size. Example: 3000 x
            ' 2000 pixels at 300 dpi gives 1000 x 667.
            pictwidth = pict(pictnr).Image.Width / pict(pictnr).Image.HorizontalResolution * 100
            pictheight = pict(pictnr).Image.Height / pict(pictnr).Image.VerticalResolution * 100
            Dim xratio, yratio As Single
            xratio = pictwidth / PictureBox1.Width
            yratio = pictheight / PictureBox1.Height
            ' If either side would exceed 90% of the page, both sides are scaled by the same
            ' factor. Example: 1000 wide on an 800 page gives ratio 1.25, so the size becomes 720
            ' x 480.
            If xratio > 0.9 Or yratio > 0.9 Then
                Dim ratio As Single = Math.Max(xratio, yratio)
                pictwidth = pictwidth / ratio * 0.9
                pictheight = pictheight / ratio * 0.9
            End If
            If newpict = True Then
                pict(pictnr).Left = 8 - PictureBox1.Left
                pict(pictnr).Top = 8 - PictureBox1.Top
            End If
            pict(pictnr).Width = pictwidth
            pict(pictnr).Height = pictheight
            pict(pictnr).SizeMode = PictureBoxSizeMode.StretchImage
            pict(pictnr).Visible = True
            ' Height divided by width. Both resize handles use it to keep the aspect ratio.
            pict_xyratio(pictnr) = pictheight / pictwidth
            pict_file(pictnr) = fname
            ' The handles are children of Panel1 while pictures are children of PictureBox1.
            ' Adding PictureBox1.Left/Top converts to Panel1 coordinates; the same conversion
            ' appears wherever the handles move.
            MoverHorizontal.Left = pict(pictnr).Left + pict(pictnr).Width + PictureBox1.Left
            MoverHorizontal.Top = pict(pictnr).Top + (pict(pictnr).Height / 2) + PictureBox1.Top
            MoverVertical.Left = pict(pictnr).Left + (pict(pictnr).Width / 2) + PictureBox1.Left
            MoverVertical.Top = pict(pictnr).Top + pict(pictnr).Height + PictureBox1.Top
            MoverHorizontal.Visible = True
            MoverVertical.Visible = True
            currentpict = pictnr
            pict(currentpict).BringToFront()
            stackcounter += 1
            pict_stacking(currentpict) = stackcounter
            Dim frm As New FormDisappearing
            Dim frmlabel As String = "Right-click on image object for many options.  Use drag handles to resize.  Move image."
            frm.Label1.Text = frmlabel
            frm.Top = Me.Top + 100
            frm.Left = Me.Left + Me.Width - 200
            frm.TimeInterval = 100
            frm.colorselection = Color.LightYellow
            frm.Show()
        Catch ex As Exception
            MessageBox.Show("Error Opening File.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub opentext(ByVal txtnr As Integer)
        Dim newtext As Boolean = False
        Try
            Dim found As Boolean = False
            Dim nrfound As Integer = -1
            If txtnr = -1 Then
                For nrfound = 0 To 23
                    If txt(nrfound).Visible = False Then
                        txtnr = nrfound
                        found = True
                        Exit For
                    End If
                Next
                ' With no free slot txtnr stays -1, and the If below skips everything.
                If found = False Then
                    MessageBox.Show("Only 24 text fields can be added.", "Add Text", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                newtext = True
            End If
            If txtnr >= 0 Then
                Dim frmtext As New FormText
                If text_font(txtnr) IsNot Nothing Then
                    frmtext.TextBoxDescr.Font = text_font(txtnr)
                End If
                If text_color(txtnr) <> Color.Empty Then
                    frmtext.TextBoxDescr.ForeColor = text_color(txtnr)
                End If
                frmtext.TextBoxDescr.Text = text_descr(txtnr)
                frmtext.ComboBoxAlignment.Items.Add("Left Adjust")
                frmtext.ComboBoxAlignment.Items.Add("Centered")
                frmtext.ComboBoxAlignment.Items.Add("Right Adjust")

                ' The alignment index selects Near, Center or Far both in this preview and in
                ' save.
                frmtext.ComboBoxAlignment.SelectedIndex = text_align(txtnr)
                frmtext.Tag = txtnr

                ' R+G+B ranges from 0 to 765. Above 638 (an average over about 212) the text is
                ' light, so the edit box switches to gray to keep it readable.
                Dim totalcolor As Integer = frmtext.TextBoxDescr.ForeColor.R + frmtext.TextBoxDescr.ForeColor.G + frmtext.TextBoxDescr.ForeColor.B
                If totalcolor > 638 Then
                    frmtext.TextBoxDescr.BackColor = Color.Gray
                Else
                    frmtext.TextBoxDescr.BackColor = Color.White
                End If
                frmtext.ShowDialog()
                ' A Tag of -1 after the dialog ends here without redrawing or selecting anything.
                If frmtext.Tag = -1 Then Exit Sub
                ' The preview is built from text_descr after the dialog closes. Empty or
                ' whitespace-only text creates no bitmap.
                Dim text = text_descr(txtnr).Trim()

                If text <> "" Then
                    Dim alignselection As Integer
                    Dim newbrush As SolidBrush
                    Dim newfont As Font
                    Dim formatstring As StringFormat
                    Dim gr As Graphics
                    gr = Me.CreateGraphics()
                    newfont = text_font(txtnr)
                    newbrush = New SolidBrush(text_color(txtnr))
                    Dim size As SizeF = gr.MeasureString(text, newfont)
                    ' The earlier bitmap for this slot is disposed before it is replaced, so
                    ' repeated edits don't keep old bitmaps.
                    If bmp(txtnr) IsNot Nothing Then
                        bmp(txtnr).Dispose()
                        bmp(txtnr) = Nothing
                    End If
                    ' A floor of 24 pixels keeps the object tall enough to click and drag.
                    If size.Height < 24 Then
                        size.Height = 24
                    End If
                    ' 32 bits, not 24: Mono's libgdiplus leaves a 24-bit image blank when the box
                    ' is drawn again after its outline changes.
                    bmp(txtnr) = New Bitmap(size.Width, size.Height, Drawing.Imaging.PixelFormat.Format32bppRgb)
                    gr.Dispose()
                    gr = Graphics.FromImage(bmp(txtnr))
                    ' Yellow marks text objects on screen only; save draws text on white.
                    gr.Clear(Color.Yellow)
                    formatstring = New StringFormat
                    alignselection = frmtext.ComboBoxAlignment.SelectedIndex
                    gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                    Select Case alignselection
                        Case 0
                            formatstring.Alignment = StringAlignment.Near
                            gr.DrawString(text, newfont, newbrush, 0, 0, formatstring)
                        Case 1
                            formatstring.Alignment = StringAlignment.Center
                            ' For Center the anchor is the middle of the bitmap, for Far its right
                            ' edge, so the text lines up inside the bitmap.
                            gr.DrawString(text, newfont, newbrush, (bmp(txtnr).Width / 2), 0, formatstring)
                        Case 2
                            formatstring.Alignment = StringAlignment.Far
                            gr.DrawString(text, newfont, newbrush, bmp(txtnr).Width, 0, formatstring)
                    End Select
                    txt(txtnr).Image = bmp(txtnr)
                    txt(txtnr).Width = bmp(txtnr).Width
                    txt(txtnr).Height = bmp(txtnr).Height
                    If newtext = True Then
                        txt(txtnr).Left = 8 - PictureBox1.Left
                        txt(txtnr).Top = 8 - PictureBox1.Top
                        txt(txtnr).BorderStyle = BorderStyle.FixedSingle
                    End If
                    txt(txtnr).Visible = True
                    gr.Dispose()
                End If
                currenttxt = txtnr
                txt(currenttxt).BringToFront()
                MoverHorizontal.Visible = False
                MoverVertical.Visible = False
                stackcounter += 1
                text_stacking(currenttxt) = stackcounter
                Dim frm As New FormDisappearing
                Dim frmlabel As String = "To edit, right-click text object.  Drag to desired location.  Saved result will be White, not Yellow"
                frm.Label1.Text = frmlabel
                frm.Top = Me.Top + 100
                frm.Left = Me.Left + Me.Width - 200
                frm.TimeInterval = 100
                frm.colorselection = Color.LightYellow
                frm.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Error Opening Text.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub rotate(ByVal rotation As Integer)
        Try
            Dim temp As Integer
            ' Mono's libgdiplus crashes when it turns an RGB bitmap without alpha, such as Crop and
            ' Red Eye Removal make, so a fresh 32-bit ARGB copy with the same resolution is turned.
            Dim copy As New Bitmap(pict(currentpict).Image)
            copy.SetResolution(pict(currentpict).Image.HorizontalResolution, pict(currentpict).Image.VerticalResolution)
            pict(currentpict).Image = copy
            Select Case rotation
                Case 90
                    pict(currentpict).Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case 180
                    pict(currentpict).Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case 270
                    pict(currentpict).Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select
            If rotation <> 180 Then
                ' A quarter turn swaps width and height, so the ratio is inverted and the box
                ' swapped to match. A half turn keeps both.
                pict_xyratio(currentpict) = 1 / pict_xyratio(currentpict)
                Dim oldwidth As Integer = pict(currentpict).Width
                pict(currentpict).Width = pict(currentpict).Height
                pict(currentpict).Height = oldwidth
                MoverHorizontal.Left = pict(currentpict).Left + pict(currentpict).Width + PictureBox1.Left
                MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
                MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
                MoverVertical.Top = pict(currentpict).Top + pict(currentpict).Height + PictureBox1.Top
            End If
            temp = pict_rotation(currentpict)
            temp += 90
            ' The stored angle wraps at 360; 270 + 90 becomes 0.
            If temp >= 360 Then temp -= 360
            pict_rotation(currentpict) = temp
        Catch ex As Exception

            Beep()
        End Try
    End Sub

    'textbox functions
    '==================================

    Dim txt(23) As PictureBox
    Dim dragText As Boolean = False
    Private Sub PictureBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseDown
        Try
            ' A right click is handled when the button comes up, in PictureBox3_MouseUp.
            If e.Button = MouseButtons.Right Then Exit Sub
            dragstart.X = e.X
            dragstart.Y = e.Y
            dragText = True
            selecttext(sender)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes the clicked text the current one, with its stacking. As for pictures, it gets its
    ''' outline in PictureBox3_MouseUp.
    ''' </summary>
    Private Sub selecttext(ByVal sender As Object)
        If currenttxt <> -1 AndAlso txt(currenttxt) IsNot sender Then txt(currenttxt).BorderStyle = BorderStyle.None
        If currentpict <> -1 Then pict(currentpict).BorderStyle = BorderStyle.None
        currenttxt = Array.IndexOf(txt, sender)
        txt(currenttxt).BringToFront()
        stackcounter += 1
        text_stacking(currenttxt) = stackcounter
        MoverHorizontal.Visible = False
        MoverVertical.Visible = False
    End Sub

    Private Sub PictureBox3_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseMove
        Try
            If e.Button <> MouseButtons.Left Then Exit Sub
            If currenttxt = -1 Then Exit Sub
            If dragText = False Then Exit Sub
            txt(currenttxt).Left = txt(currenttxt).Left + (e.X - dragstart.X)
            txt(currenttxt).Top = txt(currenttxt).Top + (e.Y - dragstart.Y)
            ToolStripStatusLabelXY.Text = "Location: " & txt(currenttxt).Left & " x " & txt(currenttxt).Top & " Pixels"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PictureBox3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox3.MouseUp
        dragText = False
        ' As for pictures, a right click makes the text current, either click outlines it, and a
        ' right click then opens the menu on it.
        If e.Button = MouseButtons.Right Then selecttext(sender)
        txt(currenttxt).BorderStyle = BorderStyle.FixedSingle
        If e.Button = MouseButtons.Right Then ContextMenuStripText.Show(txt(currenttxt), e.X, e.Y)
    End Sub

    Private Sub ButtonAddText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddText.Click
        opentext(-1)
    End Sub

    Private Sub ToolStripMenuItemPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPicture.Click
        openimage(currentpict, True)
    End Sub

    Private Sub ToolStripMenuItemRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRotate.Click
        rotate(90)
    End Sub

    Private Sub ToolStripMenuItemRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRemove.Click
        Try
            If MessageBox.Show("OK to remove the current picture?", "Remove Picture", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                pict(currentpict).Visible = False
                MoverHorizontal.Visible = False
                MoverVertical.Visible = False
                ' Clearing the slot's data means a later picture in this slot starts with no
                ' rotation, frame or stacking left over.
                pict_xyratio(currentpict) = Nothing
                pict_rotation(currentpict) = Nothing
                pict_stacking(currentpict) = Nothing
                pict_framecolor(currentpict) = Nothing
                pict_framethickness(currentpict) = Nothing
                pict_file(currentpict) = ""
                ' -1: no picture is current until a click on one makes it current again.
                currentpict = -1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItemEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEdit.Click
        opentext(currenttxt)
    End Sub

    Private Sub ToolStripMenuItemRemoveText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemRemoveText.Click
        Try
            If MessageBox.Show("OK to remove text " & vbCrLf & text_descr(currenttxt) & "?", "Remove Text", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                txt(currenttxt).Visible = False
                text_font(currenttxt) = Nothing
                text_color(currenttxt) = Color.Empty
                text_align(currenttxt) = Nothing
                text_descr(currenttxt) = ""
                text_stacking(currenttxt) = Nothing
                currenttxt = -1
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButtonLetter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonLetter.CheckedChanged
        pagesize = "letter"
        sizepage(pagesize)
        PictureBox1.Refresh()
    End Sub

    Private Sub RadioButtonA4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonA4.CheckedChanged
        pagesize = "a4"
        sizepage(pagesize)
        PictureBox1.Refresh()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
    End Sub

    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        pict_xyratio(currentpict) = 0
        pict_rotation(currentpict) = 0
        pict_stacking(currentpict) = 0
        pict_framethickness(currentpict) = 0
        openimage(currentpict, False)
    End Sub

    Public Sub crop(ByVal rect As Rectangle)
        Try
            Dim bitpict As System.Drawing.Bitmap
            Dim gr As Graphics
            Dim xdpi As Integer = pict(currentpict).Image.HorizontalResolution
            Dim ydpi As Integer = pict(currentpict).Image.VerticalResolution
            ' Display coordinates are scaled to image pixels. Example: a 3000-pixel-wide image
            ' shown at 750 gives factor 4, so a selection at x 100, 50 wide, reads source x 400,
            ' 200 wide.
            rect.X = rect.X * pict(currentpict).Image.Width / pict(currentpict).Width
            rect.Y = rect.Y * pict(currentpict).Image.Height / pict(currentpict).Height
            rect.Width = rect.Width * pict(currentpict).Image.Width / pict(currentpict).Width
            rect.Height = rect.Height * pict(currentpict).Image.Height / pict(currentpict).Height
            ' 32 bits for Mono, as in openimage.
            bitpict = New Bitmap(rect.Width, rect.Height, Drawing.Imaging.PixelFormat.Format32bppRgb)
            bitpict.SetResolution(xdpi, ydpi)
            gr = Graphics.FromImage(bitpict)
            gr.Clear(Color.White)
            Dim cropped As New Rectangle(0, 0, rect.Width, rect.Height)
            gr.DrawImage(pict(currentpict).Image, cropped, rect, GraphicsUnit.Pixel)
            ' The aspect ratio must follow the crop so that later resizing keeps the cropped
            ' shape.
            pict_xyratio(currentpict) = rect.Height / rect.Width
            pict(currentpict).Image = Nothing
            pict(currentpict).Image = bitpict
            ' The crop is shown at its physical size, not stretched to the old box. Example: 200
            ' pixels at 300 dpi display as 67.
            pict(currentpict).Width = bitpict.Width / bitpict.HorizontalResolution * 100
            pict(currentpict).Height = bitpict.Height / bitpict.VerticalResolution * 100
            MoverHorizontal.Left = pict(currentpict).Left + pict(currentpict).Width + PictureBox1.Left
            MoverHorizontal.Top = pict(currentpict).Top + (pict(currentpict).Height / 2) + PictureBox1.Top
            MoverVertical.Left = pict(currentpict).Left + (pict(currentpict).Width / 2) + PictureBox1.Left
            MoverVertical.Top = pict(currentpict).Top + pict(currentpict).Height + PictureBox1.Top
            gr.Dispose()
        Catch ex As Exception
            MessageBox.Show("Error Cropping.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CropToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CropToolStripMenuItem.Click
        pict(currentpict).Cursor = Cursors.Cross
        redeye_on = False
    End Sub

    Private Sub EllipseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EllipseToolStripMenuItem.Click
        Dim message As String = "OK to change the image into an ellipse?  You can later undo the conversion by selecting the Restore option."
        If MessageBox.Show(message, "Ellipse", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        Try
            Dim bitpict As System.Drawing.Bitmap
            Dim gr As Graphics
            Dim dstRect, srcrect As Rectangle
            Dim xdpi As Integer = pict(currentpict).Image.HorizontalResolution
            Dim ydpi As Integer = pict(currentpict).Image.VerticalResolution
            Dim ellipsepath As New System.Drawing.Drawing2D.GraphicsPath()
            ' The copy keeps the original size. It is cleared to white and the image is drawn back
            ' through an elliptical clip, so only the corners become white.
            bitpict = New Bitmap(pict(currentpict).Image)
            bitpict.SetResolution(xdpi, ydpi)
            gr = Graphics.FromImage(bitpict)
            gr.Clear(Color.White)
            srcrect = New Rectangle(0, 0, bitpict.Width, bitpict.Height)
            dstRect = New Rectangle(0, 0, bitpict.Width, bitpict.Height)
            ellipsepath.AddEllipse(srcrect)
            gr.SetClip(ellipsepath)
            gr.DrawImage(pict(currentpict).Image, dstRect, srcrect, GraphicsUnit.Pixel)
            pict(currentpict).Image = Nothing
            pict(currentpict).Image = bitpict
            gr.Dispose()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub dostacking()
        Try
            Array.Clear(stacking, 0, 49)
            Application.DoEvents()
            Dim counter As Integer = 0
            For nr As Integer = 0 To 23
                If pict(nr).Visible = True Then
                    ' The counter must come first in the string, because the sort order of the
                    ' whole string is the drawing order.
                    stacking(counter) = pict_stacking(nr) & nr.ToString & "P"
                    counter += 1
                End If
                If txt(nr).Visible = True Then
                    stacking(counter) = text_stacking(nr) & nr.ToString & "T"
                    counter += 1
                End If
            Next
            ' All counters start at 100000 and have the same six digits, so a string sort puts
            ' them in numeric order. Unused entries are Nothing, sort first and are skipped in
            ' save. The lowest counter is drawn first, so the most recently clicked object ends on
            ' top.
            Array.Sort(stacking)
        Catch ex As Exception
            MessageBox.Show("Error Stacking.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub save()
        Try
            SaveFileDialog1.Filter = "JPEG Files (*.jpg) | *.jpg"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.OverwritePrompt = True
            Dim filename As String = ""
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                filename = SaveFileDialog1.FileName
            Else
                Exit Sub
            End If
            Const multiply As Integer = 3  'scale up image for better resolution
            dostacking()
            Application.DoEvents()
            ' The page is shown at 100 pixels per inch and saved at 300. Letter 800 x 1050 becomes
            ' 2400 x 3150 pixels, A4 777 x 1119 becomes 2331 x 3357.
            Dim pic As New System.Drawing.Bitmap(PictureBox1.Width / 100 * 300, PictureBox1.Height / 100 * 300, Drawing.Imaging.PixelFormat.Format24bppRgb)
            Dim gr As Graphics
            gr = Graphics.FromImage(pic)
            gr.Clear(Color.White)

            Dim srcRect, dstRect As Rectangle
            Dim stack As String = ""
            Dim pictnr As Integer = -1
            Dim txtnr As Integer = -1
            Dim counter As Integer = 0
            ' The loop visits indices 0 through 48, the 49 entries of stacking. Nothing compares
            ' equal to "" in Visual Basic, so empty entries are skipped.
            Do
                stack = stacking(counter)
                If stack <> "" Then
                    If stack.EndsWith("P") Then
                        ' Each entry is a six-digit stack counter, then the slot number, then "P"
                        ' or "T", so the slot starts at index 6. Example: counter 100007 on
                        ' picture 12 gives "10000712P", Substring(6) gives "12P", and Val stops at
                        ' the letter to return 12.
                        pictnr = Val(stack.Substring(6))
                        srcRect = New Rectangle(0, 0, pict(pictnr).Image.Width, pict(pictnr).Image.Height)
                        ' Positions and sizes are page-relative because every picture is a child
                        ' of PictureBox1. Multiplying by 3 places them on the 300-per-inch bitmap.
                        ' The full source image is stretched into that rectangle, so no resolution
                        ' is lost to the screen size.
                        dstRect = New Rectangle(pict(pictnr).Left * multiply, pict(pictnr).Top * multiply, pict(pictnr).Width * multiply, pict(pictnr).Height * multiply)
                        gr.DrawImage(pict(pictnr).Image, dstRect, srcRect, GraphicsUnit.Pixel)
                    ElseIf stack.EndsWith("T") Then
                        txtnr = Val(stack.Substring(6))
                        Dim text = text_descr(txtnr).Trim()
                        If text <> "" Then
                            Dim alignselection As Integer
                            Dim newbrush As SolidBrush
                            Dim newfont As Font
                            Dim formatstring As StringFormat
                            ' Text is drawn again from its stored font, color and alignment
                            ' instead of copying the yellow preview bitmap. That is why the saved
                            ' text has a white background. The font size is tripled to match the
                            ' page scale.
                            newfont = New Font(text_font(txtnr).Name, text_font(txtnr).Size * multiply, text_font(txtnr).Style)
                            newbrush = New SolidBrush(text_color(txtnr))
                            Dim size As SizeF = gr.MeasureString(text, newfont)
                            formatstring = New StringFormat
                            alignselection = text_align(txtnr)
                            gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                            Select Case alignselection
                                Case 0
                                    formatstring.Alignment = StringAlignment.Near
                                    gr.DrawString(text, newfont, newbrush, txt(txtnr).Left * multiply, txt(txtnr).Top * multiply, formatstring)
                                Case 1
                                    formatstring.Alignment = StringAlignment.Center
                                    ' For Center the anchor is the middle of the text. Measuring
                                    ' with the scaled font gives Left*3 + width/2, and the text
                                    ' then starts at Left*3, just like the left-aligned case.
                                    gr.DrawString(text, newfont, newbrush, txt(txtnr).Left * multiply + size.Width / 2, txt(txtnr).Top * multiply, formatstring)
                                Case 2
                                    formatstring.Alignment = StringAlignment.Far
                                    gr.DrawString(text, newfont, newbrush, txt(txtnr).Left * multiply + size.Width, txt(txtnr).Top * multiply, formatstring)
                            End Select
                        End If
                    End If
                End If
                counter += 1
                If counter > 48 Then Exit Do
            Loop
            pic.Save(filename, Imaging.ImageFormat.Jpeg)
            pic.Dispose()
            gr.Dispose()
            MessageBox.Show("Page Saved.", "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Error Saving.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ButtonClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearAll.Click
        Try
            Dim message As String = "Are you sure you want to clear the screen?"
            Dim nr As Integer
            If MessageBox.Show(message, "Clear All", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                For nr = 0 To 23
                    If pict(nr).Visible = True Then
                        pict(nr).Image = Nothing
                        pict(nr).Visible = False
                    End If
                    If txt(nr).Visible = True Then
                        txt(nr).Image = Nothing
                        txt(nr).Visible = False
                    End If
                    ' Text preview bitmaps are disposed here. Picture images are only released
                    ' from their boxes.
                    If bmp(nr) IsNot Nothing Then
                        bmp(nr).Dispose()
                        bmp(nr) = Nothing
                    End If
                Next
                currentpict = -1
                currenttxt = -1
                Array.Clear(text_font, 0, 24)
                Array.Clear(text_descr, 0, 24)
                Array.Clear(text_color, 0, 24)
                Array.Clear(text_align, 0, 24)
                Array.Clear(text_stacking, 0, 24)
                Array.Clear(pict_xyratio, 0, 24)
                Array.Clear(pict_rotation, 0, 24)
                Array.Clear(pict_stacking, 0, 24)
                Array.Clear(pict_file, 0, 24)
                Array.Clear(pict_framecolor, 0, 24)
                Array.Clear(pict_framethickness, 0, 24)
                Array.Clear(stacking, 0, 49)
                ' Resetting to 100000 keeps the six-digit stacking prefix that save depends on.
                stackcounter = 100000
                MoverHorizontal.Visible = False
                MoverVertical.Visible = False

            End If
        Catch ex As Exception
            MessageBox.Show("Error Clearing.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        save()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        save()
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Dim message As String = "OK to cles the window?"
        If MessageBox.Show(message, "Close Window", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            End
        End If
    End Sub

    Public Sub redeye(ByVal rect As Rectangle)
        Dim red, green, blue, alpha As Integer
        Dim c As Color
        Dim xdpi As Integer = pict(currentpict).Image.HorizontalResolution
        Dim ydpi As Integer = pict(currentpict).Image.VerticalResolution
        Dim bitpict As Bitmap
        ' Image pixels per displayed pixel. The selection is in display coordinates and is
        ' multiplied by this to address the bitmap. The width factor is used for both axes because
        ' resizing keeps the aspect ratio.
        Dim percresolution As Single = pict(currentpict).Image.Width / pict(currentpict).Width
        ' Only a selection of up to 100 image pixels each way is accepted, so the recoloring stays
        ' on a single eye.
        If rect.Width * percresolution > 100 Or rect.Height * percresolution > 100 Then
            pict(currentpict).Cursor = Cursors.Hand
            Dim message As String = " Please outline only a SMALL rectangle of the red eye, one eye at one time.  Please select the option again. "
            MessageBox.Show(message, "Red Eye Removal", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Widened by one so the inclusive loop bounds (X + Width - 1) reach the last selected
        ' column and row.
        rect.Width += 1
        rect.Height += 1
        Dim threshold As Single = 1.55  'must be red by at least this much
        Dim eyeheight As Integer
        eyeheight = (rect.Height - 1) * percresolution
        Dim valley(100) As Single
        Dim yvalleycounter As Integer = 0
        Dim yratio As Single
        Try
            ' GetPixel and SetPixel work on this 32-bit copy (for Mono, as in openimage), not on
            ' the loaded image. Setting the resolution before drawing makes DrawImage copy pixel
            ' for pixel, because it scales by dpi.
            bitpict = New Bitmap(pict(currentpict).Image.Width, pict(currentpict).Image.Height, Drawing.Imaging.PixelFormat.Format32bppRgb)
            bitpict.SetResolution(xdpi, ydpi)
            Dim gr As Graphics = Graphics.FromImage(bitpict)
            gr.Clear(Color.White)
            gr.DrawImage(pict(currentpict).Image, 0, 0)
            gr.Dispose()
            'smooth the curve
            For i As Single = 1 To 50
                ' Builds a U-shaped profile from a quarter circle of radius 50. The values are
                ' about 80 at index 1, falling to 0 at index 50. Indices 50 to 99 mirror 0 to 49,
                ' and the ends are then forced to 100.
                Dim x As Single = (50 - Math.Sqrt(2500 - ((50 - i) * (50 - i))))
                valley(i) = x / 50 * 100
            Next
            For yvalleycounter = 50 To 99 Step 1
                valley(yvalleycounter) = valley(99 - yvalleycounter)
            Next
            valley(0) = 100
            valley(1) = 100
            valley(99) = 100
            valley(100) = 100
            yvalleycounter = 0
        Catch ex As Exception
        End Try

        Try
            For y As Integer = CInt(rect.Y * percresolution) To CInt(rect.Y * percresolution) + eyeheight
                ' The eyeheight + 1 rows are turned into an index 0 to 100 into valley. The top and
                ' bottom rows get a large inset and the middle rows almost none, so the area that
                ' is recolored is roughly round instead of the full rectangle.
                yratio = yvalleycounter / eyeheight * 100
                yvalleycounter += 1
                ' Example: eyeheight 90 at the top row gives 90 * 100 / 150 = 60, capped at half the
                ' width. In the middle row valley is near 0, so the whole width is processed.
                Dim maxdistance As Single = (eyeheight * valley(yratio)) / 150
                If maxdistance > (rect.Width * percresolution) / 2 Then
                    maxdistance = (rect.Width * percresolution) / 2
                End If
                For x As Integer = rect.X * percresolution + maxdistance To ((rect.X + rect.Width - 1) * percresolution) - maxdistance
                    c = bitpict.GetPixel(x, y)
                    red = c.R
                    green = c.G
                    blue = c.B
                    ' A pixel counts as red only if red is more than 1.55 times both green and
                    ' blue. Example: R200 G100 B80 qualifies, while R150 G100 B80 does not.
                    If (red > green * threshold) And (red > blue * threshold) Then
                        Dim redrange As Integer = 0
                        If red > green Then
                            redrange = red - green
                        ElseIf red > blue Then
                            redrange = red - blue
                        End If
                        If redrange > 0 Then
                            alpha = 255 - ((red + green + blue) / 3)
                            ' Red is lowered to the green value. Example: R200 G100 B80 becomes
                            ' R100. The first argument is 255 minus the average brightness, here
                            ' 128.
                            c = Color.FromArgb(alpha, red - redrange, green, blue)
                            bitpict.SetPixel(x, y, c)
                        End If
                    End If
                Next
            Next
            pict(currentpict).Image = Nothing
            pict(currentpict).Image = bitpict

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error removing red eye.  Please try again.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub RedEyeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedEyeToolStripMenuItem.Click
        pict(currentpict).Cursor = Cursors.Cross
        redeye_on = True
    End Sub

    Private Sub FrameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameToolStripMenuItem.Click
        frame(2) '2-4-6 for thickness
    End Sub

    Public Sub frame(ByVal thick As Integer)
        Try
            Dim frmframe As New FormFrame
            frmframe.ComboBoxColor.Items.Clear()
            frmframe.ComboBoxColor.Items.Add("Brown")
            frmframe.ComboBoxColor.Items.Add("Black")
            frmframe.ComboBoxColor.Items.Add("Blue")
            frmframe.ComboBoxColor.Items.Add("Green")
            frmframe.ComboBoxColor.Items.Add("Red")
            frmframe.ComboBoxThickness.Items.Clear()
            frmframe.ComboBoxThickness.Items.Add("Thin")
            frmframe.ComboBoxThickness.Items.Add("Medium")
            frmframe.ComboBoxThickness.Items.Add("Thick")
            frmframe.Tag = ""
            ' For an Integer array, Nothing equals 0, so unset slots read as Brown and Thin.
            If pict_framecolor(currentpict) = Nothing Then pict_framecolor(currentpict) = 0
            If pict_framethickness(currentpict) = Nothing Then pict_framethickness(currentpict) = 0
            frmframe.ComboBoxColor.SelectedIndex = pict_framecolor(currentpict)
            frmframe.ComboBoxThickness.SelectedIndex = pict_framethickness(currentpict)
            frmframe.ShowDialog()
            If frmframe.Tag <> "OK" Then Exit Sub
            ' Thickness is compared by list index (Thin 0, Medium 1, Thick 2). A frame is drawn on
            ' top of the earlier one, so a thinner one would leave the old frame showing.
            If pict_framethickness(currentpict) > frmframe.ComboBoxThickness.SelectedIndex Then
                MessageBox.Show("The frame size cannot be thinner than the current frame size.  You need to select Restore first.", "Picture Frame", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim bitpict As System.Drawing.Bitmap
            Dim gr As Graphics
            Dim xdpi As Integer = pict(currentpict).Image.HorizontalResolution
            Dim ydpi As Integer = pict(currentpict).Image.VerticalResolution
            bitpict = New Bitmap(pict(currentpict).Image)
            bitpict.SetResolution(xdpi, ydpi)
            gr = Graphics.FromImage(bitpict)
            Dim colorselection As Color
            Select Case frmframe.ComboBoxColor.SelectedIndex
                Case 0
                    colorselection = Color.FromArgb(255, 90, 45, 45)
                Case 1
                    colorselection = Color.Black
                Case 2
                    colorselection = Color.DarkBlue
                Case 3
                    colorselection = Color.DarkGreen
                Case 4
                    colorselection = Color.DarkRed
            End Select
            Select Case frmframe.ComboBoxThickness.SelectedIndex
                Case 0
                    thick = 2
                Case 1
                    thick = 4
                Case 2
                    thick = 6
            End Select
            ' Frame width in image pixels for 2, 4 or 6 hundredths of an inch, so it looks the
            ' same at any dpi. Example: Thin at 300 dpi gives 6.
            Dim thickness As Integer = (thick * xdpi) / 100
            Dim drawpen As New Pen(colorselection, thickness * 2)
            ' The pen is twice the inset and centered on the inset rectangle, so it covers a band
            ' from the image edge to 2 x thickness inward. The image size does not grow.
            Dim destRect As New Rectangle(thickness, thickness, bitpict.Width - (thickness + thickness), bitpict.Height - (thickness + thickness))
            gr.DrawRectangle(drawpen, destRect)
            ' Frames wider than 7 pixels get a 1-pixel gray line along the middle of the band.
            If thickness > 7 Then
                drawpen = New Pen(Color.Gray, 1)
                gr.DrawRectangle(drawpen, destRect)
            End If
            pict(currentpict).Image = Nothing
            pict(currentpict).Image = bitpict
            gr.Dispose()
            pict_framecolor(currentpict) = frmframe.ComboBoxColor.SelectedIndex
            pict_framethickness(currentpict) = frmframe.ComboBoxThickness.SelectedIndex
        Catch ex As Exception
        End Try
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        Try
            Dim filename As String = ""
            filename = Application.StartupPath & "\Help_ObvodorAlbum.pdf"
            Dim prc As New System.Diagnostics.Process
            prc.StartInfo.FileName = filename
            ' Starting a file path opens the document in the program registered for its type.
            prc.Start()
            prc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub OtherSoftwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherSoftwareToolStripMenuItem.Click
        Try
            Dim website As String = "http://www.daldanor.example"
            Dim prc As New System.Diagnostics.Process
            prc.StartInfo.FileName = website
            prc.Start()
            prc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Other Software", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim message As String = applicationname & vbCrLf & "Version " & Application.ProductVersion
        message &= vbCrLf & vbCrLf & "Copyright 2007-2008 Daldanor Inc and J. Selrenix.  All Rights Reserved."
        message &= vbCrLf & "Supplied AS IS without any warranties or liabilities."
        message &= vbCrLf & vbCrLf & "www.daldanor.example"
        MessageBox.Show(message, "About", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonOtherSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOtherSoftware.Click
        Try
            Dim website As String = "http://www.daldanor.example"
            Dim prc As New System.Diagnostics.Process
            prc.StartInfo.FileName = website
            prc.Start()
            prc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Other Software", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub LinkLabelOptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOptions.LinkClicked
        Dim message As String = "Right-click on the image and text objects for many available options, such as " & _
        "Restore, Rotate, Crop, Frames, Ellipse, Red Eye Removal, Remove, text Edit..."
        MessageBox.Show(message, "Options", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        Dim widthpixels As String
        ' 100 pixels per inch and 2.54 cm per inch. Example: 250 pixels is 2.500 inches, 6.35 cm.
        widthpixels = "Width: " & pict(currentpict).Width & " Pixels  " & Format(pict(currentpict).Width / 100, "0.000") & " Inches  " & Format((pict(currentpict).Width / 100) * 2.54, "0.00") & " cm"
        Dim heightpixels As String
        heightpixels = "Height: " & pict(currentpict).Height & " Pixels  " & Format(pict(currentpict).Height / 100, "0.000") & " Inches  " & Format((pict(currentpict).Height / 100) * 2.54, "0.00") & " cm"
        Dim leftpixels As String
        leftpixels = "Left: " & pict(currentpict).Left & " Pixels  " & Format(pict(currentpict).Left / 100, "0.000") & " Inches  " & Format((pict(currentpict).Left / 100) * 2.54, "0.00") & " cm"
        Dim toppixels As String
        toppixels = "Top: " & pict(currentpict).Top & " Pixels  " & Format(pict(currentpict).Top / 100, "0.000") & " Inches  " & Format((pict(currentpict).Top / 100) * 2.54, "0.00") & " cm"
        Dim message As String = "Image Information" & vbCrLf & vbCrLf & widthpixels & vbCrLf & heightpixels & vbCrLf & _
        leftpixels & vbCrLf & toppixels
        MessageBox.Show(message, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
