Option Strict Off
Option Explicit On

Public Class pwdGenerator

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The caller sets either this or formWiz before showing the dialog. cmdOk_Click checks this
    ''' one first, so if both are set, only the new-password form receives the password.
    ''' </summary>
    Dim mfrmNewPass As frmNewPass
    Public Property formNewPass() As frmNewPass
        Get
            Return mfrmNewPass
        End Get
        Set(ByVal Value As frmNewPass)
            mfrmNewPass = Value
        End Set
    End Property
    Dim mfrmWiz As wiz
    Public Property formWiz() As wiz
        Get
            Return mfrmWiz
        End Get
        Set(ByVal Value As wiz)
            mfrmWiz = Value
        End Set
    End Property
    Dim mtxtboxLog As Windows.Forms.TextBox
    Public Property txtboxlog() As System.Windows.Forms.TextBox
        Get
            Return mtxtboxLog
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            mtxtboxLog = Value
        End Set
    End Property

    Dim mtxtboxpass As Windows.Forms.TextBox
    Public Property txtboxpass() As System.Windows.Forms.TextBox
        Get
            Return mtxtboxpass
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            mtxtboxpass = Value
        End Set
    End Property

    Dim mWizard As Boolean
    Public Property wizard() As Boolean
        Get
            Return mWizard
        End Get
        Set(ByVal Value As Boolean)
            mWizard = Value
        End Set
    End Property


    ''' <summary>
    ''' NumUDlen.Value is a Decimal passed to an Integer parameter, which Option Strict Off allows.
    ''' The two check boxes select one of the four character-set branches in RandomString.
    ''' </summary>
    Private Sub cmdGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerate.Click
        txtPwd.Text = RandomString(NumUDlen.Value, chklowercase.Checked, ChkSpecial.Checked)
    End Sub

    ''' <summary>
    ''' Builds the password by rejection sampling. Each pass draws a candidate code from 33 to 122
    ''' and appends it only if it falls in the set chosen by the two flags, until exactly iLength
    ''' characters are accepted. Digits (48–57) and uppercase letters (65–90) are allowed in every
    ''' branch, and codes 58–64 and 91–96 are never accepted.
    ''' </summary>
    Function RandomString( _
      ByVal iLength As Integer, _
      ByVal incLower As Boolean, _
      ByVal incSpecial As Boolean) _
      As String
        ' A zero or negative length exits without assigning a result, so the caller gets Nothing
        ' rather than an empty string.
        If iLength <= 0 Then Exit Function

        ' create a random number to use
        Dim randNum As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim randBytes(3) As Byte

        Dim MinNumCharacters As Integer
        Dim MaxNumCharacters As Integer
        Dim MinLowerCaseCharacters As Integer
        Dim MinUpperCase As Integer

        Dim iUpperBounds As Integer

        MinNumCharacters = 48
        MaxNumCharacters = 57
        MinLowerCaseCharacters = 97
        MinUpperCase = 65

        Dim iNextChar As Integer
        Dim Dot As Integer
        Dim Comma As Integer
        Dim Apos As Integer
        Dim Quot As Integer
        Dim MinSpecialChar As Integer
        Dim MaxSpecialChar As Integer

        iUpperBounds = 122
        ' These four punctuation codes (period, comma, apostrophe and double quote) are excluded
        ' from the special range 33–47, even when special characters are requested.
        Dot = 46
        Comma = 44
        Apos = 39
        Quot = 34
        MinSpecialChar = 33
        MaxSpecialChar = 47

        Dim strResult As String
        Dim i As Integer = 0
        strResult = ""

        While i < iLength
            ' choose a character between MinSpecialChar and iUpperBounds inclusive
            randNum.GetBytes(randBytes)
            ' The span is 122 - 33 + 1 = 90. A random value of 200 gives 200 Mod 90 = 20 and a
            ' candidate of 53, the digit 5, which every branch accepts. A value of 100 gives 43, a
            ' plus sign, which is kept only when incSpecial is True.
            iNextChar = MinSpecialChar + CInt(BitConverter.ToUInt32(randBytes, 0) Mod CUInt(iUpperBounds - MinSpecialChar + 1))

            ' A rejected candidate leaves i unchanged, so the While loop just draws again, and
            ' narrower character sets need more draws per character.
            If incLower = False And incSpecial = False Then
                If iNextChar >= MinNumCharacters And iNextChar <= MaxNumCharacters Or iNextChar >= MinUpperCase And iNextChar <= 90 Then
                    strResult = strResult & Chr(iNextChar)
                    i += 1
                End If
            ElseIf incLower = True And incSpecial = False Then
                If iNextChar >= MinNumCharacters And iNextChar <= MaxNumCharacters Or iNextChar >= MinUpperCase And iNextChar <= 90 Or iNextChar >= MinLowerCaseCharacters And iNextChar <= iUpperBounds Then
                    strResult = strResult & Chr(iNextChar)
                    i += 1
                End If
            ElseIf incLower = False And incSpecial = True Then
                ' VB's And binds tighter than Or, so each And group forms one range test, and the
                ' punctuation exclusions apply only to the special range.
                If iNextChar >= MinNumCharacters And iNextChar <= MaxNumCharacters Or iNextChar >= MinUpperCase And iNextChar <= 90 Or iNextChar >= MinSpecialChar And iNextChar <= MaxSpecialChar And iNextChar <> Dot And iNextChar <> Comma And iNextChar <> Apos And iNextChar <> Quot Then
                    strResult = strResult & Chr(iNextChar)
                    i += 1
                End If
            ElseIf incLower = True And incSpecial = True Then
                If iNextChar >= MinNumCharacters And iNextChar <= MaxNumCharacters Or iNextChar >= MinUpperCase And iNextChar <= 90 Or iNextChar >= MinSpecialChar And iNextChar <= MaxSpecialChar And iNextChar <> Dot And iNextChar <> Comma And iNextChar <> Apos And iNextChar <> Quot Or iNextChar >= MinLowerCaseCharacters And iNextChar <= iUpperBounds Then
                    strResult = strResult & Chr(iNextChar)
                    i += 1
                End If
            End If

        End While

        RandomString = strResult

    End Function

    ''' <summary>
    ''' If neither form reference is set, the dialog closes without passing the password anywhere.
    ''' The wizard message is appended to the existing log text with no separator.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If Not formNewPass Is Nothing Then
            formNewPass.txtpassword.Text = txtPwd.Text
        ElseIf Not formWiz Is Nothing Then
            formWiz.txtPass.Text = txtPwd.Text
            formWiz.txtlog.Text = formWiz.txtlog.Text & "You have updated the password...the updated password will be sent back to your browser when you click Next"
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub
End Class
