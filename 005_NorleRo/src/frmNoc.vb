' Shows a logo picture that jumps to random spots on the screen until the form is clicked. On load
' it looks for logo.jpg, then logo.png, in the program's folder, scales it with ResizeImage to a
' 150-pixel-high box and centres it across the width of the first screen's working area. It then
' starts Timer1, and each tick moves picLogo to a new random location. If neither file exists the
' picture box is hidden, but the timer still starts.
Imports CalriTro

Public Class frmNoc

    Private Sub frmNoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Scales by the smaller of the two width and height ratios so the whole image fits inside
    ''' size; for example, 600x300 into 200x150 gives ratios 0.333 and 0.5, so 0.333 is used and the
    ''' result is 200x100. Without preserveAspectRatio the image is stretched to exactly size. The
    ''' caller owns the returned bitmap.
    ''' </summary>
    Function ResizeImage(ByVal image As Image, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = size.Width / originalWidth
            Dim percentHeight As Single = size.Height / originalHeight
            Dim percent As Single = CType(IIf(percentHeight < percentWidth, percentHeight, percentWidth), Single)
            newWidth = CType(originalWidth * percent, Integer)
            newHeight = CType(originalHeight * percent, Integer)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Dim graphicsHandle As Graphics = Graphics.FromImage(newImage)
        graphicsHandle.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        ' Only the Graphics object is disposed here; the new bitmap stays alive and is returned.
        graphicsHandle.Dispose()
        Return newImage
    End Function

 

    Private Sub frmNoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim mainrect As Rectangle = Screen.AllScreens(0).WorkingArea

         
        Dim bLogo As Boolean = False

        Dim img As Image
        If System.IO.File.Exists(Application.StartupPath & "\logo.jpg") Then
            img = Image.FromFile(Application.StartupPath & "\logo.jpg")
            bLogo = True
        ElseIf System.IO.File.Exists(Application.StartupPath & "\logo.png") Then
            img = Image.FromFile(Application.StartupPath & "\logo.png")
            bLogo = True
        Else
            Me.picLogo.Visible = False
        End If

        If bLogo Then
            picLogo.Height = 150

            ' The box's current width and the fixed 150 height set the limits the logo must fit
            ' within.
            Dim img1 As Image = ResizeImage(img, New Size(picLogo.Width, picLogo.Height))
            ' Image.FromFile keeps the file open until the image is disposed, so the original is
            ' released once the scaled copy exists.
            img.Dispose()
            ' The box is narrowed to the scaled width so the centring below uses the logo's real
            ' width.
            picLogo.Width = img1.Width

            picLogo.Left = (mainrect.Width - img1.Width) \ 2

            picLogo.Image = img1
        End If

        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Math.Max keeps the upper bound at 2 or more, so the Random.Next(1, max) calls below
        ' can't get a bound below their minimum when the logo is wider or taller than the screen.
        Dim maxX As Int32 = Math.Max(2, Screen.PrimaryScreen.Bounds.Width - picLogo.Width)
        Dim maxY As Int32 = Math.Max(2, Screen.PrimaryScreen.Bounds.Height - picLogo.Height)

        Dim rnd As New Random

        ' Random.Next excludes the upper bound, so each coordinate falls in 1 to screen size minus
        ' logo size minus 1.
        picLogo.Location = New Point(rnd.Next(1, maxX), rnd.Next(1, maxY))
        Me.Refresh()
    End Sub
End Class
