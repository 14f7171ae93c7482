' Windows Forms designer partial class for a print-design form, holding its text boxes for footer
' declarations, bank, terms, signature and logo lines, daily message and wastage quantity, along
' with group boxes, Save/Preview/Quit buttons, labels and a few settings fields. CalculateWidth
' sets lblTotalWidth by adding two results of PrintColumnsWidth for this form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmStandardPrintDesign2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so procedures with Handles clauses can bind to its
    ''' events.
    ''' </summary>
    Friend WithEvents txtFooterNoOfLogo As CybeVia.KPTextBox
    Friend WithEvents txtLogoBottom As CybeVia.KPTextBox
    Friend WithEvents txtDailyMessage As CybeVia.KPTextBox
    Friend WithEvents txtFooterSign2 As CybeVia.KPTextBox
    Friend WithEvents txtFooterSign1 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms6 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms5 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms4 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms3 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms2 As CybeVia.KPTextBox
    Friend WithEvents txtFooterTerms1 As CybeVia.KPTextBox
    Friend WithEvents txtFooterBank2 As CybeVia.KPTextBox
    Friend WithEvents txtFooterBank1 As CybeVia.KPTextBox
    Friend WithEvents txtFooterDec2 As CybeVia.KPTextBox
    Friend WithEvents txtFooterDec3 As CybeVia.KPTextBox
    Friend WithEvents txtFooterDec1 As CybeVia.KPTextBox
    Friend WithEvents KpGroup16 As CybeVia.KPGroup
    Friend WithEvents KpGroup15 As CybeVia.KPGroup
    Friend WithEvents KpGroup14 As CybeVia.KPGroup
    Friend WithEvents KpGroup13 As CybeVia.KPGroup
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtMCAddress As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblS29 As System.Windows.Forms.Label
    Friend WithEvents txtWastageQty As CybeVia.KPTextBox
    Friend WithEvents txtWastageQtyChr As CybeVia.KPTextBox

    Private FirstTimeActive As Boolean
    ''' <summary>
    ''' These public fields can be read or set by any code holding the form, and they start at zero
    ''' until assigned.
    ''' </summary>
    Public tmpVchType As Integer
    Public MasterType As Integer
    Public PrintingTypeInvAccount As Integer
    Public ModMasterCode As Long
    Private FirstTimeInvoiceOpen As Boolean
    ''' <summary>
    ''' This string is Nothing and the three line counts are zero until code assigns them.
    ''' </summary>
    Private DlrItemString As String
    Private DlrTotalHdrLines As Integer
    Private DlrBodyHdrLines As Integer
    Private DlrFtrLines As Integer

    ' Printed line width in characters of all the columns.
    Private Sub CalculateWidth()
        ' PrintColumnsWidth is called twice on this form, once with False and once with True, and
        ' the two results are added. The label changes only when this method runs.
        lblTotalWidth.Text = PrintColumnsWidth(Me, False) + PrintColumnsWidth(Me, True)
    End Sub
End Class
