Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the filter rows in the order the print routines read them from ss: 0-2 party range,
    ''' 3-5 date or voucher range, 6 series, 7 format, 8 copies, 9 printer, 13 copy title.
    ''' </summary>
    Private Sub FrmBulkPrintFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TB = New KPTextBox() {OT1, OT2, OT3, OT4, OT5, OT6, OT7, OT8, OT9, OT10, OT11, OT12, OT13, OT14, OT15, OT16, OT17, OT18, OT19, OT20, OT21, OT22, OT23, OT24, OT25, OT26, OT27, OT28, OT29, OT30, OT31, OT32, OT33, OT34, OT35, OT36, OT37, OT38, OT39, OT40}
        LD = New KPListDefault() {LD1, LD2, LD3, LD4, LD5, LD6, LD7, LD8, LD9, LD10, LD11, LD12, LD13, LD14, LD15, LD16, LD17, LD18, LD19, LD20, LD21, LD22, LD23, LD24, LD25, LD26, LD27, LD28, LD29, LD30, LD31, LD32, LD33, LD34, LD35, LD36, LD37, LD38, LD39, LD40}
        LM = New KPListBox() {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20, LM21, LM22, LM23, LM24, LM25, LM26, LM27, LM28, LM29, LM30, LM31, LM32, LM33, LM34, LM35, LM36, LM37, LM38, LM39, LM40}
        LB = New Label() {LB1, LB2, LB3, LB4, LB5, LB6, LB7, LB8, LB9, LB10, LB11, LB12, LB13, LB14, LB15, LB16, LB17, LB18, LB19, LB20, LB21, LB22, LB23, LB24, LB25, LB26, LB27, LB28, LB29, LB30, LB31, LB32, LB33, LB34, LB35, LB36, LB37, LB38, LB39, LB40}
        KpBackScreen1.frm = Me
        KpBackScreen1.lblTitle.Text = "Bulk Printing"
        ' The voucher type follows the node name after "BP", with the codes LoadVchSeries knows.
        Dim P_VchType As Long
        Select Case Mid(NodeId, InStr(NodeId, "BP") + 2)
            Case "Payment" : P_VchType = 19
            Case "Receipt" : P_VchType = 14
            Case "Contra" : P_VchType = 15
            Case "Journal" : P_VchType = 16
            Case "CreditNote" : P_VchType = 18
            Case "DebitNote" : P_VchType = 17
            Case "Sales" : P_VchType = 9
            Case "Purchase" : P_VchType = 2
            Case "PurchaseReturn" : P_VchType = 10
            Case "SaleReturn" : P_VchType = 3
            Case "MaterialIssue" : P_VchType = 11
            Case "MaterialReceipt" : P_VchType = 4
            Case "SaleOrder" : P_VchType = 12
            Case "PurchaseOrder" : P_VchType = 13
            Case "PurchaseQuotation" : P_VchType = 27
            Case "SaleQuotation" : P_VchType = 26
            Case "Indent" : P_VchType = 31
            Case "StockJournal" : P_VchType = 8
            Case "StockTransfer" : P_VchType = 5
            Case "WorkOrder" : P_VchType = 30
        End Select
        AccountRange("Party")
        VchDateRange("Range By")
        LoadVchSeries("Series", P_VchType)
        ' AccVch nodes print with accounting formats (master type 106), the others with inventory formats (105).
        If Microsoft.VisualBasic.Left(NodeId, 6) = "AccVch" Then LoadAccVchFormat("Print Format", P_VchType) Else LoadInvVchFormat("Print Format", P_VchType)
        Numeric_Option("No. of Copies", 1)
        PrinterDriver("Printer")
        ' Rows 10 to 12 are read by no print routine; blank rows keep the copy title at row 13.
        Single_Lable("") : Single_Lable("") : Single_Lable("")
        Numeric_Option("Copy Title No.", 1)
        ' The label column is as wide as the longest caption; a row's three input kinds share one place.
        For I As Integer = 0 To CtrlIndex - 1
            If LB(I).PreferredWidth > lblWidthMax Then lblWidthMax = LB(I).PreferredWidth
        Next
        For I As Integer = 0 To CtrlIndex - 1
            LB(I).Left = 20 : LB(I).Top = LocationTop + I * 25
            TB(I).Left = lblWidthMax + 30 : TB(I).Top = LB(I).Top - 3
            LD(I).Left = TB(I).Left : LD(I).Top = TB(I).Top
            LM(I).Left = TB(I).Left : LM(I).Top = TB(I).Top
            ' Rows shown at run time go above the group box behind them.
            LB(I).BringToFront() : TB(I).BringToFront() : LD(I).BringToFront() : LM(I).BringToFront()
        Next
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus. The flag lets code placed after it run
    ''' only on the first activation.
    ''' </summary>
    Private Sub frmRepFilter_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True

    End Sub

    ''' <summary>
    ''' A form-level KeyDown sees keys typed into child controls only when KeyPreview is on.
    ''' </summary>
    Private Sub FrmBulkPrintFilter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' And binds tighter than Or, so this reads as F2, or Alt+L, or Ctrl+L. Regroup with care
        ' if a key is added.
        If e.KeyCode = Keys.F2 Or e.Alt = True And e.KeyCode = Keys.L Or e.Control = True And e.KeyCode = Keys.L Then
            ' The print handler gets the form as sender and the KeyEventArgs as its EventArgs, not
            ' the button and a click.
            cmdPrint_Click(sender, e)
            Exit Sub
        End If
    End Sub

End Class
