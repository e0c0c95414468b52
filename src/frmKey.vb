Partial Public Class frmKey

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Starts the license purchase page in the default browser through the shell; any failure to
    ''' launch it is shown as a message box instead of propagating out of the click handler.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Open browser to sales page
        Try
            System.Diagnostics.Process.Start("http://vendor.example/pwdvault/license.aspx")
        Catch ex As Exception
            MsgBox("This is not a valid Web Address", MsgBoxStyle.Exclamation, "Problem with Hyperlink")
        End Try
    End Sub

    ''' <summary>
    ''' The Access database is expected in a db folder under the application base directory; the
    ''' path is built once when the form instance is created.
    ''' </summary>
    Dim appDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "\db\addbk.mdb"
    Private ACCESS_CONNECTION_STRING As String = _
               "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & appDir & ";Mode=Share Deny None"
    ''' <summary>
    ''' CheckKey and SaveKey both open connections from this public field, so a caller may point the
    ''' form at another database by assigning it before the form loads.
    ''' </summary>
    Public ConnectionString As String = ACCESS_CONNECTION_STRING

    ''' <summary>
    ''' Must be assigned before the form is loaded, because CheckKey, SaveKey and the cancel handler
    ''' all set RunProgram on it.
    ''' </summary>
    Public FormMain As frmMain

    ''' <summary>
    ''' SecurityStr is the password every AES key is derived from through MakeKey; LimitedLic and
    ''' UnlimitedLic are the plaintext markers stored encrypted in the keys table to mark a trial or
    ''' a full license.
    ''' </summary>
    Private SecurityStr As String = "X16Fski87e"
    Private LimitedLic As String = "ObSRxcC8A4RhplRufeae"
    Private UnlimitedLic As String = "bNitaqNSN9exY0mJG8bv"
    ''' <summary>
    ''' Shared 16-byte salt that MakeKey reads; CheckKey loads it from each row, SaveKey fills it
    ''' with random bytes, and ConvertEmailToKey replaces it with the email bytes, so it must be set
    ''' before every MakeKey call.
    ''' </summary>
    Private abyteSALT(15) As Byte
    Private ShowMe As Boolean
    ''' <summary>
    ''' Both flags are reset at the start of each CheckKey and only set while scanning rows.
    ''' </summary>
    Private LimitedLicFound As Boolean
    Private UnlimitedLicFound As Boolean

    ''' <summary>
    ''' Decrypts with RijndaelManaged defaults (128-bit block, CBC, PKCS7 padding) into a buffer one
    ''' byte longer than the ciphertext, so the plaintext lands at the front and the rest stays
    ''' zero; e.g. a 20-byte marker arrives as 32 bytes of ciphertext, giving 20 text bytes plus 13
    ''' zero bytes, which become trailing NUL characters in the returned string. On any exception it
    ''' shows a message and returns Nothing.
    ''' </summary>
    Public Function DecryptValue(ByVal TheValue() As Byte, _
                                ByVal theKey() As Byte, _
                                ByVal theIV() As Byte) As String

        Dim theDecryptedByteArray() As Byte
        Dim TheDecryptedStringValue As String
        Dim theByteArrayLength As Integer
        Dim theIV2() As Byte
        Dim theKey2() As Byte
        Dim myRijndael As New System.Security.Cryptography.RijndaelManaged
        ' Despite its name this is ASCII, so characters above 127 become question marks;
        ' EncryptString uses the same encoding, so ASCII text round-trips unchanged.
        Dim utf8 As New System.Text.ASCIIEncoding()

        Try
            ' Populate byte arrays for Key and iv
            theKey2 = theKey
            theIV2 = theIV

            Dim decryptor As System.Security.Cryptography.ICryptoTransform = _
                     myRijndael.CreateDecryptor(theKey, theIV)

            Dim msDecrypt As New System.IO.MemoryStream(TheValue)
            Dim csDecrypt As _
                  New System.Security.Cryptography.CryptoStream(msDecrypt, _
                                   decryptor, _
                                   System.Security.Cryptography. _
                                     CryptoStreamMode.Read)

            theByteArrayLength = TheValue.Length
            ' ReDim takes an upper bound, so the array holds Length + 1 bytes.
            ReDim theDecryptedByteArray(theByteArrayLength)

            csDecrypt.Read(theDecryptedByteArray, 0, _
                              theDecryptedByteArray.Length)

            TheDecryptedStringValue = utf8.GetString(theDecryptedByteArray)

        Catch oops As Exception
            MsgBox("Error encountered during master password verification, try again", MsgBoxStyle.Critical)
            Exit Function
        End Try

        Return TheDecryptedStringValue

    End Function

    ''' <summary>
    ''' Encodes the string as ASCII and writes it through an AES encryptor built from TheKey and
    ''' TheIV; padding rounds the output up to the next multiple of 16, e.g. 20 bytes become 32 and
    ''' 16 bytes become 32.
    ''' </summary>
    Public Function EncryptString(ByVal TheString As String, _
                                  ByVal TheSalt() As Byte, _
                                  ByVal TheIV() As Byte, _
                                  ByVal TheKey() As Byte) As Byte()

        Dim myRijndael As New System.Security.Cryptography.RijndaelManaged
        Dim utf8 As New System.Text.ASCIIEncoding()
        Dim encryptor As System.Security.Cryptography.ICryptoTransform

        ' Create regular and encrypted memorystream
        Dim theEncryptedMemStream As New System.IO.MemoryStream()
        Dim theEncryptoCryptoStream As System.Security.Cryptography.CryptoStream
        Dim theEncryptedValue() As Byte
        Dim theValuetoEncryptArray() As Byte

        ' Encrypt it
        encryptor = myRijndael.CreateEncryptor(TheKey, TheIV)

        ' Create a streaming object for the encrypted stream
        theEncryptoCryptoStream = New System.Security.Cryptography.CryptoStream(theEncryptedMemStream, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        ' Copy the normal memorystream to the encrypted one
        theValuetoEncryptArray = utf8.GetBytes(TheString)
        theEncryptoCryptoStream.Write(theValuetoEncryptArray, 0, theValuetoEncryptArray.Length)
        ' Writes the final padded block; without it ToArray would return the ciphertext without
        ' its last block and decryption would fail.
        theEncryptoCryptoStream.FlushFinalBlock()

        'Write the value to the return parameter
        theEncryptedValue = theEncryptedMemStream.ToArray()

        Return theEncryptedValue
    End Function

    ''' <summary>
    ''' Hides the form while the license check runs; CheckKey shows it again only when a trial has
    ''' expired.
    ''' </summary>
    Private Sub frmKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = False
        CheckKey()
    End Sub


    ''' <summary>
    ''' Reads every row of keys, where f1 is the salt, f2 the IV, f3 the encrypted license marker
    ''' and f4 the encrypted save time. After the scan an unlimited marker starts the program, a
    ''' limited one starts it only within 30 days of the stored time, and an empty table gets a new
    ''' trial row. If rows exist but none matches either marker, neither branch runs and RunProgram
    ''' is left unchanged.
    ''' </summary>
    Public Sub CheckKey()

        Dim dbConnection As OleDb.OleDbConnection
        Dim diffDays As Int32
        Dim theKey As String
        Dim Command As OleDb.OleDbCommand
        Dim strSQL As String
        Dim ResultsReader As OleDb.OleDbDataReader
        Dim ReturnVal As Boolean
        Dim utf8 As New System.Text.ASCIIEncoding()

        Try
            strSQL = "SELECT f1,f2,f3,f4 from keys"
            dbConnection = New OleDb.OleDbConnection(ConnectionString)
            dbConnection.Open()
            Command = New OleDb.OleDbCommand(strSQL, dbConnection)
            ResultsReader = Command.ExecuteReader()
            UnlimitedLicFound = False
            LimitedLicFound = False
            ReturnVal = False
            If ResultsReader.HasRows Then
                While ResultsReader.Read()
                    ' Try to decrypt a value in the keys table and compare with the Licenses
                    ' First set the shared salt.
                    abyteSALT = CType(ResultsReader.Item("f1"), Byte())

                    theKey = DecryptValue(CType(ResultsReader.Item("f3"), Byte()), _
                                          MakeKey(SecurityStr, _
                                          CType(ResultsReader.Item("f1"), Byte())), _
                                          CType(ResultsReader.Item("f2"), Byte()))
                    ' ByteCompare ignores the trailing zero bytes that DecryptValue leaves after
                    ' the plaintext.
                    If ByteCompare(utf8.GetBytes(theKey), utf8.GetBytes(UnlimitedLic)) Then
                        UnlimitedLicFound = True
                    ElseIf ByteCompare(utf8.GetBytes(theKey), utf8.GetBytes(LimitedLic)) Then
                        LimitedLicFound = True
                        ' Calculate the number of days left on the license
                        theKey = DecryptValue(CType(ResultsReader.Item("f4"), Byte()), _
                                              MakeKey(SecurityStr, _
                                              CType(ResultsReader.Item("f1"), Byte())), _
                                              CType(ResultsReader.Item("f2"), Byte()))
                        ' Days remaining are the stored date plus 30, minus today, with the time
                        ' dropped; e.g. a row saved 10 days ago gives 20.
                        diffDays = (DateTime.Parse(theKey).AddDays(30).Date - Today).Days
                    End If
                End While

                If UnlimitedLicFound = True Then
                    ReturnVal = True
                    FormMain.RunProgram = True
                    Me.Close()
                    ' Exit Try leaves the block, so the connection is still closed after End Try.
                    Exit Try
                ElseIf LimitedLicFound = True Then
                    ' If license key exists we want to test the val embedded in the encrypted string
                    If DateTime.Parse(theKey).AddDays(30) < Today Then
                        Me.Visible = True
                        Label1.Text = "Your temporary license key has expired.  Please click on the link below to obtain an unlimited license key.  Thank you."
                    Else
                        MsgBox("You have " & diffDays & " days left to try Password Vault", MsgBoxStyle.Information, "Trial Period")
                        ReturnVal = True
                        FormMain.RunProgram = True
                        Me.Close()
                    End If

                    Exit Try
                End If
            Else
                ' Save the updated Key
                SaveKey(LimitedLic)
                ReturnVal = True
                FormMain.RunProgram = True
                Me.Close()
                Exit Try
            End If
        Catch tryfailed As SystemException
            MsgBox("Error encountered - " & tryfailed.ToString)
        End Try
        ' Reached after every normal exit and after a caught SystemException.
        dbConnection.Close()
        dbConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Uses PasswordDeriveBytes over SecurityStr and the abyteSALT field to produce 32 bytes, a
    ''' 256-bit AES key; the same password and salt always give the same bytes, which lets CheckKey
    ''' rebuild the key SaveKey used.
    ''' </summary>
    Public Function MakeKey(ByVal TheString As String, _
                            ByVal theSalt() As Byte) As Byte()

        Dim theKey() As Byte
        Dim thePasswordBytes As New System.Security.Cryptography.PasswordDeriveBytes(TheString, abyteSALT)
        theKey = New Byte(31) {} ' will be 256 bits (8 * 32)
        theKey = thePasswordBytes.GetBytes(theKey.Length)

        Return theKey
    End Function

    ''' <summary>
    ''' Generates a fresh random salt and IV, derives the key, then inserts one row holding the
    ''' salt, the IV, the encrypted license marker and the encrypted current time. OleDb binds
    ''' parameters by position, so the Add order must match the f1 to f4 column order, whatever the
    ''' parameter names are.
    ''' </summary>
    Public Sub SaveKey(ByVal theKey As String)

        Dim myRijndael As New System.Security.Cryptography.RijndaelManaged
        Dim theIV() As Byte
        Dim theSalt() As Byte
        Dim Command As OleDb.OleDbCommand
        Dim strSQL As String
        Dim dbConnection As OleDb.OleDbConnection
        Dim Result As Integer

        Dim rngCsp As Security.Cryptography.RandomNumberGenerator = Security.Cryptography.RandomNumberGenerator.Create()
        rngCsp.GetBytes(abyteSALT)
        ' theSalt receives the 32-byte derived key and is passed as EncryptString's key argument.
        theSalt = MakeKey(SecurityStr, abyteSALT)

        ' The generated IV matches the 128-bit block size, 16 bytes.
        myRijndael.GenerateIV()
        theIV = myRijndael.IV

        Try
            strSQL = "INSERT INTO keys ( f1, f2,  f3,  f4) " & _
                     " values (@SALT,@IV,@key,@date)"

            dbConnection = New OleDb.OleDbConnection(ConnectionString)
            dbConnection.Open()
            Command = New OleDb.OleDbCommand(strSQL, dbConnection)
            With Command
                .Parameters.Add(New OleDb.OleDbParameter("@SALT", OleDb.OleDbType.Binary)).Value = abyteSALT
                .Parameters.Add(New OleDb.OleDbParameter("@IV", OleDb.OleDbType.Binary)).Value = theIV
                .Parameters.Add(New OleDb.OleDbParameter("@key", OleDb.OleDbType.Binary)).Value = EncryptString(theKey, abyteSALT, theIV, theSalt)
                .Parameters.Add(New OleDb.OleDbParameter("@pwd", OleDb.OleDbType.Binary)).Value = EncryptString(Now.ToString, abyteSALT, theIV, theSalt)
            End With

            Result = Command.ExecuteNonQuery()
            ' Exactly one inserted row counts as success.
            If 1 <> Result Then
                MsgBox("Update Failed. Key not saved", MsgBoxStyle.Critical, "Key Update")
                Exit Sub
            End If

            dbConnection.Close()
            Command.Dispose()
            dbConnection.Dispose()

        Catch ex As OleDb.OleDbException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "SQL Error")
        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "General Error")
        Finally
            ' Runs whether or not the insert succeeded, so the program is allowed to start either
            ' way.
            FormMain.RunProgram = True

        End Try
    End Sub

    ''' <summary>
    ''' Treats the longer array (by upper bound) as the reference, compares the overlap byte by
    ''' byte, then requires any extra bytes in the longer array to be zero; e.g. "AB" against "AB"
    ''' plus two zero bytes is True, while a nonzero extra byte gives False. If the shorter array is
    ''' empty the result is always False.
    ''' </summary>
    Public Function ByteCompare(ByVal f1() As Byte, ByVal f2() As Byte) As Boolean
        '
        ' The following code resizes the arrays and compares, regardless of which is bigger
        '
        Dim TempByte1() As Byte
        Dim TempByte2() As Byte
        Dim i, cnt As Integer

        If UBound(f1) > UBound(f2) Then
            TempByte1 = f1
            TempByte2 = f2
        Else
            TempByte1 = f2
            TempByte2 = f1
        End If

        For i = 0 To UBound(TempByte2)
            If TempByte2(i) <> TempByte1(i) Then
                ByteCompare = False
                Exit For
            Else
                ByteCompare = True
            End If
        Next
        For cnt = i To UBound(TempByte1)
            If TempByte1(cnt) <> 0 Then
                ByteCompare = False
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Decodes the bytes as UTF-16 little-endian, two bytes per character; on an exception it shows
    ''' the message and returns Nothing.
    ''' </summary>
    Public Function ByteToString(ByVal bytearray() As Byte) As String
        Dim bytestring As String

        Try
            Dim UnicodeConverter As New System.Text.UnicodeEncoding
            UnicodeConverter = New System.Text.UnicodeEncoding
            bytestring = UnicodeConverter.GetString(bytearray)
            bytearray = UnicodeConverter.GetBytes(bytestring)
        Catch exp As Exception
            MsgBox("error: " & exp.Message)
        End Try

        Return bytestring

    End Function

    ''' <summary>
    ''' Derives the expected key from the email field and compares each text box, case-sensitively,
    ''' with a 4-character slice of it; all five must match.
    ''' </summary>
    Function ValidateKey() As Boolean
        Dim SalT(15) As Byte
        Dim theKey As String = ConvertEmailToKey()
        If txtKey1.Text = theKey.Substring(1, 4) And txtkey2.Text = theKey.Substring(5, 4) And txtkey3.Text = theKey.Substring(10, 4) And txtkey4.Text = theKey.Substring(11, 4) And txtkey5.Text = theKey.Substring(15, 4) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' The UTF-8 bytes of the email serve as the salt, so one email always yields the same
    ''' 64-character uppercase hex string; this overwrites abyteSALT as a side effect.
    ''' </summary>
    Public Function ConvertEmailToKey() As String
        ' Get email from form
        abyteSALT = UTF8StringToBytes(txtemail.Text)
        Dim ario() As Byte = MakeKey(SecurityStr, abyteSALT)
        Dim strVal As String = BytesToHexString(ario)
        Return strVal

    End Function

    Private Function UTF8StringToBytes(ByVal str As String) As Byte()
        Return System.Text.Encoding.UTF8.GetBytes(str)
    End Function

    ''' <summary>
    ''' Two uppercase hex digits per byte, e.g. 10 becomes "0A"; the initial capacity of 64 fits the
    ''' 32-byte derived key.
    ''' </summary>
    Public Function BytesToHexString(ByVal bytes() As Byte) As String
        Dim builder As New System.Text.StringBuilder(64)
        Dim i As Integer
        For i = 0 To bytes.Length - 1
            builder.Append(String.Format("{0:X2}", bytes(i)))
        Next
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' A valid key adds a row holding the unlimited marker, which CheckKey recognises on later
    ''' runs.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If ValidateKey() = True Then
            SaveKey(UnlimitedLic)
            Me.Close()
        Else
            Label1.Text = "The License key you entered was not valid, enter your email and license exactly as found in your activation email."
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' If user cancels do not run the program
        FormMain.RunProgram = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves focus to the next box once four characters are typed; sender.Text is a late-bound call
    ''' on Object.
    ''' </summary>
    Private Sub txtKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKey1.TextChanged
        If sender.Text.Length = 4 Then
            txtkey2.Focus()
        End If
    End Sub

    Private Sub txtkey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtkey2.TextChanged
        If sender.Text.Length = 4 Then
            txtkey3.Focus()
        End If
    End Sub

    Private Sub txtkey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtkey3.TextChanged
        If sender.Text.Length = 4 Then
            txtkey4.Focus()
        End If
    End Sub

    Private Sub txtkey4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtkey4.TextChanged
        If sender.Text.Length = 4 Then
            txtkey5.Focus()
        End If
    End Sub
End Class
