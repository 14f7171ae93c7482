''' <summary>
''' Form that closes itself when the quit button is clicked, and holds voucher, report-format and
''' API settings in fields that its shown handlers neither set nor read.
''' </summary>
Public Class FrmSendRALBETO
    Public VchCode As Long
    ''' <summary>
    ''' These three are declared without an As clause, so each one is typed as Object.
    ''' </summary>
    Public FormatName, FormatCode, ReportName
    Dim ApiName As String
    Dim ApiUserParam As String
    Dim ApiUserName As String
    Dim ApiPasswordParam As String
    Dim ApiPassword As String
    Dim ApiSendierIDParam As String
    Dim ApiSenderID As String
    Dim ApiMobileNoParam As String
    Dim ApiMessageParam As String
    Dim ApiNoOfCharacter As String
    Dim ApiUploadPDF As String
    Dim InvoiceNumber As String
    Dim RALBETOFormatOnly As Boolean = False
    Dim MasterType As Long

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtRALBETOFormat_Load(sender As System.Object, e As System.EventArgs) Handles txtRALBETOFormat.Load

    End Sub

End Class
