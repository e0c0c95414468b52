' Renders a web page in an offscreen browser control of fixed size and returns a scaled snapshot.
' GetIt loads the URL and waits for it to finish, then DrawBitmap captures the control and resizes
' it. DrawBitmap disposes the browser, so each instance yields one image.
Imports System.Drawing
Imports System.Drawing.imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class WebPageBitmap
    Private MyBrowser As WebBrowser
    Private URL As String
    Private Height, Width As Integer
    Public Sub New(ByVal url As String, ByVal width As Integer, ByVal height As Integer)
        Me.Height = height
        Me.Width = width
        Me.URL = url
        MyBrowser = New WebBrowser
        MyBrowser.ScrollBarsEnabled = False
        MyBrowser.Size = New System.Drawing.Size(Me.Width, Me.Height)
    End Sub
    Public Sub GetIt()
        MyBrowser.Navigate(Me.URL)
        ' Navigate returns before loading ends; DoEvents keeps messages flowing so the page can
        ' complete while this loop blocks.
        Do While MyBrowser.ReadyState <> WebBrowserReadyState.Complete
            Application.DoEvents()
        Loop
    End Sub
    Public Function DrawBitmap(ByVal theight As Integer, ByVal twidth As Integer) As Bitmap
        Dim tempbitmap As Bitmap
        Dim capture As New Bitmap(Me.Width, Me.Height)
        Dim rec As New Rectangle(0, 0, Me.Width, Me.Height)
        Dim graphics As System.Drawing.Graphics
        ' The capture spans the full constructor size, for example 1024x768, before any scaling.
        MyBrowser.DrawToBitmap(capture, rec)

        Dim myimage As Image = New Bitmap(twidth, theight, capture.PixelFormat)
        graphics = graphics.FromImage(myimage)
        graphics.CompositingQuality = CompositingQuality.HighSpeed
        graphics.SmoothingMode = SmoothingMode.HighSpeed
        graphics.InterpolationMode = InterpolationMode.HighQualityBilinear
        Dim rec2 As New Rectangle(0, 0, twidth, theight)
        ' Drawing into rec2 stretches the capture to twidth by theight, such as 1024x768 down to
        ' 256x192, ignoring aspect ratio.
        graphics.DrawImage(capture, rec2)
        Try
            tempbitmap = myimage
        Catch ex As Exception
            ' nothing
        Finally
            ' Only the returned image survives; the capture, graphics and browser are released
            ' here.
            capture.Dispose()
            capture = Nothing
            graphics.Dispose()
            MyBrowser.Dispose()
            MyBrowser = Nothing
        End Try
        Return tempbitmap
    End Function
End Class
