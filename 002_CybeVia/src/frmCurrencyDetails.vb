''' <summary>
''' Holds a Date and a Boolean as public fields, with no logic of its own.
''' </summary>
Public Class frmCurrencyDetails

#Region "Variable ........."
    Public tmpCurrencyDate As Date
    Public firstTimeActive As Boolean
#End Region

End Class
