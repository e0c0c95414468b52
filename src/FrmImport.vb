' Imports saved website entries into the main form's store, either from an older database file
' found under a chosen folder or from a CSV file. For the database route, btnImport_Click finds
' the file and builds ConnectionString. VerifyPWD must succeed first, because it sets abyteKEY,
' which AddPasswords hands to every record; ImportData then walks the old categories, creating any
' that are missing through mainform. Each record from either source goes through checkPassword,
' which matches it against the websites in mainform's tree by description and update date and
' picks insert, update or skip; mainform.SavePasswordRJ does the saving. Progress shows in PB1/PB2
' and the two log lists.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Data.OleDb

Public Class frmImport
    ''' <summary>
    ''' Connection string for the old database, set in btnImport_Click and read by ImportData,
    ''' AddPasswords, SaveLoginSeq and VerifyPWD; the category lookups use mainform's connection
    ''' string instead.
    ''' </summary>
    Dim ConnectionString As String
    ''' <summary>
    ''' Overwritten with the f1 column in VerifyPWD; MakeKey reads this field, so whatever it holds
    ''' at call time decides the derived key.
    ''' </summary>
    Dim abyteSALT(15) As Byte
    ''' <summary>
    ''' Replaced by MakeKey's 32-byte result when VerifyPWD succeeds, then copied into each imported
    ''' record's f5.
    ''' </summary>
    Public abyteKEY(31) As Byte
    Dim abyteIV() As Byte
    Dim encrypted() As Byte

    ''' <summary>
    ''' Must be set by the caller before any import, since ImportData, AddNewCat, checkPassword,
    ''' both save paths and the tree reloads all go through it.
    ''' </summary>
    Public Property mainform() As frmMain
        Get
            Return m_MainForm
        End Get
        Set(ByVal Value As frmMain)
            m_MainForm = Value
        End Set
    End Property

    Private m_MainForm As frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' The chosen folder lands in txtDir, where getDBpath expects it to end in "db" or "Vault".
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Reads every category title from the old database in title order; for each one it finds or
    ''' creates the matching category in the new store and imports that category's entries, then
    ''' reloads the tree once at the end.
    ''' </summary>
    Private Sub ImportData()
        PB1.Minimum = 0

        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Try
            Dim myDataReader As OleDbDataReader
            mySQLstring = "SELECT title, id FROM category order by title"

            'Open Database Connection
            mycon = New OleDbConnection(Me.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myDataReader = myCmd.ExecuteReader()

            ' Maximum is fixed at 50, so with more than 50 categories the increment throws and the
            ' empty Catch leaves the bar full.
            PB1.Maximum = 50

            While myDataReader.Read()
                Try
                    PB1.Value = PB1.Value + 1
                Catch ex As Exception

                End Try
                ' DoEvents repaints the form and bar while the reader stays open.
                Application.DoEvents()
                ' Add the category to the new database
                Dim mynewCatId As Integer

                ' IsCategory gives -1 when no category has this title, and only then is a new one
                ' created and its id taken.
                mynewCatId = IsCategory(myDataReader("title").ToString)
                If mynewCatId = -1 Then
                    mynewCatId = AddNewCat(myDataReader("title").ToString)
                    LogMsg("Adding Category..." & myDataReader("title").ToString)
                End If
                ' Add all accounts to the new database
                AddPasswords(myDataReader("title").ToString, mynewCatId)

            End While
            mainform.LoadTreeView()
            PB1.Value = 50
            Application.DoEvents()

        Catch ex As Exception
            MsgBox("error - " & ex.ToString)
        End Try

        ' Runs after the Try as well, so the connection is also closed once an error message has
        ' been shown.
        mycon.Close()
        mycon.Dispose()

    End Sub

    Function IsCategory(ByVal theTitle As String) As Integer
        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim myReader As OleDbDataReader
        Dim CatId As Integer
        CatId = -1

        Try
            mySQLstring = "SELECT id FROM category where title = ?"
            'Open Database Connection
            mycon = New OleDbConnection(m_MainForm.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myCmd.Parameters.AddWithValue("@title", theTitle)
            myReader = myCmd.ExecuteReader()

            While myReader.Read()
                Try
                    CatId = CType(myReader("id"), Integer)
                Catch ex As Exception
                End Try

            End While
        Catch ex As Exception
        End Try

        mycon.Close()
        mycon.Dispose()
        Return CatId
    End Function

    ''' <summary>
    ''' Asks mainform.NewCat to create the category, then reads its id back by title from mainform's
    ''' database. If that read finds nothing, CatId keeps the Integer default of 0.
    ''' </summary>
    Function AddNewCat(ByVal theTitle As String) As Integer
        mainform.NewCat(theTitle, 41, "", True)
        Dim CatId As Integer
        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim myReader As OleDbDataReader
        Try
            mySQLstring = "SELECT id FROM category where title = ?"
            'Open Database Connection
            mycon = New OleDbConnection(m_MainForm.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myCmd.Parameters.AddWithValue("@title", theTitle)
            myReader = myCmd.ExecuteReader()

            While myReader.Read()
                Try
                    CatId = CType(myReader("id"), Integer)
                Catch ex As Exception
                End Try

            End While

        Catch ex As Exception
        End Try

        mycon.Close()
        mycon.Dispose()
        Return CatId

    End Function

    ''' <summary>
    ''' Builds a pwdclass for each catpwds row with this title, keeping the encrypted columns as
    ''' bytes. Optional columns fall back to defaults, because a missing column or a DBNull cast
    ''' throws inside their own Try blocks.
    ''' </summary>
    Function AddPasswords(ByVal catTitle As String, ByVal catid As Integer)
        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim myReader As OleDbDataReader
        Dim pwdResult As String
        Try
            mySQLstring = "SELECT * FROM catpwds where title = ?"
            'Open Database Connection
            mycon = New OleDbConnection(Me.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myCmd.Parameters.AddWithValue("@title", catTitle)
            myReader = myCmd.ExecuteReader()

            If myReader.HasRows = True Then
                While myReader.Read()
                    Dim r As New pwdclass
                    r.Text = myReader("desc").ToString
                    r.ID = CInt(myReader("id").ToString)
                    ' pwd, f1, f2 and f3 have no fallback: a DBNull here throws to the outer
                    ' Catch, which shows the error and ends the rest of this category's rows.
                    r.EncryptedPWD = CType(myReader("pwd"), Byte())
                    r.CatId = CType(myReader("catid"), Integer)
                    r.Category = CType(myReader("title"), String)
                    r.desc = myReader("desc").ToString
                    r.URL = myReader("url").ToString
                    Try
                        r.Type = CType(myReader("type"), String)
                    Catch ex As Exception
                        r.Type = ""
                    End Try
                    Try
                        ' Icon defaults to 1, and the image indexes below copy whichever value was
                        ' kept.
                        r.Icon = CType(myReader("icon"), Integer)
                    Catch ex As Exception
                        r.Icon = 1
                    End Try
                    Try
                        r.Tags = CType(myReader("tags"), String)
                    Catch ex As Exception
                        r.Tags = ""
                    End Try
                    r.Tag = "password"
                    r.f1 = CType(myReader("f1"), Byte())
                    r.f2 = CType(myReader("f2"), Byte())
                    r.f3 = CType(myReader("f3"), Byte())
                    Try
                        r.f4 = CType(myReader("f4"), Byte())
                    Catch ex As Exception

                    End Try
                    Try
                        r.f8 = CType(myReader("f8"), Byte())
                    Catch ex As Exception

                    End Try

                    ' Every record gets the key VerifyPWD derived, so that check must have passed
                    ' before this runs.
                    r.f5 = abyteKEY
                    Try
                        r.AutoLogin = CType(myReader("autologin"), Integer)
                    Catch ex As Exception
                        r.AutoLogin = 0
                    End Try

                    r.ImageIndex = r.Icon
                    r.SelectedImageIndex = r.Icon
                    Try
                        ' An unreadable date falls back to a fixed early date, so checkPassword
                        ' will skip this row whenever a matching entry already exists.
                        r.UpdateDate = CType(myReader("updatedate"), Date)
                    Catch ex As Exception
                        r.UpdateDate = "1/1/1980"
                    End Try
                    ' here we check the password to see if it is an insert, an update, or skip
                    Dim theCheck As PasswordCheck
                    theCheck = checkPassword(r)
                    pwdResult = theCheck.theAction

                    ' checkPassword never yields "complete". If it fails, theAction is Nothing,
                    ' which matches no case, so the row is neither saved nor logged.
                    Select Case pwdResult
                        Case "insert"
                            LogMsg(" Adding Website..." & r.Text)
                            Me.mainform.mode = "insert"
                            ' The decrypted f3, pwd and f4 values are passed as plain strings.
                            ' Insert and update differ only in the eighth and ninth arguments, and
                            ' the ninth is 0 here but the matched node's ID for an update.
                            Me.mainform.SavePasswordRJ(r.desc, r.DecryptValue(r.f3), r.DecryptValue(r.EncryptedPWD), catid, r.URL, r.DecryptValue(r.f4), r.AutoLogin, 12, 0, r.Tags, PictureBox2.Image)
                        Case "update"
                            LogMsg(" Updating Website..." & r.Text)
                            Me.mainform.mode = "update"
                            Me.mainform.SavePasswordRJ(r.desc, r.DecryptValue(r.f3), r.DecryptValue(r.EncryptedPWD), catid, r.URL, r.DecryptValue(r.f4), r.AutoLogin, 1, theCheck.thenode.ID, r.Tags, PictureBox2.Image)
                        Case "skip"
                            LogMsg("Skipping Website..." & myReader("desc").ToString & " older")
                        Case "complete"
                    End Select

                End While
            End If
        Catch ex As System.SystemException
            MsgBox("Error encountered - " & ex.ToString)
        End Try

        mycon.Close()
        mycon.Dispose()
    End Function

    ''' <summary>
    ''' Ignores a row unless both description and password are non-empty. Button2_Click always
    ''' passes strings (DBNull.ToString gives ""), so a blank cell counts as empty.
    ''' </summary>
    Function AddPasswordsCSV(ByVal catTitle As String, ByVal description As String, ByVal username As String, ByVal password As String, ByVal url As String, ByVal catid As Integer)
        Dim pwdResult As String
        Try
            If description.Length <> 0 And password.Length <> 0 Then
                Dim r As New pwdclass
                r.Text = description
                r.Category = catTitle
                r.desc = description
                r.username = username
                r.pwd = password
                r.URL = url
                r.Tag = "password"
                Try
                    ' Dating the row today means a matching entry with an earlier date is updated,
                    ' while one dated today is skipped.
                    r.UpdateDate = Date.Today()
                Catch ex As Exception
                    r.UpdateDate = "1/1/1980"
                End Try

                Dim theCheck As PasswordCheck
                theCheck = checkPassword(r)
                pwdResult = theCheck.theAction

                Select Case pwdResult
                    Case "insert"
                        LogMsgCSV(" Adding Password..." & r.Text)
                        Me.mainform.mode = "insert"
                        ' CSV rows always save with the fixed "Imported from CSV" notes, autologin
                        ' 0 and empty tags.
                        Me.mainform.SavePasswordRJ(r.desc, r.username, r.pwd, catid, r.URL, "Imported from CSV", 0, 1, 0, "", PictureBox2.Image)
                    Case "update"
                        LogMsgCSV(" Updating Password..." & r.Text)
                        Me.mainform.mode = "update"
                        Me.mainform.SavePasswordRJ(r.desc, r.username, r.pwd, catid, r.URL, "Imported from CSV", 0, 1, theCheck.thenode.ID, "", PictureBox2.Image)
                    Case "skip"
                        LogMsgCSV("Skipping Password..." & description & " older")
                    Case "complete"
                End Select
            End If
        Catch ex As System.SystemException
            MsgBox("Error encountered - " & ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Pairs the chosen action with the last website node examined. For "update", that node is the
    ''' match whose ID is overwritten.
    ''' </summary>
    Public Structure PasswordCheck
        Dim thenode As pwdclass
        Dim theAction As String
    End Structure

    ''' <summary>
    ''' Scans the top level of mainform.tvwRoot and one level below each non-website node. The first
    ''' website whose desc equals the incoming one decides the result: update if the existing
    ''' UpdateDate is earlier, otherwise skip. With no match the result is insert. For example, an
    ''' existing entry older than the incoming one gives update, and an equal date gives skip.
    ''' </summary>
    Function checkPassword(ByVal thenode As pwdclass) As PasswordCheck
        Dim theReturn As PasswordCheck
        ' ---------------------------------------------------------
        ' if the check returns "insert" then insert the password
        ' if the check returns "update" then update the existing password node
        ' if the check returns "skip" then do not insert the password
        ' ---------------------------------------------------------
        Try
            Dim myTreeNode As TreeNode
            For Each myTreeNode In m_MainForm.tvwRoot.Nodes
                If myTreeNode.Tag = "website" Then
                    ' The assignment casts the TreeNode to pwdclass. If a node is not one, the
                    ' exception is swallowed and the function returns a PasswordCheck with no
                    ' action.
                    theReturn.thenode = myTreeNode
                    If theReturn.thenode.desc = thenode.desc Then
                        If DateTime.Compare(theReturn.thenode.UpdateDate, thenode.UpdateDate) < 0 Then
                            theReturn.theAction = "update"
                            Exit For
                        Else
                            theReturn.theAction = "skip"
                            Exit For
                        End If
                    Else
                        theReturn.theAction = "insert"
                    End If
                Else
                    ' The action is cleared for each category node, so only a match among its
                    ' children can end the search early.
                    theReturn.theAction = ""
                    Dim myTreeNode2 As TreeNode
                    For Each myTreeNode2 In myTreeNode.Nodes
                        If myTreeNode2.Tag = "website" Then
                            theReturn.thenode = myTreeNode2
                            If theReturn.thenode.desc = thenode.desc Then
                                If DateTime.Compare(theReturn.thenode.UpdateDate, thenode.UpdateDate) < 0 Then
                                    theReturn.theAction = "update"
                                    Return theReturn
                                Else
                                    theReturn.theAction = "skip"
                                    Return theReturn
                                End If
                            Else
                                theReturn.theAction = "insert"
                                ' Setting the function value does not stop the scan; a later
                                ' Return replaces it.
                                checkPassword = theReturn
                            End If
                        End If
                    Next
                    ' A category without a matching child leaves insert, and the outer loop goes
                    ' on to the next node.
                    If theReturn.theAction = "" Then
                        theReturn.theAction = "insert"
                    End If
                End If
            Next
            ' An empty tree has nothing to match either.
            If theReturn.theAction = "" Then theReturn.theAction = "insert"
            Return theReturn
        Catch ex As Exception

        End Try
    End Function

    Sub SaveLoginSeq(ByVal pwdid As Integer)
        ' here we read the login sequence for the password
        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim myReader As OleDbDataReader
        Try
            ' pwdid is an Integer, so concatenating it into the SQL text adds only digits.
            mySQLstring = "SELECT * FROM loginseq where pwd_id =" & pwdid & " order by seq"
            'Open Database Connection
            mycon = New OleDbConnection(Me.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myReader = myCmd.ExecuteReader()

            If myReader.HasRows = True Then
                Do
                Loop While myReader.Read()
            End If
        Catch ex As System.SystemException
            MsgBox("Error encountered - " & ex.ToString)
        End Try

        mycon.Close()
        mycon.Dispose()

    End Sub
    ''' <summary>
    ''' Checks txtPWD against each pwds row with catid 0. It derives a key from the typed text and
    ''' the row's f1 salt and decrypts f3 with f2 as the IV; that must read "master". It then
    ''' decrypts pwd, which must equal the typed text. Each row overwrites the result, so the last
    ''' row decides. No rows returns the Boolean default False, and any exception shows a message
    ''' and returns False.
    ''' </summary>
    Function VerifyPWD() As Boolean

        ' here we get the password from the database

        Dim mySQLstring As String
        Dim mycon As OleDbConnection
        Dim myCmd As OleDbCommand
        Dim myReader As OleDbDataReader

        Dim clearbytes() As Byte
        Dim ASCII As New System.Text.ASCIIEncoding()

        Dim theValue As String
        Try
            mySQLstring = "SELECT * FROM pwds where catid=0"
            mycon = New OleDbConnection(Me.ConnectionString)
            mycon.Open()

            myCmd = New OleDbCommand(mySQLstring, mycon)
            myReader = myCmd.ExecuteReader()

            While myReader.Read()
                ' decrypt the master and test
                Me.abyteSALT = CType(myReader("f1"), Byte())
                theValue = DecryptValue(CType(myReader("f3"), Byte()), MakeKey(txtPWD.Text, CType(myReader("f1"), Byte())), CType(myReader("f2"), Byte()))
                ' DecryptValue returns a buffer one byte longer than the ciphertext, padded with
                ' zeros. A 16-byte ciphertext gives 17 bytes: "master" plus 11 zeros. ByteCompare
                ' accepts that trailing padding.
                If ByteCompare(ASCII.GetBytes(theValue), ASCII.GetBytes("master")) Then
                    clearbytes = ASCII.GetBytes(txtPWD.Text)
                    theValue = DecryptValue(CType(myReader("pwd"), Byte()), MakeKey(txtPWD.Text, CType(myReader("f1"), Byte())), CType(myReader("f2"), Byte()))
                    If ByteCompare(clearbytes, ASCII.GetBytes(theValue)) Then
                        VerifyPWD = True
                        ' Kept only on success; AddPasswords copies it into each record.
                        abyteKEY = MakeKey(txtPWD.Text, CType(myReader("f1"), Byte()))
                    Else
                        VerifyPWD = False
                    End If
                Else
                    VerifyPWD = False
                End If
            End While
        Catch
            MsgBox("Error encountered during master password verification, try again", MsgBoxStyle.Critical, "Master Password Verification")
            VerifyPWD = False
        End Try

        mycon.Close()
        mycon.Dispose()
    End Function
    ''' <summary>
    ''' True when the shorter array matches the start of the longer one and every extra byte is
    ''' zero. For example {109,0,0} and {109} are equal, while {109,1} and {109} are not.
    ''' Equal-length arrays skip the second loop.
    ''' </summary>
    Function ByteCompare(ByVal f1 As Byte(), ByVal f2 As Byte()) As Boolean
        Dim i As Integer
        Dim xLarge() As Byte
        Dim xSmall() As Byte
        Dim theCheck As Boolean = True

        ' here we check the results to make sure this is valid
        If UBound(f1) > UBound(f2) Then
            xLarge = f1
            xSmall = f2
        Else
            xLarge = f2
            xSmall = f1
        End If

        For i = 0 To UBound(xSmall)
            If xSmall(i) <> xLarge(i) Then
                theCheck = False
                Exit For
            Else
                theCheck = True
            End If
        Next

        ' i carries on from where the first loop stopped. After a full match that is one past the
        ' shorter array; after a mismatch theCheck is already False and is never set back to True.
        For i = i To UBound(xLarge)
            If xLarge(i) <> 0 Then
                theCheck = False
                Exit For
            End If
        Next
        Return theCheck
    End Function

    ' here we create the key
    Function MakeKey(ByVal TheString As String, ByVal theSalt() As Byte) As Byte()
        ' The salt comes from the abyteSALT field, so callers must set it first, as VerifyPWD
        ' does.
        Dim pdb As New PasswordDeriveBytes(TheString, Me.abyteSALT)    'Get the key from password, using the salt for a seed
        Dim key As Byte()
        Dim temp(31) As Byte
        ' temp only supplies the length, so the key is 32 bytes.
        key = pdb.GetBytes(temp.Length)
        Return key
    End Function

    ''' <summary>
    ''' Decrypts with RijndaelManaged at its default settings, so theIV must match its 16-byte
    ''' block. Any exception, such as a padding error from a wrong key, is swallowed and Nothing is
    ''' returned.
    ''' </summary>
    Function DecryptValue(ByVal TheValue As Byte(), ByVal theKey() As Byte, ByVal theIV() As Byte) As String
        Dim ASCII As New System.Text.ASCIIEncoding()
        Dim DecryptedData As String
        Dim clearbytes() As Byte
        Dim rm As New RijndaelManaged
        Try

            'Create the memory stream and filter
            Dim myMemstream As New System.IO.MemoryStream(TheValue)

            Dim myDecstream As New CryptoStream(myMemstream, _
                  rm.CreateDecryptor(theKey, theIV), CryptoStreamMode.Read)

            'Read the value from the crypto stream
            ReDim clearbytes(TheValue.Length)
            myDecstream.Read(clearbytes, 0, clearbytes.Length)

            'Return the ASCII encoded result
            DecryptedData = ASCII.GetString(clearbytes)
        Catch ex As Exception
        End Try
        Return DecryptedData

    End Function


    ' this function determines if the database is in the expected location
    Function getDBpath(ByVal startdir As String) As String
        ' A folder ending in "db" must hold addbk.mdb directly. One ending in "Vault" must hold it
        ' in a db subfolder. Anything else, or a missing file, returns the "not found" marker that
        ' btnImport_Click checks.
        If startdir.EndsWith("db") = True Then
            Dim dbfile As New System.IO.FileInfo(startdir & "\addbk.mdb")
            If dbfile.Exists = True Then
                Return dbfile.FullName
            Else
                Return "not found"
            End If
        ElseIf startdir.EndsWith("Vault") = True Then
            Dim targetDir As System.IO.DirectoryInfo = New System.IO.DirectoryInfo(startdir & "\db")
            Try
                If targetDir.Exists = True Then
                    Dim dbfile As New System.IO.FileInfo(startdir & "\db\addbk.mdb")
                    If dbfile.Exists = True Then
                        Return dbfile.FullName
                    Else
                        Return "not found"
                    End If
                Else
                    Return "not found"
                End If
            Catch ex As Exception
                Console.WriteLine("The process failed: {0}", ex.ToString())
            End Try
        Else
            Return "not found"
        End If

    End Function

    ' here we log the messages
    Public Sub LogMsg(ByVal theMsg As String)
        ' Selecting the newest item scrolls the list so the latest message stays visible.
        Dim li As New ListItem
        li.Value = theMsg
        lstLog.Items.Add(li)

        lstLog.SelectedIndex = lstLog.Items.Count - 1
    End Sub

    Public Sub LogMsgCSV(ByVal theMsg As String)
        Dim li As New ListItem
        li.Value = theMsg
        LstLogCSV.Items.Add(li)

        ' Same scrolling as LogMsg, but for the CSV log.
        LstLogCSV.SelectedIndex = LstLogCSV.Items.Count - 1
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        ' An empty path ends in neither suffix, so it would also give "not found"; the empty check
        ' comes first so it shows its own message.
        Dim thePath As String = getDBpath(txtDir.Text)
        If txtDir.Text.Length = 0 Then
            MsgBox("Please select the folder of the previous version.", MsgBoxStyle.Exclamation, "No folder specified")
            txtDir.Select()
        ElseIf thePath = "not found" Then
            MsgBox("The information could not be found in the directory specified", MsgBoxStyle.Exclamation, "No folder specified")
            txtDir.Select()
        Else
            ' Share Deny None lets the old database open even if another process has it open.
            ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & thePath & ";Mode=Share Deny None"
            ' VerifyPWD must pass before ImportData, because it sets abyteKEY for the records.
            If VerifyPWD() Then
                LogMsg("Websites Located")
                ImportData()
                MsgBox("Import Complete", MsgBoxStyle.Information, "Import Websites")
            Else
                MsgBox("Your password did not match the previous version, please try again", MsgBoxStyle.Information, "Password Verification Failed")
                txtPWD.Text = ""
                txtPWD.Select()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub btnBrowseCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseCSV.Click
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyComputer)
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtDirCSV.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Imports a CSV through the OLE DB text driver. The folder acts as the database and the file
    ''' name as the table, and HDR=Yes takes the column names category, description, username,
    ''' password and url from the first line. Rows are sorted by category. The extension check is
    ''' case-sensitive, so ".CSV" is rejected.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim table As New System.Data.DataTable("passwords")
        If Me.txtDirCSV.Text.EndsWith(".csv") Then
            Dim myFileInfo As FileInfo = New FileInfo(Me.txtDirCSV.Text)
            Dim conn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & myFileInfo.Directory.FullName & ";Extended Properties=""text;HDR=Yes;FMT=Delimited"";")
            Dim adapter As New OleDbDataAdapter("SELECT * FROM [" & myFileInfo.Name & "] order by category", conn)

            adapter.Fill(table)
            PB2.Minimum = 0
            ' With 10 rows the maximum is 9, and PB2.Value runs from 0 to 9; with no rows it stays
            ' at 0 instead of going negative.
            PB2.Maximum = Math.Max(table.Rows.Count - 1, 0)
            For i As Integer = 0 To table.Rows.Count - 1
                Application.DoEvents()
                ' Add the category to the new database
                Dim mynewCatId As Integer

                ' The category is looked up, and created if missing, before AddPasswordsCSV
                ' filters rows, so a category can be added even when none of its rows are
                ' imported. Unlike the guarded reads below, this read has no Try, so a missing
                ' category column throws.
                mynewCatId = IsCategory(table.Rows(i).Item("category").ToString)

                If mynewCatId = -1 Then
                    mynewCatId = AddNewCat(table.Rows(i).Item("category").ToString)
                    LogMsgCSV("Adding Category..." & table.Rows(i).Item("category").ToString)
                End If
                ' Add all accounts to the new database

                ' only added if the description and password are not empty
                Dim category As String = ""
                Dim pwd As String = ""
                Dim username As String = ""
                Dim description As String = ""
                Dim url As String = ""

                ' Each column read is guarded on its own, so a missing column leaves its empty
                ' default.
                Try
                    category = table.Rows(i).Item("category").ToString
                Catch ex As Exception

                End Try
                Try
                    description = table.Rows(i).Item("description").ToString
                Catch ex As Exception

                End Try
                Try
                    username = table.Rows(i).Item("username").ToString
                Catch ex As Exception

                End Try
                Try
                    pwd = table.Rows(i).Item("password").ToString
                Catch ex As Exception

                End Try
                Try
                    url = table.Rows(i).Item("url").ToString
                Catch ex As Exception

                End Try
                AddPasswordsCSV(category, description, username, pwd, url, mynewCatId)
                PB2.Value = i
                Application.DoEvents()
            Next i

            ' The tree is reloaded once, after every row has been processed.
            mainform.LoadTreeView()
            PB2.Value = PB2.Maximum
            Application.DoEvents()
        Else
            MsgBox("Please select a file with a .CSV extention", MsgBoxStyle.Information, "Import file selection")
        End If
    End Sub

    Private Sub btnClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This handler is the one wired to btnClose.
        Me.Close()
    End Sub

End Class
