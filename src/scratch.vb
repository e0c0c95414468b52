''' <summary>
''' Layout lives in the designer partial; this half adds no behaviour.
''' </summary>
Public Class scratch

End Class
