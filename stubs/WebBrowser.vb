' Stand-in for the Windows Forms WebBrowser control, which under Mono never reaches ReadyState
' Complete. Being compiled into the program, this type is used instead of the library's one.
Namespace Global.System.Windows.Forms

    ''' <summary>
    ''' Loads a local page at once in Navigate and draws a plain picture of it: a white page with an
    ''' address bar, the page's title and its address. Other addresses also complete, showing the
    ''' address only.
    ''' </summary>
    Public Class WebBrowser
        Inherits Control

        Private mScrollBarsEnabled As Boolean = True
        Private mReadyState As WebBrowserReadyState = WebBrowserReadyState.Uninitialized
        Private mAddress As String = ""
        Private mTitle As String = ""

        Public Property ScrollBarsEnabled() As Boolean
            Get
                Return mScrollBarsEnabled
            End Get
            Set(ByVal Value As Boolean)
                mScrollBarsEnabled = Value
            End Set
        End Property

        Public ReadOnly Property ReadyState() As WebBrowserReadyState
            Get
                Return mReadyState
            End Get
        End Property

        Public Sub Navigate(ByVal urlString As String)
            mReadyState = WebBrowserReadyState.Loading
            Dim page As mshtml.HTMLDocument = mshtml.HTMLDocument.Load(urlString, Nothing)
            mAddress = page.url
            mTitle = page.title
            mReadyState = WebBrowserReadyState.Complete
        End Sub

        ''' <summary>Paints the picture straight into the bitmap (Control.DrawToBitmap is not used).</summary>
        Public Shadows Sub DrawToBitmap(ByVal bitmap As Bitmap, ByVal targetBounds As Rectangle)
            Using g As Graphics = Graphics.FromImage(bitmap)
                g.SetClip(targetBounds)
                g.TranslateTransform(targetBounds.X, targetBounds.Y)
                Dim w As Integer = targetBounds.Width
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Gainsboro, 0, 0, w, 40)
                g.DrawLine(Pens.Gray, 0, 40, w, 40)
                Using addressFont As New Font(FontFamily.GenericSansSerif, 12, FontStyle.Regular, GraphicsUnit.Pixel)
                    g.DrawString(mAddress, addressFont, Brushes.Black, New RectangleF(8, 12, w - 16, 20))
                End Using
                Using titleFont As New Font(FontFamily.GenericSansSerif, 28, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString(mTitle, titleFont, Brushes.Navy, New RectangleF(16, 64, w - 32, targetBounds.Height - 80))
                End Using
            End Using
        End Sub
    End Class

End Namespace
