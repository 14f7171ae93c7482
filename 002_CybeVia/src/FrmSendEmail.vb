' A form holding a voucher's identifiers and email settings in fields; its constructor attaches
' load, save and format-box handlers at run time, and its quit button closes it.
Imports System.Net.Mail
Public Class FrmSendEmail
    Public VchCode As Long
    Dim VchType As Integer
    Dim VchNO As String
    Dim CnfgSenderOption, CnfgSendReport, CnfgSMTPServer, CnfgUserName, CnfgPassword, CnfgPort, CnfgFrom, CnfgReplyTo, CnfgEmailHeader, CnfgEmailFooter

    Public Sub New()
        InitializeComponent()
        ' These handlers are attached after InitializeComponent because the controls they bind to
        ' are only created there.
        AddHandler Me.Load, AddressOf FrmSendEmail_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler txtRALBETOFormat.Text_KeyDown, AddressOf txtRALBETOFormat_Text_KeyDown
        AddHandler txtRALBETOFormat.Text_GotFocus, AddressOf txtRALBETOFormat_Text_GotFocus
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

End Class
