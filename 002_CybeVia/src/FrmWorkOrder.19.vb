Partial Public Class FrmWorkOrder
    ' A numeric column of the work order lines read back, 0 when it is Null (rows saved without it).
    Private Function GetFieldVal(ByVal Value As Object) As Double
        If Value Is Nothing OrElse IsDBNull(Value) Then Return 0
        Return Val(Value & "")
    End Function
End Class
