''' <summary>
''' Holds a reference code paired with an integer status, both as public fields.
''' </summary>
Public Class JobCardRefStatus

    Public refcode As String
    Public Status As Integer
End Class
