' Lets the user load a picture, mark a rectangle on it by dragging or by typing coordinates, copy
' that region into a second picture box, and save the copy. The mouse handlers and the crop and
' draw buttons share the crop fields and pen, so a rectangle must be marked before cropping.
' Coordinates are in the picture box's own pixels, not the image's, because cropping first scales
' the image to the box size. Only the cropped result in pbCrop can be saved.
Imports System.ComponentModel
Imports System.Media
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Tool Button Events "
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim OpenFileDialog As New OpenFileDialog
            OpenFileDialog.Filter = "Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg"
            If OpenFileDialog.ShowDialog() = DialogResult.OK Then
                ' The previous image is kept until the new one loads, so a failed load leaves it
                ' showing; it is disposed only after the box stops using it.
                Dim oldImage As Image = p.Image
                p.Image = Image.FromFile(OpenFileDialog.FileName, True)
                If Not oldImage Is Nothing Then oldImage.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' pbCrop only gets an image from btnCrop, so this blocks saving before any crop has
            ' been made.
            If pbCrop.Image Is Nothing Then
                MessageBox.Show("You have not edited the original image. There is no new image to save.", " Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim SaveFileDialog As New SaveFileDialog
            SaveFileDialog.Filter = "Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg"
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                ' The ending picks the format whatever its case; any other ending is saved as JPEG.
                If SaveFileDialog.FileName.EndsWith("bmp", StringComparison.OrdinalIgnoreCase) Then
                    pbCrop.Image.Save(SaveFileDialog.FileName, Imaging.ImageFormat.Bmp)
                ElseIf SaveFileDialog.FileName.EndsWith("gif", StringComparison.OrdinalIgnoreCase) Then
                    pbCrop.Image.Save(SaveFileDialog.FileName, Imaging.ImageFormat.Gif)
                Else
                    pbCrop.Image.Save(SaveFileDialog.FileName, Imaging.ImageFormat.Jpeg)
                End If
                SaveFileDialog.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selection origin and size in picture-box pixels, set by the mouse handlers or the draw
    ''' button and read by btnCrop.
    ''' </summary>
    Dim cropBitmap As Bitmap
    Dim cropX As Integer
    Dim cropY As Integer
    Dim cropWidth As Integer
    Dim cropHeight As Integer
    ''' <summary>
    ''' The pen settings are read only when a pen is created on mouse down or draw, so changes take
    ''' effect from the next selection. A size of 0 draws a one-pixel line.
    ''' </summary>
    Public cropPen As Pen
    Public cropPenSize As Integer = 0
    Public cropDashStyle As DashStyle = DashStyle.Solid
    Public cropPenColor As Color = Color.Aquamarine
    Private Sub btnCrop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCrop.Click
        Try
            ' Dragging left or upward leaves a negative width, which is rejected here in the same
            ' way as no selection.
            If cropWidth < 1 Then
                MessageBox.Show("You need to first select what portion of the image to crop.", " No cropping Cordinates!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim destRect As New Rectangle(cropX, cropY, cropWidth, cropHeight)

            ' Scaling the image to the box size makes the selection coordinates match this bitmap.
            ' For example, with an 800x600 image in a 400x300 box, a selection at (10,20) sized
            ' 100x50 copies that patch of the halved image, not of the original.
            Dim sourceBitmap As Bitmap = New Bitmap(p.Image, p.Width, p.Height)
            cropBitmap = New Bitmap(cropWidth, cropHeight)
            Dim grap As Graphics = Graphics.FromImage(cropBitmap)
            ' destRect serves as the source region and is drawn at the new bitmap's origin, so
            ' cropBitmap holds exactly the selection.
            grap.DrawImage(sourceBitmap, 0, 0, destRect, GraphicsUnit.Pixel)
            grap.Dispose()
            sourceBitmap.Dispose()
            ' The old crop is disposed only after pbCrop points at the new bitmap.
            Dim oldCrop As Image = pbCrop.Image
            pbCrop.Image = cropBitmap
            If Not oldCrop Is Nothing Then oldCrop.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " PictureBox Events "
    Private Sub p_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                cropX = e.X
                cropY = e.Y
                ' Each press builds a fresh pen from the public settings and releases the previous
                ' one.
                If Not cropPen Is Nothing Then cropPen.Dispose()
                cropPen = New Pen(cropPenColor, cropPenSize)
                cropPen.DashStyle = cropDashStyle
                Me.Cursor = Cursors.Cross
            End If
            ' Repainting wipes any rectangle drawn earlier through CreateGraphics.
            p.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub p_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p.MouseMove
        Try
            If p.Image Is Nothing Then
                Exit Sub
            End If
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Shapes drawn through CreateGraphics are not kept, so repainting first leaves
                ' only the current rectangle visible.
                p.Refresh()
                ' For example, a press at (30,40) with the pointer now at (130,90) gives a width
                ' of 100 and a height of 50.
                cropWidth = e.X - cropX
                cropHeight = e.Y - cropY
                Using cropGraphics As Graphics = p.CreateGraphics
                    cropGraphics.DrawRectangle(cropPen, cropX, cropY, cropWidth, cropHeight)
                End Using
                ' The text boxes mirror the selection so the draw button can read edited values
                ' back.
                txtX.Text = cropX
                txtY.Text = cropY
                txtWidth.Text = cropWidth
                txtHeight.Text = cropHeight

            End If
            GC.Collect()
        Catch ex As Exception
            ' Errors whose Err number is 5 are dropped silently so dragging goes on without a
            ' message box.
            If Err.Number = 5 Then
                Exit Sub
            Else
                MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub p_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles p.MouseUp
        Try
            ' Only the cursor is reset; the selection stays in the crop fields for btnCrop.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub btnDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDraw.Click
        Try
            ' Convert.ToInt32 throws on non-numeric text, and the catch shows the message; fields
            ' assigned before the failing box keep their new values.
            cropX = Convert.ToInt32(txtX.Text)
            cropY = Convert.ToInt32(txtY.Text)
            cropWidth = Convert.ToInt32(txtWidth.Text)
            cropHeight = Convert.ToInt32(txtHeight.Text)
            p.Refresh()
            Dim myGraphics As Graphics = p.CreateGraphics
            cropPen = New Pen(cropPenColor, cropPenSize)
            cropPen.DashStyle = cropDashStyle
            myGraphics.DrawRectangle(cropPen, cropX, cropY, cropWidth, cropHeight)
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub p_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles p.Click

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the link with the system's default handler for web addresses.
        System.Diagnostics.Process.Start("http://www.vendor.example/?mt_crop")
    End Sub

    Public c As Cursors

End Class
