Partial Public Class frmBulkEWayEInv
    Dim firsttimeActivate As Boolean
    ''' <summary>
    ''' Index 2 holds the document kind: "E-Way Bill", "E-Invoice" or "Both".
    ''' </summary>
    Public ReportFilters As New ArrayList
    Public ReportId As String

    Private Sub frmBulkEWayEInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Escape works from any focused control because KeyPreview is True.
        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub


    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId


        If sender.text = "F1-Help" Then

        ElseIf sender.text = "F1-Help" Then
            Me.Close()
        ElseIf sender.text = "F4-Transport Details" Then
            ' A row must be selected, because SelectedItems(0) throws when none is. The Tag holds
            ' the voucher code, voucher type and series code, separated by semicolons.
            Dim vchcode = Split(MastList.SelectedItems(0).Tag, ";")
            ' If ReportFilters(2) matches none of these three kinds, EwayEinvType keeps whatever
            ' value it held before.
            If ReportFilters(2) = "E-Way Bill" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 1
            ElseIf ReportFilters(2) = "E-Invoice" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 2
            ElseIf ReportFilters(2) = "Both" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 3
            End If
            FrmEWayEInvUpdateTrans.Vchcode = vchcode(0)
            FrmEWayEInvUpdateTrans.ShowDialog()
            ' Disposing the default instance means the next use starts from a new form, so values
            ' set here do not carry over to the next call.
            FrmEWayEInvUpdateTrans.Dispose()
        ElseIf sender.text = "Print Invoices" Then
            Dim vchcode = Split(MastList.SelectedItems(0).Tag, ";")
            frmVchPrint.FormatNumber_Pos = 0
            frmVchPrint.lblTitle.Text = "Select Voucher to Print"
            frmVchPrint.lblInvAcc.Visible = True
            frmVchPrint.PrintTypeInvAcc = 3
            frmVchPrint.VchType = Val(vchcode(1))
            frmVchPrint.SeriesCode = Val(vchcode(2))
            frmVchPrint.VchCode = Val(vchcode(0))
            frmVchPrint.ShowDialog(Me)

            frmVchPrint.Dispose()
        ElseIf sender.text = "E-Way Bill Details" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "F2-Auto E-Way Bill" Then

            ' The automatic branches set type 4 and the JSON branches set type 3 on the same
            ' filter form.
            frmVchEwayBillFilter.EwayBillType = 4
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    ' The list of checked rows starts with -1 and adds each voucher code after an
                    ' Æ separator. For example, checked codes 15 and 22 give "-1Æ15Æ22"; with
                    ' nothing checked it stays "-1".
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEwayBillFilter.TempVchcode = Tvbt
            frmVchEwayBillFilter.ShowDialog()
            frmVchEwayBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Way Bill JSON" Then
            frmVchEwayBillFilter.EwayBillType = 3
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEwayBillFilter.TempVchcode = Tvbt
            frmVchEwayBillFilter.ShowDialog()
            frmVchEwayBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Way Bill Excel" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "Print E-Way Bill" Then
            GoTo LoadEwayBill

        ElseIf sender.text = "E-Invoice Details" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "F2-Auto E-Invoice" Then
            frmVchEInvoiceBillFilter.EwayBillType = 4
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = Tvbt
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Invoice JSON" Then
            frmVchEInvoiceBillFilter.EwayBillType = 3
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = Tvbt
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Invoice Excel" Then
            GoTo LoadEwayBill

        ElseIf sender.text = "Print E-Invoice" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "Check Both Details" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "F2-Auto Both" Then
            frmVchEInvoiceBillFilter.EwayBillType = 4
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = Tvbt
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-Both JSON" Then
            frmVchEInvoiceBillFilter.EwayBillType = 3
            Dim Tvbt As String
            Tvbt = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    Tvbt += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = Tvbt
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-Both Excel" Then
            GoTo LoadEwayBill

        ElseIf sender.text = "Print Both Bill" Then
        End If


' Every branch of the shortcut handler reaches this point, either by GoTo or by leaving the If
' block, so the list is reloaded after each dialog closes and after unknown button texts.
LoadEwayBill:
        ' ReportFilters(2) decides which loader refreshes the list; any other value leaves the
        ' list unchanged.
        If ReportFilters(2) = "E-Way Bill" Then
            LoadEwayBill()
        ElseIf ReportFilters(2) = "E-Invoice" Then
            LoadEInvoice()
        ElseIf ReportFilters(2) = "Both" Then
            LoadBoth()
        End If

    End Sub


    ''' <summary>
    ''' Unticking Select All clears every row, including rows that were ticked by hand.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim I As Integer
        If CheckBox1.Checked = True Then
            For I = 0 To MastList.Items.Count - 1
                MastList.Items(I).Checked = True
            Next
        Else
            For I = 0 To MastList.Items.Count - 1
                MastList.Items(I).Checked = False
            Next
        End If
    End Sub

End Class
