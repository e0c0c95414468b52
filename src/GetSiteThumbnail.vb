''' <summary>
''' A small picture of a web page: the page is drawn at width x height, then scaled to
''' thumbWidth x thumbHeight.
''' </summary>
Public Class GetSiteThumbnail
    Private mBitmap As Bitmap

    Public Sub New(ByVal url As String, ByVal width As Integer, ByVal height As Integer, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer)
        Try
            Dim page As New WebPageBitmap(url, width, height)
            page.GetIt()
            ' DrawBitmap takes the height first.
            mBitmap = page.DrawBitmap(thumbHeight, thumbWidth)
        Catch ex As Exception
            ' The picture stays empty when the page cannot be drawn.
            mBitmap = Nothing
        End Try
    End Sub

    Public ReadOnly Property GetBitmap() As Bitmap
        Get
            Return mBitmap
        End Get
    End Property
End Class
