<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 created and shown as the program does it, with the module's slots reset, and the
''' modal windows it opens answered in turn by the actions a test queues.
''' </summary>
Friend Class Page
    Implements IDisposable

    Public ReadOnly Form As Form1
    Public Shared ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "album-tests")).FullName
    ''' <summary>"Caption: text" of every message box the program showed, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private WithEvents watcher As New Timer With {.Interval = 50}

    Public Sub New()
        For Each arr As Array In New Array() {text_font, text_descr, text_color, text_align, text_stacking, pict_xyratio, pict_rotation, pict_stacking, pict_file, pict_framecolor, pict_framethickness}
            Array.Clear(arr, 0, arr.Length)
        Next
        currentpict = -1
        currenttxt = -1
        Form = New Form1
        ' Mono's open dialog draws thumbnails of the *.jpg files it lists and can hang when it
        ' closes before they are done, so it opens where the tests' pictures are not *.jpg.
        Form.OpenFileDialog1.InitialDirectory = Folder
        Form.SaveFileDialog1.InitialDirectory = Folder
        Form.Show()
        watcher.Start()
    End Sub

    Public Function Pict(ByVal nr As Integer) As PictureBox
        Return CType(Field("pict"), PictureBox())(nr)
    End Function

    Public Function Txt(ByVal nr As Integer) As PictureBox
        Return CType(Field("txt"), PictureBox())(nr)
    End Function

    Public Function Field(ByVal name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
    End Function

    ''' <summary>Queues the answer to the next modal window the program opens.</summary>
    Public Sub Answer(ByVal act As Action(Of Form))
        answers.Enqueue(act)
    End Sub

    Public Sub AnswerButton(ByVal text As String)
        Answer(Sub(f) Click(f, text))
    End Sub

    ''' <summary>Types a path into Mono's open or save dialog and confirms it.</summary>
    Public Sub AnswerFile(ByVal path As String)
        Answer(Sub(f)
                   Dim name = All(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   name.Text = path
                   Click(f, If(All(f).Any(Function(c) c.Text = "Save"), "Save", "Open"))
               End Sub)
    End Sub

    Public Shared Sub Click(ByVal f As Form, ByVal text As String)
        CType(All(f).First(Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text), Button).PerformClick()
    End Sub

    Public Shared Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Private Sub watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is Form Or TypeOf f Is FormDisappearing Or Not f.Visible Then Continue For
            Dim text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then Messages.Add(f.Text & ": " & CStr(text.GetValue(f)))
            ' A window no test asked for is closed, so that the test goes on and fails.
            If answers.Count > 0 Then answers.Dequeue()(f) Else f.Close()
            Exit For
        Next
    End Sub

    ''' <summary>Raises an event of a control, as the user's action on the screen would.</summary>
    Public Shared Sub Raise(ByVal ctrl As Control, ByVal method As String, ByVal args As EventArgs)
        ctrl.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {args.GetType()}, Nothing).Invoke(ctrl, New Object() {args})
    End Sub

    Public Shared Sub Mouse(ByVal ctrl As Control, ByVal kind As String, ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer)
        Raise(ctrl, "OnMouse" & kind, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>Presses the left button at one point, moves to another and lets go.</summary>
    Public Shared Sub Drag(ByVal ctrl As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Mouse(ctrl, "Down", MouseButtons.Left, x1, y1)
        Mouse(ctrl, "Move", MouseButtons.Left, x2, y2)
        Mouse(ctrl, "Up", MouseButtons.Left, x2, y2)
    End Sub

    ''' <summary>A right click: the button goes down and comes up again.</summary>
    Public Shared Sub RightClick(ByVal ctrl As Control)
        Mouse(ctrl, "Down", MouseButtons.Right, 5, 5)
        Mouse(ctrl, "Up", MouseButtons.Right, 5, 5)
    End Sub

    ''' <summary>Lets the program's own timers and paint messages run for a while.</summary>
    Public Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until = DateTime.Now.AddMilliseconds(milliseconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Writes a JPEG of the given size and resolution, its left half drawn in one colour and its
    ''' right half in another.
    ''' </summary>
    Public Shared Function Jpeg(ByVal width As Integer, ByVal height As Integer, ByVal dpi As Integer, ByVal left As Color, ByVal right As Color) As String
        Dim path = IO.Path.Combine(Folder, Guid.NewGuid().ToString() & ".jpeg")
        Using b As New Bitmap(width, height), g = Graphics.FromImage(b), ms As New MemoryStream
            g.Clear(left)
            g.FillRectangle(New SolidBrush(right), width \ 2, 0, width - width \ 2, height)
            b.Save(ms, Imaging.ImageFormat.Jpeg)
            Dim bytes = ms.ToArray()
            ' Mono's encoder leaves the JFIF density unset (units 0, 1:1), so the dots per inch
            ' are written into the header here; dpi 0 leaves the file recording none.
            If dpi > 0 Then
                bytes(13) = 1
                bytes(14) = CByte(dpi >> 8) : bytes(15) = CByte(dpi And 255)
                bytes(16) = bytes(14) : bytes(17) = bytes(15)
            End If
            File.WriteAllBytes(path, bytes)
        End Using
        Return path
    End Function

    ''' <summary>Places a picture through Add Picture and its open dialog.</summary>
    Public Function AddPicture(ByVal path As String) As PictureBox
        AnswerFile(path)
        Form.ButtonAddPicture.PerformClick()
        Return Pict(currentpict)
    End Function

    ''' <summary>Makes a text object through Add Text and FormText.</summary>
    Public Function AddText(ByVal text As String) As PictureBox
        Answer(Sub(f)
                   CType(f, FormText).TextBoxDescr.Text = text
                   Click(f, "OK")
               End Sub)
        Form.ButtonAddText.PerformClick()
        Return Txt(currenttxt)
    End Function

    ''' <summary>Whether a pixel is within a JPEG's error of the given colour.</summary>
    Public Shared Function Near(ByVal actual As Color, ByVal expected As Color) As Boolean
        Return Math.Abs(CInt(actual.R) - expected.R) < 40 AndAlso Math.Abs(CInt(actual.G) - expected.G) < 40 AndAlso Math.Abs(CInt(actual.B) - expected.B) < 40
    End Function

    Public Shared Function PixelOf(ByVal pic As PictureBox, ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(pic.Image, Bitmap).GetPixel(x, y)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        watcher.Stop()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
    End Sub
End Class
