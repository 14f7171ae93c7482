Partial Class frmConfigInvRegFormat
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region
End Class
