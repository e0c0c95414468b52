' Pairs a display string with an integer ID. ToString returns only the string, so a list control
' shows the text while the ID travels with the item.
Imports System.Security.Cryptography
Imports System.text
Imports VB = Microsoft.VisualBasic
Public Class ListItem
    Private mValue As String
    Private mID As Integer

    Public Sub New(ByVal strValue As String, ByVal intID As Integer)
        mValue = strValue
        mID = intID
    End Sub

    ''' <summary>
    ''' An empty item starts with an empty string and ID 0.
    ''' </summary>
    Public Sub New()
        mValue = ""
        mID = 0
    End Sub

    Public Property ID() As Integer
        Get
            Return mID
        End Get
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return mValue
        End Get
        Set(ByVal Value As String)
            mValue = Value
        End Set
    End Property

    ''' <summary>
    ''' List controls call this to get the text they display.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.mValue
    End Function
End Class
