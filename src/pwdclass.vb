Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.Cryptography

Imports System.Security.Cryptography.X509Certificates

''' <summary>
''' Tree node that carries one stored credential record: plain descriptive fields plus byte arrays
''' of encrypted data, which the Decrypt methods turn back into text.
''' </summary>
Public Class pwdclass
    Inherits TreeNode


    Private mID As Integer
    Public Property ID() As Integer
        Get
            Return mID
        End Get
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property
    Private mIcon As Integer
    Public Property Icon() As Integer
        Get
            Return mIcon
        End Get
        Set(ByVal Value As Integer)
            mIcon = Value
        End Set
    End Property

    Private mUpdateDate As DateTime
    Public Property UpdateDate() As DateTime
        Get
            Return mUpdateDate
        End Get
        Set(ByVal Value As DateTime)
            mUpdateDate = Value
        End Set
    End Property
    Private mUsername As String
    Public Property username() As String
        Get
            Return mUsername
        End Get
        Set(ByVal Value As String)
            mUsername = Value
        End Set
    End Property
    Private mPwd As String
    Public Property pwd() As String
        Get
            Return mPwd
        End Get
        Set(ByVal Value As String)
            mPwd = Value
        End Set
    End Property
    Private mDesc As String
    Public Property desc() As String
        Get
            Return mDesc
        End Get
        Set(ByVal Value As String)
            mDesc = Value
        End Set
    End Property
    Private mCategory As String
    Public Property Category() As String
        Get
            Return mCategory
        End Get
        Set(ByVal Value As String)
            mCategory = Value
        End Set
    End Property
    Private mTags As String
    Public Property Tags() As String
        Get
            Return mTags
        End Get
        Set(ByVal Value As String)
            mTags = Value
        End Set
    End Property
    Private mType As String
    Public Property Type() As String
        Get
            Return mType
        End Get
        Set(ByVal Value As String)
            mType = Value
        End Set
    End Property
    Private mCatid As Integer
    Public Property CatId() As Integer
        Get
            Return mCatid
        End Get
        Set(ByVal Value As Integer)
            mCatid = Value
        End Set
    End Property
    Private mURL As String
    Public Property URL() As String
        Get
            Return mURL
        End Get
        Set(ByVal Value As String)
            mURL = Value
        End Set
    End Property
    Private mComments As String
    Public Property comments() As String
        Get
            Return mComments
        End Get
        Set(ByVal Value As String)
            mComments = Value
        End Set
    End Property
    ''' <summary>
    ''' Ciphertext of the password. DecryptPwd reads it with the Rijndael key and IV taken from f5
    ''' and f2, while DecryptPwdRSA treats it as RSA ciphertext.
    ''' </summary>
    Private mEncryptedPwd As Byte()
    Public Property EncryptedPWD() As Byte()
        Get
            Return mEncryptedPwd
        End Get
        Set(ByVal Value As Byte())
            mEncryptedPwd = Value
        End Set
    End Property
   
    Private mf1 As Byte() 'this field stores the first field of a PK, encrypted value
    Public Property f1() As Byte()
        Get
            Return mf1
        End Get
        Set(ByVal Value As Byte())
            mf1 = Value
        End Set
    End Property

    ''' <summary>
    ''' DecryptPwd and DecryptValue also use these bytes as the Rijndael IV, and DecryptPwdRSA uses
    ''' them as the DP parameter.
    ''' </summary>
    Private mf2 As Byte() 'this field stores the second field of a PK, encrypted value
    Public Property f2() As Byte()
        Get
            Return mf2
        End Get
        Set(ByVal Value As Byte())
            mf2 = Value
        End Set
    End Property
    Private mf3 As Byte() 'this field stores the third field of a PK, encrypted value
    Public Property f3() As Byte()
        Get
            Return mf3
        End Get
        Set(ByVal Value As Byte())
            mf3 = Value
        End Set
    End Property
    Private mf4 As Byte() 'this field stores the fourth field of a PK, encrypted value
    Public Property f4() As Byte()
        Get
            Return mf4
        End Get
        Set(ByVal Value As Byte())
            mf4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Also the Rijndael key in DecryptPwd and DecryptValue, and InverseQ in DecryptPwdRSA, so
    ''' changing it affects both decryption paths.
    ''' </summary>
    Private mf5 As Byte() 'this field stores the fifth field of a PK, encrypted value
    Public Property f5() As Byte()
        Get
            Return mf5
        End Get
        Set(ByVal Value As Byte())
            mf5 = Value
        End Set
    End Property

    Private mf6 As Byte() 'this field stores the sixth field of a PK, encrypted value
    Public Property f6() As Byte()
        Get
            Return mf6
        End Get
        Set(ByVal Value As Byte())
            mf6 = Value
        End Set
    End Property

    Private mf7 As Byte() 'this field stores the seventh field of a PK, encrypted value
    Public Property f7() As Byte()
        Get
            Return mf7
        End Get
        Set(ByVal Value As Byte())
            mf7 = Value
        End Set
    End Property
    ''' <summary>
    ''' Besides being the RSA Q parameter, these bytes are what ByteArrayToImage tries to load as an
    ''' image.
    ''' </summary>
    Private mf8 As Byte() 'this field stores the eighth field of a PK, encrypted value
    Public Property f8() As Byte()
        Get
            Return mf8
        End Get
        Set(ByVal Value As Byte())
            mf8 = Value
        End Set
    End Property
    Private mAutoLogin As Integer
    ' Convert AutoLogin: 0=FALSE, 1=TRUE
    Public Property AutoLogin() As Integer
        Get
            Return mAutoLogin
        End Get
        Set(ByVal Value As Integer)
            mAutoLogin = Value
        End Set
    End Property

    ''' <summary>
    ''' Refilled from f1–f8 on every DecryptPwdRSA call, overwriting the previous call's values.
    ''' </summary>
    Private RSAparams As RSAParameters
    Private encrypted As Byte()

    Public Function ByteArrayToImage() As System.Drawing.Image
        Try
            ' An upper bound above zero means at least two bytes, so an empty or single-byte array
            ' returns Nothing without decoding. A Nothing array throws inside the Try and also
            ' ends as Nothing.
            If mf8.GetUpperBound(0) > 0 Then
                Dim ms As System.IO.MemoryStream = New IO.MemoryStream(mf8)
                ' Bytes that are not a readable image make FromStream throw, and the Catch turns
                ' that into Nothing. Callers must check for Nothing instead of expecting an
                ' exception.
                Return Image.FromStream(ms, True)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Decrypts EncryptedPWD with RijndaelManaged in its default mode and padding, using f5 as key
    ''' and f2 as IV, and decodes the plaintext bytes as ASCII.
    ''' </summary>
    Public Function DecryptPwd() As String
        'for PWD encrypted values
        Dim objRMCrypto As RijndaelManaged = New RijndaelManaged()
        Dim ByteConverter As ASCIIEncoding = New ASCIIEncoding()
        Dim arrData As Byte()
        Dim cs As CryptoStream
        Dim strData As String


        Try
            Dim key, iv As Byte()
            key = f5
            iv = f2

            Dim ictDecryptor As ICryptoTransform = _
                objRMCrypto.CreateDecryptor(key, iv)

            Dim objMemoryStream As MemoryStream = _
                New MemoryStream(EncryptedPWD)


            cs = New CryptoStream(objMemoryStream, _
             ictDecryptor, _
             CryptoStreamMode.Read)

            ' VB array bounds are inclusive, so the buffer holds EncryptedPWD.Length + 1 bytes,
            ' more than the padded ciphertext's plaintext can occupy.
            arrData = New Byte(EncryptedPWD.Length) {}

            ' Only the byte count returned by this single Read is decoded, so unused buffer bytes
            ' do not appear in the string.
            strData = ByteConverter.GetString(arrData, 0, cs.Read(arrData, 0, arrData.Length))

        Catch ex As Exception

            ' After the message box the function still returns strData, which was never assigned,
            ' so a wrong key, a wrong IV or corrupted ciphertext yields Nothing.
            MsgBox("Error encountered during master password verification, try again", MsgBoxStyle.Critical)

        End Try

        Return strData
    End Function

    ''' <summary>
    ''' Same Rijndael decryption as DecryptPwd, with the same f5 key and f2 IV, but for any byte
    ''' array passed in. Failures are swallowed silently and return Nothing.
    ''' </summary>
    Public Function DecryptValue(ByVal TheValue() As Byte) As String
        'for all other encrypted fields

        Dim objRMCrypto As RijndaelManaged = New RijndaelManaged()
        Dim ByteConverter As ASCIIEncoding = New ASCIIEncoding()
        Dim arrData As Byte()
        Dim cs As CryptoStream
        Dim strData As String

        Try
            Dim key, iv As Byte()
            key = f5
            iv = f2

            Dim ictDecryptor As ICryptoTransform = _
                objRMCrypto.CreateDecryptor(key, iv)

            Dim objMemoryStream As MemoryStream = _
                New MemoryStream(TheValue)

            cs = New CryptoStream(objMemoryStream, _
             ictDecryptor, _
             CryptoStreamMode.Read)

            arrData = New Byte(TheValue.Length) {}

            strData = ByteConverter.GetString(arrData, 0, cs.Read(arrData, 0, arrData.Length))

        Catch ex As Exception

        End Try

        Return strData

    End Function
    ''' <summary>
    ''' Rebuilds a full RSA private key from f1–f8, with f1 as D, f4 as the public exponent and f6
    ''' as the modulus, then decrypts mEncryptedPwd. With no Try block, a bad key or bad ciphertext
    ''' raises an exception to the caller.
    ''' </summary>
    Public Function DecryptPwdRSA() As String
        RSAparams.D = mf1
        RSAparams.DP = mf2
        RSAparams.DQ = mf3
        RSAparams.Exponent = mf4
        RSAparams.InverseQ = mf5
        RSAparams.Modulus = mf6
        RSAparams.P = mf7
        RSAparams.Q = mf8
        Dim objRSACrypto As RSACryptoServiceProvider = New RSACryptoServiceProvider()
        objRSACrypto.ImportParameters(RSAparams)
        Dim arrData As Byte()
        Dim strData As String

        ' False selects PKCS#1 v1.5 padding rather than OAEP, so the ciphertext must use that same
        ' padding.
        arrData = objRSACrypto.Decrypt(mEncryptedPwd, False)
        ' Default UnicodeEncoding reads the plaintext as UTF-16 little-endian, two bytes per
        ' character, unlike the ASCII decoding in the Rijndael methods.
        Dim objUnicodeConverter As UnicodeEncoding = New UnicodeEncoding()
        ' GetCharCount sizes the array so the decoder fills it exactly. For example, 10 plaintext
        ' bytes give 5 characters and an upper bound of 4.
        Dim chrData As Char() = New Char(objUnicodeConverter.GetCharCount(arrData, 0, arrData.Length) - 1) {}
        objUnicodeConverter.GetDecoder().GetChars(arrData, 0, arrData.Length, chrData, 0)
        strData = ""
        Dim i As Integer
        ' An empty plaintext skips the loop and leaves the empty string set above.
        For i = 0 To chrData.Length - 1
            strData = strData + chrData.GetValue(i).ToString()
        Next

        Return strData
    End Function
End Class
