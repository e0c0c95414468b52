Imports SHDocVw
Imports mshtml
''' <summary>
''' Drives an Internet Explorer instance through COM to sign in to a site with a stored username and
''' password. Navigate creates the browser and records the entry's URL. Each DocumentComplete event,
''' or a direct call to DocuComplete, which repeats the same logic, then does one of two things.
''' With NavOnly or SignInSearch set, it reports the page address to the wizard form. Otherwise it
''' scans the page's input elements and fills them through SendCredentials. The element indexes
''' found by a scan live in fields that SendCredentials and SearchPasswordsInDoc read, so a scan
''' must run before a fill. ScanWindows and ScanPasswords instead walk every open shell browser
''' window and fill matching documents, descending into same-origin frames.
''' </summary>
Public Class webpage
    Public WithEvents mIE As SHDocVw.InternetExplorer
    Private mMainForm As frmMain
    Private mWizForm As wiz
    Private mURL As String
    ''' <summary>
    ''' Position in documentelement.all of the text field treated as the username box; written by
    ''' the page scans and read by SendCredentials and SearchPasswordsInDoc.
    ''' </summary>
    Private mUsernameIdx As Integer
    Private mUsername As String
    ''' <summary>
    ''' Zero means no password field has been seen; the fill test treats any nonzero value as found,
    ''' and the value persists across page loads.
    ''' </summary>
    Private mPasswordIdx As Integer
    Private mPassword As String
    ''' <summary>
    ''' Zero doubles as "no submit button found" in SearchPasswordsInDoc.
    ''' </summary>
    Private mSubmitIdx As Integer = 0
    Private mNavOnly As Boolean
    Private mSigninSearch As Boolean
    ''' <summary>
    ''' Once True, later page loads in sign-in mode do nothing, so the page reached after logging in
    ''' is not filled again.
    ''' </summary>
    Private CredentialsSent As Boolean = False
    Private strCurrTitle As String
    ''' <summary>
    ''' Counts sign-in page loads before credentials are sent; the test below is an equality, so
    ''' only the fourth load is cut short and later loads scan again.
    ''' </summary>
    Private DownCount As Integer
    Public DocComplete As Boolean = False

    Public Property mainForm() As frmMain
        Get
            Return Me.mMainForm
        End Get
        Set(ByVal Value As frmMain)
            mMainForm = Value
        End Set
    End Property
    Public Property WizForm() As wiz
        Get
            Return Me.mWizForm
        End Get
        Set(ByVal Value As wiz)
            Me.mWizForm = Value
        End Set
    End Property
    Public Property NavOnly() As Boolean
        Get
            Return Me.mNavOnly
        End Get
        Set(ByVal Value As Boolean)
            Me.mNavOnly = Value
        End Set
    End Property
    Public Property SignInSearch() As Boolean
        Get
            Return Me.mSigninSearch
        End Get
        Set(ByVal Value As Boolean)
            Me.mSigninSearch = Value
        End Set
    End Property
    Public Property URL() As String
        Get
            Return Me.mURL
        End Get
        Set(ByVal Value As String)
            Me.mURL = Value
        End Set
    End Property
    Public Property username() As String
        Get
            Return Me.mUsername
        End Get
        Set(ByVal Value As String)
            Me.mUsername = Value
        End Set
    End Property
    Public Property password() As String
        Get
            Return Me.mPassword
        End Get
        Set(ByVal Value As String)
            Me.mPassword = Value
        End Set
    End Property

    Private Sub mIE_DocumentComplete(ByVal pDisp As Object, ByRef URL As Object) Handles mIE.DocumentComplete
        If Me.mNavOnly Then
            Try
                ' The document may not be ready or reachable; any error is swallowed and the list
                ' is simply not updated.
                Me.mWizForm.lstBoxIEs.Items.Add(mIE.Document.url)
            Catch ex As Exception
            End Try
            Return
        End If

        If Me.mSigninSearch Then
            Me.mWizForm.txtURL.Tag = Me.mIE.Document.url
            Me.mWizForm.txtURL.Text = Left(Me.mIE.Document.url, 10) & "..."
        Else
            If Not Me.CredentialsSent Then
                ' Re-enables the main form's Timer2 on every load until credentials have been
                ' sent.
                mainForm.Timer2.Enabled = True
                DownCount += 1
                If DownCount = 4 Then
                    DocComplete = True
                    Exit Sub
                End If

                Dim i As Integer
                Dim FormPasswordAt As Integer = 0
                Dim lvi As ListViewItem
                With mIE.Document.documentelement.all
                    ' The loop index is the element's position in the all collection, the same
                    ' index SendCredentials later uses to reach the field.
                    For i = 1 To .Length
                        lvi = New ListViewItem
                        Try
                            ' Text and textarea fields update the latest candidate; a password
                            ' field takes the latest candidate before it as the username. Example:
                            ' text at 12, password at 15, submit at 17 gives username 12, password
                            ' 15, submit 17. With several password fields, the last one wins.
                            If (.item(i).type = "text" Or .item(i).type = "password" Or .item(i).type = "textarea" Or .item(i).type = "submit") Then
                                lvi.Text = "number:" & i & "-" & .item(i).name & " type: " & .item(i).type
                                If .item(i).type = "password" Then
                                    mPasswordIdx = i
                                    mUsernameIdx = FormPasswordAt
                                Else
                                    If .item(i).type = "submit" Then
                                        mSubmitIdx = i
                                    Else
                                        FormPasswordAt = i
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' Elements with no type property throw here; the catch pumps pending
                            ' messages and moves on to the next element.
                            System.Windows.Forms.Application.DoEvents()
                        End Try
                    Next
                End With
                ' Only into a page of the entry's own site (scheme, host and port).
                If mPasswordIdx AndAlso IsSameOrigin(mIE.Document.url, mURL) Then
                    ' Fills using the indexes just recorded, so this must follow the scan loop
                    ' above.
                    SendCredentials(Me.mUsername, Me.mPassword)
                    CredentialsSent = True
                End If
            End If
        End If
    End Sub
    'First step where you navigate to the URL you want
    Public Function Navigate(ByVal theURL As String) As Boolean
        ' Returns True only when the navigation call itself did not throw; a Nothing URL throws on
        ' Length and yields False.
        Navigate = False
        ' Each call replaces the browser object; because mIE is WithEvents, the DocumentComplete
        ' handler follows the new instance.
        mIE = New SHDocVw.InternetExplorerClass
        Try
            If theURL.Length < 1 Then
                mIE.GoHome()
            Else
                mIE.Navigate(theURL)
            End If
            Navigate = True
            mIE.Visible = True

            ' Stored as the reference address for the origin checks. With an empty URL this stays
            ' empty, IsSameOrigin can never succeed, and nothing is filled automatically.
            mURL = theURL
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Same steps as the DocumentComplete handler, for callers outside the event, but without the
    ''' Try around the NavOnly branch, so errors there reach the caller.
    ''' </summary>
    Public Sub DocuComplete()
        If Me.mNavOnly Then
            Me.mWizForm.lstBoxIEs.Items.Add(mIE.Document.url)
            Return
        End If

        If Me.mSigninSearch Then
            Me.mWizForm.txtURL.Tag = Me.mIE.Document.url
            Me.mWizForm.txtURL.Text = Left(Me.mIE.Document.url, 10) & "..."
        Else
            If Not Me.CredentialsSent Then
                mainForm.Timer2.Enabled = True
                DownCount += 1
                If DownCount = 4 Then
                    DocComplete = True
                    Exit Sub
                End If

                Dim i As Integer
                Dim FormPasswordAt As Integer = 0
                Dim lvi As ListViewItem
                With mIE.Document.documentelement.all
                    For i = 1 To .Length
                        lvi = New ListViewItem
                        Try
                            If (.item(i).type = "text" Or .item(i).type = "password" Or .item(i).type = "textarea" Or .item(i).type = "submit") Then
                                lvi.Text = "number:" & i & "-" & .item(i).name & " type: " & .item(i).type
                                If .item(i).type = "password" Then
                                    mPasswordIdx = i
                                    mUsernameIdx = FormPasswordAt
                                Else
                                    If .item(i).type = "submit" Then
                                        mSubmitIdx = i
                                    Else
                                        FormPasswordAt = i
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            System.Windows.Forms.Application.DoEvents()
                        End Try
                    Next
                End With
                ' Only into a page of the entry's own site (scheme, host and port).
                If mPasswordIdx AndAlso IsSameOrigin(mIE.Document.url, mURL) Then
                    SendCredentials(Me.mUsername, Me.mPassword)
                    CredentialsSent = True
                End If
            End If
        End If
    End Sub

    'This fills the username and password fields found on the page and clicks submit
    Public Sub SendCredentials(ByVal username As String, ByVal password As String)
        ' Writes the stored mUsername and mPassword fields rather than the arguments, then clicks
        ' the element at mSubmitIdx.
        mIE.Document.documentelement.all.item(mUsernameIdx).value = Me.mUsername
        mIE.Document.documentelement.all.item(mPasswordIdx).value = Me.mPassword
        mIE.Document.documentelement.all.item(mSubmitIdx).click()
    End Sub
    Public Sub SendKeys()
        'Sends the Keycodes for Form fill.
        Try
            ' SendWait types into whatever control has keyboard focus, so the username field must
            ' be focused first. Characters SendKeys treats as special (+, ^, %, ~, braces,
            ' brackets, parentheses) in the username or password are read as key codes, not text.
            System.Windows.Forms.SendKeys.SendWait(Me.mUsername)
            'KEY PRESS TAB, to the password field of the same page
            System.Windows.Forms.SendKeys.SendWait("{TAB}")
            System.Windows.Forms.SendKeys.SendWait(Me.mPassword)
            'KEY PRESS for ALT ENTER
            System.Windows.Forms.SendKeys.SendWait("%{ENTER}")
        Catch ex As Exception
            MsgBox("Error encountered - " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the document's elements in source order. Each text box seen becomes the username
    ''' candidate. A password box gets the password and the current candidate gets the username. A
    ''' submit button seen after a password box ends the walk. Then same-origin child frames are
    ''' searched recursively, and the result is True if any level filled a password.
    ''' </summary>
    Private Function SearchPasswordsInDoc(ByVal objDoc As Object) As Boolean 'As generic htmldocument (whatever is sent to this)
        Dim NbOfAllItems, i As Long
        Dim ItemToTest
        Dim PassWordBoxFound As Boolean
        NbOfAllItems = objDoc.All.length
        'Loop "All" items Collection
        Try
            For Each ItemToTest In objDoc.All
                System.Windows.Forms.Application.DoEvents()
                'check if it's a password box
                If IsPasswordBox(ItemToTest) Then
                    'yes, it is:
                    ItemToTest.value = Me.mPassword
                    ' If no text box came before this password box, the index left over from an
                    ' earlier scan is used.
                    objDoc.all(mUsernameIdx).value = Me.mUsername
                    'and Return True
                    PassWordBoxFound = True
                ElseIf IsTextBox(ItemToTest) Then
                    ' sourceIndex is the element's position in the all collection, matching the
                    ' index used with objDoc.all.
                    mUsernameIdx = ItemToTest.sourceindex
                ElseIf IsSubmitBox(ItemToTest) Then
                    mSubmitIdx = ItemToTest.sourceindex
                    If PassWordBoxFound Then Exit For
                End If
            Next

            ' Submits only when a password was filled and some submit button was seen.
            If PassWordBoxFound And mSubmitIdx <> 0 Then
                'after list change and if 'submit'
                objDoc.all.item(mSubmitIdx).click()
            End If
        Catch ex As Exception
        End Try

        'Loop NbOfFrames Collection
        Try
            NbOfAllItems = objDoc.frames.length
            For i = 0 To NbOfAllItems - 1
                ' A frame is entered only when its document can be read and shares scheme, host
                ' and port with the parent document.
                If CanAccessDocumentObject(objDoc.frames.Item(i)) AndAlso IsSameOrigin(objDoc.url, objDoc.frames.Item(i).document.url) Then
                    If (SearchPasswordsInDoc(objDoc.frames.Item(i).document)) Then PassWordBoxFound = True
                End If
            Next i
        Catch ex As Exception
        End Try
        SearchPasswordsInDoc = PassWordBoxFound
    End Function

    ''' <summary>
    ''' Like ScanWindows, but matches by origin against mURL instead of by exact address, and one
    ''' Try wraps the whole loop, so a failing window ends the walk.
    ''' </summary>
    Private Sub ScanPasswords(ByVal theIE As SHDocVw.InternetExplorer)
        Dim shellwin As SHDocVw.ShellWindows
        Dim WBrowser As SHDocVw.InternetExplorer
        Dim oDoc As mshtml.HTMLDocument
        Dim PassWordBoxFound As Boolean
        Dim WinPWFound As Boolean
        shellwin = New SHDocVw.ShellWindows
        Try
            'loop all windows

            For Each WBrowser In shellwin
                ' ShellWindows also lists file-explorer windows; the type test keeps only HTML
                ' documents.
                If TypeOf WBrowser.Document Is mshtml.HTMLDocument AndAlso IsSameOrigin(WBrowser.Document.url, mURL) Then
                    'select current document object
                    oDoc = WBrowser.Document
                    strCurrTitle = oDoc.title 'cache for glowing window

                    'now search all items for password or text boxes
                    WinPWFound = SearchPasswordsInDoc(oDoc)

                    If WinPWFound Then PassWordBoxFound = True
                End If
            Next
            If Not PassWordBoxFound Then
                Exit Sub
            End If

        Catch ex As Exception
            'Somethings wrong if we get here!
        End Try
    End Sub
    ''' <summary>
    ''' Fills every open browser window whose address equals siteURL exactly, character for
    ''' character; each window has its own Try, so a failure skips only that window.
    ''' </summary>
    Public Sub ScanWindows(ByVal siteURL As String)
        Dim shellwin As SHDocVw.ShellWindows
        Dim WBrowser As SHDocVw.InternetExplorer
        Dim oDoc As mshtml.HTMLDocument
        Dim PassWordBoxFound As Boolean
        Dim WinPWFound As Boolean
        shellwin = New SHDocVw.ShellWindows
        'loop all windows
        For Each WBrowser In shellwin
            Try
                If TypeOf WBrowser.Document Is mshtml.HTMLDocument Then
                    If WBrowser.Document.url = siteURL Then
                        'select current document object
                        oDoc = WBrowser.Document
                        strCurrTitle = oDoc.title 'cache for glowing window

                        'now search all items for password or text boxes
                        WinPWFound = SearchPasswordsInDoc(oDoc)

                        If WinPWFound Then PassWordBoxFound = True
                    End If
                End If
            Catch ex As Exception
                'Somethings wrong if we get here!
            End Try
        Next

        If Not PassWordBoxFound Then
        End If

    End Sub

    'Compares scheme, host and port of two page addresses
    Private Function IsSameOrigin(ByVal firstUrl As Object, ByVal secondUrl As Object) As Boolean
        Dim first As Uri = Nothing
        Dim second As Uri = Nothing
        If firstUrl Is Nothing OrElse secondUrl Is Nothing Then Return False
        If Not Uri.TryCreate(CStr(firstUrl), UriKind.Absolute, first) OrElse Not Uri.TryCreate(CStr(secondUrl), UriKind.Absolute, second) Then
            Return False
        End If
        Return Uri.Compare(first, second, UriComponents.SchemeAndServer, UriFormat.Unescaped, StringComparison.OrdinalIgnoreCase) = 0
    End Function

    'This function tests for access to a particular object
    'primarily used in the context of IFRAMES
    Private Function CanAccessDocumentObject(ByVal Obj As Object) As Boolean
        ' Reading the document of a frame from another domain raises an access error in MSHTML; On
        ' Error turns that into False.
        On Error GoTo accErr
        Dim objA
        objA = Obj.document
        objA = Nothing
        CanAccessDocumentObject = True
        Exit Function
accErr:
        CanAccessDocumentObject = False
    End Function

    ''' <summary>
    ''' Case-insensitive through LCase, so TYPE="Password" matches; elements lacking getAttribute
    ''' jump to Handle and return False.
    ''' </summary>
    Private Function IsPasswordBox(ByVal objElement As Object) As Boolean

        On Error GoTo Handle
        If LCase(objElement.getAttribute("Type")) = "password" Then
            IsPasswordBox = True
        End If
        Exit Function
Handle:
        IsPasswordBox = False
    End Function


    ''' <summary>
    ''' Same pattern as IsPasswordBox; only type "text" counts, so textarea and other input types
    ''' are not username candidates in SearchPasswordsInDoc.
    ''' </summary>
    Private Function IsTextBox(ByVal objElement As Object) As Boolean

        On Error GoTo Handle
        If LCase(objElement.getAttribute("Type")) = "text" Then
            IsTextBox = True
        End If
        Exit Function
Handle:
        IsTextBox = False
    End Function

    ''' <summary>
    ''' Same pattern; only input type "submit" counts, so buttons of other types are never clicked.
    ''' </summary>
    Private Function IsSubmitBox(ByVal objElement As Object) As Boolean

        On Error GoTo Handle
        If LCase(objElement.getAttribute("Type")) = "submit" Then
            IsSubmitBox = True
        End If
        Exit Function
Handle:
        IsSubmitBox = False
    End Function

End Class
