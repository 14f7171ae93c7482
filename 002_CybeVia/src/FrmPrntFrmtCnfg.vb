''' <summary>
''' Form whose constructor attaches the Load and Save-click handlers by hand, while the close label
''' and Button2 both just close it.
''' </summary>
Public Class FrmPrntFrmtCnfg
    Public FormatName As String
    ''' <summary>
    ''' Shared, so every instance of this form sees the same value.
    ''' </summary>
    Public Shared InvPrinterConfiguration As String

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf FrmPrntFrmtCnfg_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
