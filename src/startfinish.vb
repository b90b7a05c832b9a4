' A control that, on load, picks a random image resource and starts a background thread sliding
' itself left toward the X position in ZipStop, with each move marshalled onto the UI thread.
' ZipThread is shared state: each StartMoving call replaces it, so any older loop sees it is no
' longer current and exits. SetImgOpacity returns a new bitmap whose alpha is scaled.
Imports System.Drawing.Imaging

Public Class startfinish

    Sub New()

        InitializeComponent()
    End Sub
    Public ZipTimeout As Integer = 1

    ''' <summary>
    ''' Each ZipToStop loop compares this field with its own thread on every pass.
    ''' </summary>
    Private ZipThread As System.Threading.Thread
    Public ZipStop As Object = 0

    Private pbimg As Image

    Private Sub ZipPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.Opaque, False)

        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)

        Dim r As New Random
        ' Next(1, 10) yields 1 to 9, so the lookup name is "_1" through "_9".
        pbimg = My.Resources.ResourceManager.GetObject("_" & r.Next(1, 10))


        StartMoving()

        ' Centres the label horizontally in Panel1, for example a panel 300 wide and a label 100
        ' wide give X = 100.
        Label1.Location = New Point(Panel1.Width / 2 - Label1.Width / 2, Label1.Location.Y)
    End Sub
    Public Sub StartMoving()
        ZipThread = New Threading.Thread(
        AddressOf ZipToStop
      )
        ZipThread.IsBackground = True
        ZipThread.Start()
    End Sub
    Public Sub ZipToStop()

        ' Steps 2 pixels left per pass, each on the form's thread, until X is no longer above ZipStop or a newer StartMoving takes over;
        ' the stop may sit below -200, so the panel is disposed on the way and the loop ends.
        While ZipThread Is Threading.Thread.CurrentThread AndAlso Not IsDisposed AndAlso Location.X > ZipStop
            Invoke(Sub()
                       Location = New Point(Location.X - 2, Location.Y)
                       If Location.X <= -200 Then Me.Dispose()
                   End Sub)
        End While


    End Sub
    Public Function SetImgOpacity(ByVal imgPic As Image, ByVal imgOpac As Single) As Image
        Dim bmp As New Bitmap(imgPic.Width, imgPic.Height)
        Dim bmpGraphics As Graphics = Graphics.FromImage(bmp)
        Dim colormatrix As New ColorMatrix()
        Dim imgAttribute As New ImageAttributes()
        ' Matrix33 scales alpha, so 0.5 halves every pixel's alpha.
        colormatrix.Matrix33 = imgOpac
        imgAttribute.SetColorMatrix(colormatrix, ColorMatrixFlag.[Default], ColorAdjustType.Bitmap)
        bmpGraphics.DrawImage(imgPic, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, imgPic.Width, _
         imgPic.Height, GraphicsUnit.Pixel, imgAttribute)
        bmpGraphics.Dispose()
        imgAttribute.Dispose()
        Return bmp
    End Function
    Dim imgopc = 1.0
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)

        imgopc -= 0.2
        If imgopc <= 0 Then
            Me.Dispose()
            MoveAllZips(ZipStop)
        End If
    End Sub
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs)
        ' Set before StartMoving so the new thread's loop reads the lower stop.
        ZipStop = -400
        StartMoving()
    End Sub


End Class
