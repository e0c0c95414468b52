' Stand-in for Internet Explorer COM automation (SHDocVw.InternetExplorer, SHDocVw.ShellWindows and
' mshtml.HTMLDocument), which is missing here. It opens local pages only (file paths and file: URLs).
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

Namespace Global.SHDocVw

    ''' <summary>
    ''' A browser window. Navigate returns at once; the page loads and DocumentComplete is raised
    ''' later on the same thread from a Windows Forms timer, so the caller must pump messages
    ''' (Application.Run or Application.DoEvents) for it to arrive.
    ''' </summary>
    Public Class InternetExplorer
        Public Event DocumentComplete(ByVal pDisp As Object, ByRef URL As Object)

        ' Every window that was navigated stays open: the program never quits one.
        Friend Shared OpenWindows As New List(Of InternetExplorer)
        Private mDocument As mshtml.HTMLDocument
        Private mPendingURL As String
        Private mVisible As Boolean
        Private WithEvents mLoadTimer As System.Windows.Forms.Timer

        Public Sub Navigate(ByVal URL As String)
            If Not OpenWindows.Contains(Me) Then OpenWindows.Add(Me)
            mPendingURL = URL
            If mLoadTimer Is Nothing Then
                mLoadTimer = New System.Windows.Forms.Timer
                mLoadTimer.Interval = 10
            End If
            mLoadTimer.Stop()
            mLoadTimer.Start()
        End Sub

        Public Sub GoHome()
            Navigate("about:blank")
        End Sub

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal Value As Boolean)
                mVisible = Value
            End Set
        End Property

        ''' <summary>The loaded page (an mshtml.HTMLDocument), or Nothing before the first page has loaded.</summary>
        Public ReadOnly Property Document() As Object
            Get
                Return mDocument
            End Get
        End Property

        ' Loads a page at once without raising DocumentComplete: used for windows already open
        ' when the program starts.
        Friend Sub LoadNow(ByVal URL As String)
            If Not OpenWindows.Contains(Me) Then OpenWindows.Add(Me)
            mDocument = mshtml.HTMLDocument.Load(URL, Me)
            mVisible = True
        End Sub

        Private Sub mLoadTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mLoadTimer.Tick
            mLoadTimer.Stop()
            mDocument = mshtml.HTMLDocument.Load(mPendingURL, Me)
            ' A handler may navigate again (a form submit), which starts the timer anew.
            Dim loadedURL As Object = mDocument.url
            RaiseEvent DocumentComplete(Me, loadedURL)
        End Sub
    End Class

    Public Class InternetExplorerClass
        Inherits InternetExplorer
    End Class

    ''' <summary>
    ''' The open browser windows: each InternetExplorer the program navigated, and one window for
    ''' each page listed in the environment variable PWDVAULT_OPEN_PAGES (file paths or file: URLs
    ''' separated by ";"), opened and loaded the first time they are listed.
    ''' </summary>
    Public Class ShellWindows
        Implements IEnumerable

        Private Shared OpenedFromEnvironment As New List(Of String)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim pages As String = Environment.GetEnvironmentVariable("PWDVAULT_OPEN_PAGES")
            If pages IsNot Nothing Then
                For Each page As String In pages.Split(";"c)
                    page = page.Trim()
                    If page.Length > 0 AndAlso Not OpenedFromEnvironment.Contains(page) Then
                        OpenedFromEnvironment.Add(page)
                        Dim window As New InternetExplorerClass
                        window.LoadNow(page)
                    End If
                Next
            End If
            Return InternetExplorer.OpenWindows.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class ShellWindowsClass
        Inherits ShellWindows
    End Class

End Namespace

Namespace Global.mshtml

    Public Class HTMLDocument
        Private mURL As String
        Private mTitle As String = ""
        Private mAll As New HTMLElementCollection
        Private mFrames As New FramesCollection
        Friend Browser As SHDocVw.InternetExplorer

        Public ReadOnly Property url() As String
            Get
                Return mURL
            End Get
        End Property

        Public ReadOnly Property title() As String
            Get
                Return mTitle
            End Get
        End Property

        ''' <summary>The html element, item 0 of all.</summary>
        Public ReadOnly Property documentElement() As HTMLElement
            Get
                Return mAll.item(0)
            End Get
        End Property

        ''' <summary>Every element in document order; an element's sourceIndex is its place here.</summary>
        Public ReadOnly Property all() As HTMLElementCollection
            Get
                Return mAll
            End Get
        End Property

        Public ReadOnly Property frames() As FramesCollection
            Get
                Return mFrames
            End Get
        End Property

        ' Turns a file path into a file: URL; any other address is returned as it is.
        Friend Shared Function NormalizeAddress(ByVal address As String) As String
            If address Is Nothing Then Return ""
            If Not address.StartsWith("file:", StringComparison.OrdinalIgnoreCase) AndAlso Not address.Contains("://") AndAlso Path.IsPathRooted(address) Then
                Return New Uri(Path.GetFullPath(address)).AbsoluteUri
            End If
            Return address
        End Function

        ''' <summary>
        ''' Reads a page. Only file: URLs and file paths are read (a query or fragment in the
        ''' address is kept in url but not used for reading); any other address, or a file that
        ''' cannot be read, gives an empty page.
        ''' </summary>
        Friend Shared Function Load(ByVal address As String, ByVal browser As SHDocVw.InternetExplorer) As HTMLDocument
            Dim doc As New HTMLDocument
            doc.Browser = browser
            doc.mURL = NormalizeAddress(address)
            Dim source As String = ""
            If doc.mURL.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then
                Try
                    Dim filePart As String = doc.mURL.Split("?"c, "#"c)(0)
                    source = File.ReadAllText(New Uri(filePart).LocalPath)
                Catch ex As Exception
                    source = ""
                End Try
            End If
            doc.Parse(source)
            Return doc
        End Function

        Private Shared TagPattern As New Regex("<!--.*?-->|<(/?)([a-zA-Z][a-zA-Z0-9]*)((?:\s+[^\s=/>]+(?:\s*=\s*(?:""[^""]*""|'[^']*'|[^\s>]+))?)*)\s*/?>", RegexOptions.Singleline)
        Private Shared AttributePattern As New Regex("([^\s=/>]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")

        ' Every start tag becomes an element, in document order. An html element is added first
        ' when the page has none, so that the page's own elements start at sourceIndex 1.
        Private Sub Parse(ByVal source As String)
            Dim currentForm As HTMLElement = Nothing
            Dim m As Match = TagPattern.Match(source)
            Do While m.Success
                Dim tag As String = m.Groups(2).Value.ToLowerInvariant()
                If tag.Length = 0 Then
                    ' a comment
                ElseIf m.Groups(1).Value = "/" Then
                    If tag = "form" Then currentForm = Nothing
                Else
                    If mAll.length = 0 AndAlso tag <> "html" Then AddElement(New HTMLElement(Me, "html"))
                    Dim element As New HTMLElement(Me, tag)
                    For Each a As Match In AttributePattern.Matches(m.Groups(3).Value)
                        Dim attrValue As String = a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value
                        If Not element.Attributes.ContainsKey(a.Groups(1).Value) Then
                            element.Attributes.Add(a.Groups(1).Value, WebUtility.HtmlDecode(attrValue))
                        End If
                    Next
                    element.Form = currentForm
                    If tag = "form" Then currentForm = element
                    AddElement(element)
                    ' The text of title, textarea, script and style runs up to the closing tag.
                    If tag = "title" OrElse tag = "textarea" OrElse tag = "script" OrElse tag = "style" Then
                        Dim closing As Match = New Regex("</" & tag & "\s*>", RegexOptions.IgnoreCase).Match(source, m.Index + m.Length)
                        Dim textEnd As Integer = If(closing.Success, closing.Index, source.Length)
                        Dim text As String = WebUtility.HtmlDecode(source.Substring(m.Index + m.Length, textEnd - m.Index - m.Length))
                        If tag = "title" AndAlso mTitle.Length = 0 Then mTitle = text.Trim()
                        If tag = "textarea" Then element.value = text
                        m = TagPattern.Match(source, If(closing.Success, closing.Index + closing.Length, source.Length))
                        Continue Do
                    End If
                End If
                m = m.NextMatch()
            Loop
            If mAll.length = 0 Then AddElement(New HTMLElement(Me, "html"))
        End Sub

        Private Sub AddElement(ByVal element As HTMLElement)
            element.mSourceIndex = mAll.length
            mAll.Add(element)
        End Sub

        ' Sends a form as a browser does with GET: to its action, resolved against this page,
        ' with its named fields in the query string (the method is not looked at).
        Friend Sub Submit(ByVal form As HTMLElement, ByVal submitter As HTMLElement)
            If Browser Is Nothing Then Return
            Dim fields As New List(Of String)
            For Each element As HTMLElement In mAll
                If element.Form Is form AndAlso element.name.Length > 0 AndAlso element.IsSentWith(submitter) Then
                    fields.Add(WebUtility.UrlEncode(element.name) & "=" & WebUtility.UrlEncode(element.value))
                End If
            Next
            Dim target As String = ResolveAddress(If(form Is Nothing, Nothing, form.getAttribute("action")))
            Browser.Navigate(target.Split("?"c, "#"c)(0) & "?" & String.Join("&", fields.ToArray()))
        End Sub

        Friend Sub FollowLink(ByVal href As String)
            If Browser IsNot Nothing AndAlso href IsNot Nothing Then Browser.Navigate(ResolveAddress(href))
        End Sub

        Private Function ResolveAddress(ByVal relative As String) As String
            Dim pageAddress As String = mURL.Split("?"c, "#"c)(0)
            If relative Is Nothing OrElse relative.Trim().Length = 0 Then Return pageAddress
            Try
                Return New Uri(New Uri(pageAddress), relative.Trim()).AbsoluteUri
            Catch ex As Exception
                Return relative.Trim()
            End Try
        End Function
    End Class

    Public Class HTMLElement
        Private mDocument As HTMLDocument
        Private mTag As String
        Private mValue As String
        Friend mSourceIndex As Integer
        Friend Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend Form As HTMLElement

        Friend Sub New(ByVal document As HTMLDocument, ByVal tag As String)
            mDocument = document
            mTag = tag
        End Sub

        ''' <summary>Lower case: an input's type ("text" when it has none), "textarea", or "" for other elements.</summary>
        Public ReadOnly Property type() As String
            Get
                Dim t As String = Nothing
                Attributes.TryGetValue("type", t)
                Select Case mTag
                    Case "input"
                        If t Is Nothing OrElse t.Trim().Length = 0 Then Return "text"
                        Return t.Trim().ToLowerInvariant()
                    Case "textarea"
                        Return "textarea"
                    Case "button"
                        If t Is Nothing OrElse t.Trim().Length = 0 Then Return "submit"
                        Return t.Trim().ToLowerInvariant()
                End Select
                Return ""
            End Get
        End Property

        Public ReadOnly Property name() As String
            Get
                Dim n As String = Nothing
                Attributes.TryGetValue("name", n)
                Return If(n, "")
            End Get
        End Property

        Public Property value() As String
            Get
                If mValue IsNot Nothing Then Return mValue
                Dim v As String = Nothing
                Attributes.TryGetValue("value", v)
                If v Is Nothing AndAlso (type = "checkbox" OrElse type = "radio") Then Return "on"
                Return If(v, "")
            End Get
            Set(ByVal Value As String)
                mValue = If(Value, "")
            End Set
        End Property

        ''' <summary>The element's place in the document's all collection (the html element is 0).</summary>
        Public ReadOnly Property sourceIndex() As Integer
            Get
                Return mSourceIndex
            End Get
        End Property

        ''' <summary>The whole document's collection, as the program reads it from documentElement.</summary>
        Public ReadOnly Property all() As HTMLElementCollection
            Get
                Return mDocument.all
            End Get
        End Property

        ''' <summary>
        ''' The attribute's value (name compared without case), or Nothing. As in older Internet
        ''' Explorer, type, name and value give the element's current properties.
        ''' </summary>
        Public Function getAttribute(ByVal strAttributeName As String) As Object
            Select Case strAttributeName.ToLowerInvariant()
                Case "type"
                    Return type
                Case "name"
                    Return name
                Case "value"
                    Return value
            End Select
            Dim v As String = Nothing
            If Attributes.TryGetValue(strAttributeName, v) Then Return v
            Return Nothing
        End Function

        ''' <summary>A submit input or button sends its form; a link opens its href; other elements do nothing.</summary>
        Public Sub click()
            If (mTag = "input" OrElse mTag = "button") AndAlso (type = "submit" OrElse type = "image") Then
                mDocument.Submit(Form, Me)
            ElseIf mTag = "a" Then
                mDocument.FollowLink(CStr(getAttribute("href")))
            End If
        End Sub

        ' Whether this element's name=value goes with its form when submitter sends it.
        Friend Function IsSentWith(ByVal submitter As HTMLElement) As Boolean
            If mTag = "textarea" OrElse mTag = "select" Then Return True
            If mTag <> "input" AndAlso mTag <> "button" Then Return False
            Select Case type
                Case "submit", "image"
                    Return Me Is submitter
                Case "reset", "button", "file"
                    Return False
                Case "checkbox", "radio"
                    Return Attributes.ContainsKey("checked")
            End Select
            Return mTag = "input"
        End Function
    End Class

    ''' <summary>Elements by index from 0: item(i), or all(i) through the default property. A missing index throws.</summary>
    Public Class HTMLElementCollection
        Implements IEnumerable

        Private mItems As New List(Of HTMLElement)

        Public ReadOnly Property length() As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Default Public ReadOnly Property item(ByVal index As Integer) As HTMLElement
            Get
                Return mItems(index)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function

        Friend Sub Add(ByVal element As HTMLElement)
            mItems.Add(element)
        End Sub
    End Class

    ''' <summary>A page's frames: the stand-in never has any.</summary>
    Public Class FramesCollection
        Public ReadOnly Property length() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Function Item(ByVal pvarIndex As Integer) As Object
            Throw New ArgumentOutOfRangeException("pvarIndex")
        End Function
    End Class

End Namespace
