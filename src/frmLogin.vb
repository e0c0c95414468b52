Option Strict Off
Option Explicit On

Imports System.Security.Cryptography
Imports System.Text
Imports System
Imports System.IO
Imports System.Data

Public Class frmLogin
    Dim NewPwd As Boolean
    Public PrintExport As Boolean = False
    Dim appDir As String = System.AppDomain.CurrentDomain.BaseDirectory & "\db\addbk.mdb"
    Dim ACCESS_CONNECTION_STRING As String = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & appDir & ";Mode=Share Deny None"
    Public ConnectionString As String = ACCESS_CONNECTION_STRING
    Private abyteSALT(15) As Byte                       ' This is the encryption/decryption key salt
    Public abyteKEY(31) As Byte                         ' This is the encryption/decryption key
    Private abyteIV() As Byte                           ' Just something that you add to help randomize the key
    Private encrypted() As Byte
    'This form should be called with the method from the main form invoking this form
    Private mfrmMain As frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Public property that should point to the form - called formMain - exposed as public thru this property
    Public Property formMain() As frmMain
        Get
            formMain = mfrmMain
        End Get
        Set(ByVal Value As frmMain)
            mfrmMain = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancelling the Print/Export check leaves the program running.
        If Not PrintExport Then formMain.RunProgram = False
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If NewPwd Then
            If txtPWD.Text.Length < 6 Then
                If MsgBox("It is suggested, for security reasons to use a Master Password of at least 6 Characters " & _
                                " click CANCEL to enter a different password or OK to use this password", MsgBoxStyle.OkCancel, "Password Length") = MsgBoxResult.Cancel Then
                    txtPWD.Focus()
                    txtPWD.Text = ""
                    txtReEnter.Text = ""
                    Exit Sub
                End If
            End If
            If txtPWD.Text <> txtReEnter.Text Then
                MsgBox("Passwords entered did not match, Please try again.", MsgBoxStyle.Exclamation, "Password don't match")
                txtPWD.Focus()
                txtPWD.Text = ""
                txtReEnter.Text = ""
                Exit Sub
            End If
            SaveMasterPwd()      'Encrypt the pwd and store it
        Else
            If VerifyPWD() Then
                Me.Hide()
                formMain.Visible = True
                If PrintExport Then
                    Dim f As New print
                    f.formMain = formMain
                    f.Visible = True
                    PrintExport = False
                End If
            Else
                txtPWD.Text = ""
                txtPWD.Focus()
            End If
        End If
    End Sub

    Public Sub CheckMasterPwd()
        ' Check if the master password is present or not
        Dim DBCmd As OleDb.OleDbCommand
        Dim DBCon As OleDb.OleDbConnection

        Try
            Dim DBReader As OleDb.OleDbDataReader
            Dim strSQL As String

            strSQL = "SELECT * FROM pwds where catid = 0"
            DBCon = New OleDb.OleDbConnection(ConnectionString)
            DBCon.Open()
            DBCmd = New OleDb.OleDbCommand(strSQL, DBCon)
            DBReader = DBCmd.ExecuteReader()

            If DBReader.HasRows Then
                NewPwd = False
            Else
                NewPwd = True
            End If

            If NewPwd Then
                txtReEnter.Visible = True
                lblreenter.Visible = True
                lblmsg.Text = "No Master Password has been found.  " & _
                                "Please enter a new master password.  It is critical not to forget " & _
                                "this password as it will unlock your password vault."
            End If
        Catch ex As SystemException
            MsgBox("Error encountered - " & ex.ToString)
        End Try

        DBCon.Close()
        DBCon.Dispose()
    End Sub

    Public Function VerifyPWD() As Boolean
        ' If the master PASSWORD password is present then check to see if entered password is correct
        Dim DBCmd As OleDb.OleDbCommand
        Dim DBCon As OleDb.OleDbConnection
        Dim DBReader As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim strDecName As String
        Dim strDecPWD As String
        Dim abytePwd() As Byte
        Dim ASCII As New System.Text.ASCIIEncoding()
        Dim blnSameBytes As Boolean

        Try
            strSQL = "SELECT * FROM pwds where catid=0"
            DBCon = New OleDb.OleDbConnection(ConnectionString)
            DBCon.Open()
            DBCmd = New OleDb.OleDbCommand(strSQL, DBCon)
            DBReader = DBCmd.ExecuteReader()

            While DBReader.Read()
                abyteSALT = CType(DBReader.Item("f1"), Byte())
                strDecName = DecryptValue(CType(DBReader.Item("f3"), Byte()), MakeKey(txtPWD.Text, CType(DBReader.Item("f1"), Byte())), CType(DBReader.Item("f2"), Byte()))
                If ByteCompare(ASCII.GetBytes(strDecName), ASCII.GetBytes("master")) Then
                    abytePwd = ASCII.GetBytes(txtPWD.Text)
                    strDecPWD = DecryptValue(CType(DBReader.Item("pwd"), Byte()), MakeKey(txtPWD.Text, CType(DBReader.Item("f1"), Byte())), CType(DBReader.Item("f2"), Byte()))
                    If ByteCompare(abytePwd, ASCII.GetBytes(strDecPWD)) Then
                        blnSameBytes = True
                        abyteKEY = MakeKey(txtPWD.Text, CType(DBReader.Item("f1"), Byte()))
                    Else
                        blnSameBytes = False
                    End If
                Else
                    blnSameBytes = False
                End If
            End While

        Catch ex As Exception
            MsgBox("Error encountered during master password verification, try again", MsgBoxStyle.Critical, "Master Password Verification")
            blnSameBytes = False
        End Try

        DBCon.Close()
        DBCon.Dispose()
        Return blnSameBytes
    End Function

    Public Function ByteCompare(ByVal f1() As Byte, ByVal f2() As Byte) As Boolean
        ' Compare the two password bytes
        Dim blnSame As Boolean
        Dim i As Integer
        Dim ALong() As Byte
        Dim ShrtByte() As Byte

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'PURPOSE: Compare the two byte array's to validate password
        'PARAMETERS: f1() - created from the ENTERED password
        '		         f2() - created from the decrypted master password
        'RETURNS: True/False
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        If UBound(f1) > UBound(f2) Then
            ALong = f1
            ShrtByte = f2
        Else
            ALong = f2
            ShrtByte = f1
        End If

        'loop through short array - to compare bytes
        For i = 0 To UBound(ShrtByte)
            If ShrtByte(i) <> ALong(i) Then
                ByteCompare = False
                'exit if an array value does not match
                Exit For
            End If
            ByteCompare = True

        Next i

        'loop through longer array to make sure extra values
        'are also empty
        For i = i To UBound(ALong)
            If ALong(i) <> 0 Then
                ByteCompare = False
                'exit if value in extra byte is found
                Exit For
            End If
        Next i
    End Function

    Public Sub CreateKey(ByVal strPWD As String)
        ' Create the encoding key
        Dim PWGen As New PasswordDeriveBytes(strPWD, abyteSALT)

        'encrypt the value with the newly generated key
        abyteKEY = PWGen.GetBytes(abyteKEY.Length)
    End Sub

    Public Function MakeKey(ByVal TheString As String, ByVal theSalt() As Byte) As Byte()
        ' Create a new key using the entered password  and the old salt, used during verification
        Dim PWGen As PasswordDeriveBytes
        Dim aKey() As Byte
        Dim bKey As Byte()

        PWGen = New PasswordDeriveBytes(TheString, abyteSALT)
        'make a 256-bit (32 byte) key
        aKey = New Byte(31) {}
        bKey = PWGen.GetBytes(aKey.Length)

        Return bKey
    End Function

    Public Function DecryptValue(ByVal TheValue() As Byte, ByVal theKey() As Byte, ByVal theIV() As Byte) As String
        Dim unencryptedValue() As Byte
        Dim decryptedValue As String
        Dim cryptoT As ICryptoTransform
        Dim cs As CryptoStream
        Dim ms As MemoryStream
        Dim ASCII As New System.Text.ASCIIEncoding()
        Dim rm As New RijndaelManaged

        Try
            cryptoT = rm.CreateDecryptor(theKey, theIV)
            ' The memory stream that will hold the encrypted bytes
            ms = New MemoryStream(TheValue)
            cs = New CryptoStream(ms, cryptoT, CryptoStreamMode.Read)
            unencryptedValue = New Byte(TheValue.Length) {}
            'read the unencrypted values from the crypto stream
            cs.Read(unencryptedValue, 0, unencryptedValue.Length)
            'get the string value of the unencrypted bytes
            decryptedValue = ASCII.GetString(unencryptedValue)

        Catch ex As Exception

        End Try

        Return decryptedValue
    End Function

    Public Sub SaveMasterPwd()
        ' Save the masterpassword information in the database
        Dim DBCmd As OleDb.OleDbCommand
        Dim DBCon As OleDb.OleDbConnection
        Dim sqlInsert As String
        Dim intRowsAffected As Integer
        Dim cryptoStream As CryptoStream
        Dim cryptoT As ICryptoTransform
        Dim unencryptedBytes() As Byte
        Dim mStream As MemoryStream
        Dim rm As New RijndaelManaged

        Dim ASCII As New System.Text.ASCIIEncoding()
        Dim RNG As RandomNumberGenerator = RandomNumberGenerator.Create()

        ' This basically creates a random salt that is used in the encryption
        RNG.GetBytes(abyteSALT)

        ' Product the key that will be used in the encryption
        CreateKey(txtPWD.Text)

        'This creates a random Vector
        rm.GenerateIV()
        abyteIV = rm.IV

        cryptoT = rm.CreateEncryptor(abyteKEY, abyteIV)

        ' The memory stream that will hold the encrypted bytes
        mStream = New MemoryStream()
        ' The crypto stream that will do the encrypting
        cryptoStream = New CryptoStream(mStream, cryptoT, CryptoStreamMode.Write)
        ' Get the bytes that will be encrypted into the memory steam 
        unencryptedBytes = ASCII.GetBytes(txtPWD.Text)
        ' Write out the bytes to the memory stream, which will encrypt them
        ' The encrypted bytes will now be in mStream (memory stream)
        cryptoStream.Write(unencryptedBytes, 0, unencryptedBytes.Length)
        cryptoStream.FlushFinalBlock()

        encrypted = mStream.ToArray()

        Try

            sqlInsert = "INSERT INTO pwds ( f1, f2,  f3,  pwd) " & _
                                  " values (@SALT,@IV,@Username,@pwd)"
            DBCon = New OleDb.OleDbConnection(ConnectionString)
            DBCon.Open()
            DBCmd = New OleDb.OleDbCommand(sqlInsert, DBCon)


            With DBCmd
                .Parameters.Add(New System.Data.OleDb.OleDbParameter("@SALT", System.Data.OleDb.OleDbType.Binary)).Value = abyteSALT
                .Parameters.Add(New System.Data.OleDb.OleDbParameter("@IV", System.Data.OleDb.OleDbType.Binary)).Value = abyteIV
                .Parameters.Add(New System.Data.OleDb.OleDbParameter("@Username", System.Data.OleDb.OleDbType.Binary)).Value = EncryptString("master", abyteSALT, abyteIV, abyteKEY)
                .Parameters.Add(New System.Data.OleDb.OleDbParameter("@pwd", System.Data.OleDb.OleDbType.Binary)).Value = EncryptString(txtPWD.Text, abyteSALT, abyteIV, abyteKEY)
            End With

            intRowsAffected = DBCmd.ExecuteNonQuery()

            If intRowsAffected <> 1 Then
                MsgBox("Update Failed. MASTER", MsgBoxStyle.Critical, "Update")
            Else
                DBCon.Close()
                DBCmd.Dispose()
                DBCon.Dispose()

                txtReEnter.Visible = False
                lblreenter.Visible = False
                lblmsg.Text = "Enter your master password to unlock the password vault"
                Me.Hide()
            End If

        Catch ex As System.Data.OleDb.OleDbException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "SQL Error")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "General Error")
        End Try
    End Sub

    Public Function EncryptString(ByVal TheString As String, ByVal TheSalt() As Byte, ByVal TheIV() As Byte, ByVal TheKey() As Byte) As Byte()

        Dim ASCII As New System.Text.ASCIIEncoding()
        Dim rm As New RijndaelManaged

        Dim cryptoT As ICryptoTransform   ' Our main crypto transformation object
        cryptoT = rm.CreateEncryptor(TheKey, TheIV)   'get a encryptor (one-way) for this data

        Dim mStream As MemoryStream   ' The memory stream that will hold the encrypted bytes
        mStream = New MemoryStream()

        Dim cryptoStream As CryptoStream    ' The crypto stream that will do the encrypting
        cryptoStream = New CryptoStream(mStream, cryptoT, CryptoStreamMode.Write)


        Dim unencryptedBytes() As Byte    ' Get the bytes that will be encrypted into the memory steam 
        unencryptedBytes = ASCII.GetBytes(TheString)


        cryptoStream.Write(unencryptedBytes, 0, unencryptedBytes.Length)  ' Write out the bytes to the memory stream, which will encrypt them
        cryptoStream.FlushFinalBlock()   ' The encrypted bytes will now be in mStream (memory stream)

        Dim encryptedValue() As Byte
        encryptedValue = mStream.ToArray()   ' Get the encrypted bytes from the memory stream

        Return encryptedValue
    End Function

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckMasterPwd()
        txtPWD.Focus()
    End Sub

    Private Sub frmLogin_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        txtPWD.Focus()
    End Sub

    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtPWD.Focus()
    End Sub

End Class
