' One test a job of frmMain (../shared/JOBS.md), through the form as the program creates it.
' Modal dialogs and message boxes are answered by a timer that ticks inside their loop.
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each Fact, so every test gets its own form,
    ''' shown and starting from its initial state.
    ''' </summary>
    Private ReadOnly form As New TelmeBex.frmMain()
    ''' <summary>
    ''' This random folder under the temp path is created in the constructor and deleted along with
    ''' its files in Dispose, so files written by one test never meet another's.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Closes a window without answering. Answer uses it for any window beyond the given replies,
    ''' and tests also pass it as an explicit reply to close a message box.
    ''' </summary>
    Private Shared ReadOnly Dismiss As Action(Of Form) = Sub(box) box.Close()

    Public Sub New()
        Directory.CreateDirectory(folder)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(folder, True)
    End Sub

    ' Raises a control's event the way Windows Forms does, through its protected On... method.
    Private Shared Sub Raise(control As Control, name As String, e As EventArgs)
        ' Only an On method whose single parameter is exactly the argument's runtime type is
        ' found, so a MouseEventArgs reaches OnMouseDown(MouseEventArgs). If no such method
        ' exists, Invoke is called on Nothing and throws.
        control.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic,
            Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    Private Sub Press(name As String, x As Integer, y As Integer)
        ' The press is a single left-button click with no wheel movement, at coordinates relative
        ' to the picture box p rather than the form.
        Raise(form.p, name, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ' Clicks the button and hands each modal window that it opens to the next reply (one more is
    ' dismissed); returns their captions.
    Private Function Answer(button As Button, ParamArray replies() As Action(Of Form)) As String()
        Dim captions As New List(Of String)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' This takes the newest open form that is neither the main form nor the one
                ' already answered. Without that check, a tick arriving while a window is still
                ' closing would record it twice.
                Dim modal = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f IsNot form AndAlso f IsNot answered)
                If modal Is Nothing Then Exit Sub
                answered = modal
                captions.Add(modal.Text)
                ' With two replies, the first window gets replies(0), the second replies(1), and a
                ' third is dismissed.
                If captions.Count > replies.Length Then Dismiss(modal) Else replies(captions.Count - 1)(modal)
            End Sub
        timer.Start()
        ' Raise returns only when the click handler ends. The timer ticks inside each modal loop
        ' that the handler opens, so every window has been answered by then.
        Raise(button, "Click", EventArgs.Empty)
        timer.Dispose()
        Return captions.ToArray()
    End Function

    ' Types the file name into a file dialog and confirms it.
    Private Shared Function Typing(file As String) As Action(Of Form)
        Return Sub(dialog)
                   ' This walks the dialog's whole control tree with an explicit stack and fills
                   ' every combo box whose DropDown style lets text be typed.
                   Dim controls As New Stack(Of Control)({dialog})
                   Do
                       Dim control = controls.Pop()
                       Dim box = TryCast(control, ComboBox)
                       If box IsNot Nothing AndAlso box.DropDownStyle = ComboBoxStyle.DropDown Then box.Text = file
                       For Each child As Control In control.Controls
                           controls.Push(child)
                       Next
                   Loop While controls.Count > 0
                   ' A dialog without an AcceptButton would throw here.
                   dialog.AcceptButton.PerformClick()
               End Sub
    End Function

    ' A picture whose left half is red and right half blue.
    Private Shared Function TwoColours() As Bitmap
        Dim picture As New Bitmap(100, 100)
        Using g = Graphics.FromImage(picture)
            g.Clear(Color.Blue)
            ' Red covers x 0 to 49 and blue covers x 50 to 99.
            g.FillRectangle(Brushes.Red, 0, 0, 50, 100)
        End Using
        Return picture
    End Function

    ' Drags a selection 40 wide and 20 high across the middle of the two-colour picture.
    Private Sub SelectAcrossTheMiddle()
        form.p.Image = TwoColours()
        ' Dragging from middle-20 to middle+20 and from y 10 to 30 gives the 40 by 20 rectangle,
        ' centred on the picture box.
        Dim middle = form.p.Width \ 2
        Press("MouseDown", middle - 20, 10)
        Press("MouseMove", middle + 20, 30)
        Press("MouseUp", middle + 20, 30)
    End Sub

    Private Sub AssertCropIsRedThenBlue()
        Dim crop As Bitmap = form.pbCrop.Image
        Assert.Equal(New Size(40, 20), crop.Size)
        Assert.Equal(Color.Red.ToArgb(), crop.GetPixel(5, 10).ToArgb())
        ' Pixel 5 falls left of the crop's middle and pixel 35 right of it, one on each colour.
        Assert.Equal(Color.Blue.ToArgb(), crop.GetPixel(35, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub StartShowsTheSamplePictureAndIcon()
        Assert.Equal("TelmeBex", form.Text)
        Assert.Equal(New Size(344, 264), form.p.Image.Size)
        Assert.NotNull(form.Icon)
        Assert.Null(form.pbCrop.Image)
    End Sub

    <Fact>
    Public Sub OpenLoadsAnImageAndReportsAFileThatIsNone()
        Dim picture = Path.Combine(folder, "picture.bmp")
        TwoColours().Save(picture, ImageFormat.Bmp)
        Assert.Equal({"Open"}, Answer(form.btnOpen, Typing(picture)))
        Assert.Equal(New Size(100, 100), form.p.Image.Size)

        Dim before = form.p.Image
        Dim text = Path.Combine(folder, "text.jpg")
        File.WriteAllText(text, "not a picture")
        ' A text file named .jpg cannot load as an image, so an " Error" box follows the Open
        ' dialog and is closed. The previous image object stays in place.
        Assert.Equal({"Open", " Error"}, Answer(form.btnOpen, Typing(text), Dismiss))
        Assert.Same(before, form.p.Image)
    End Sub

    <Fact>
    Public Sub SelectShowsTheRectangleWithACrossCursor()
        Press("MouseDown", 50, 40)
        Assert.Equal(Cursors.Cross, form.Cursor)
        Press("MouseMove", 150, 100)
        ' A drag from (50, 40) to (150, 100) shows the start point and the differences, 100 and
        ' 60.
        Assert.Equal({"50", "40", "100", "60"}, {form.txtX.Text, form.txtY.Text, form.txtWidth.Text, form.txtHeight.Text})
        Press("MouseUp", 150, 100)
        Assert.Equal(Cursors.Default, form.Cursor)
    End Sub

    <Fact>
    Public Sub CropTakesTheSelectionOfTheStretchedPicture()
        ' Cropping with no selection shows one message and leaves pbCrop empty.
        Assert.Equal({" No cropping Cordinates!"}, Answer(form.btnCrop))
        Assert.Null(form.pbCrop.Image)

        SelectAcrossTheMiddle()
        Assert.Empty(Answer(form.btnCrop))
        AssertCropIsRedThenBlue()
    End Sub

    <Fact>
    Public Sub SaveWritesTheFormatThatTheNameEndsIn()
        ' Saving before any crop exists shows " Error", which the default reply closes.
        Assert.Equal({" Error"}, Answer(form.btnSave))

        SelectAcrossTheMiddle()
        Answer(form.btnCrop)
        ' The upper-case .BMP entry checks that the extension is matched regardless of case.
        For Each saved In {("crop.bmp", ImageFormat.Bmp), ("crop.gif", ImageFormat.Gif), ("crop.jpg", ImageFormat.Jpeg), ("crop.BMP", ImageFormat.Bmp)}
            Dim file = Path.Combine(folder, saved.Item1)
            Assert.Equal({"Save As"}, Answer(form.btnSave, Typing(file)))
            ' The Using block frees each file before Dispose deletes the folder.
            Using written = Image.FromFile(file)
                Assert.Equal(saved.Item2.Guid, written.RawFormat.Guid)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub DrawTakesTheTypedRectangleForTheNextCrop()
        form.p.Image = TwoColours()
        ' These typed values match the drag in SelectAcrossTheMiddle, so the same crop check
        ' holds.
        form.txtX.Text = (form.p.Width \ 2 - 20).ToString()
        form.txtY.Text = "10"
        form.txtWidth.Text = "40"
        form.txtHeight.Text = "20"
        Assert.Empty(Answer(form.btnDraw))
        Assert.Empty(Answer(form.btnCrop))
        AssertCropIsRedThenBlue()

        ' Draw answers a width that is not a number with an " Error" box.
        form.txtWidth.Text = "wide"
        Assert.Equal({" Error"}, Answer(form.btnDraw))
    End Sub
End Class
