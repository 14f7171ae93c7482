' Lists the vouchers in a date range and runs bulk e-way bill, e-invoice or combined actions on
' them. ReportFilters must be filled before the form loads. Load builds the headers, the seven
' shortcut captions and the list columns from it, and the first Activated fills the list through
' LoadVouchers. The shortcut handler matches a caption, passes either the selected row's codes or
' the checked rows' codes to another form, shows that form as a dialog, then reloads the list. Row
' selection drives the single-voucher actions, while check marks, which CheckBox1 sets or clears
' together, drive the F2 bulk actions.
Partial Public Class frmBulkEWayEInv
    ''' <summary>
    ''' Starts False as a Boolean default, so the first Activated loads the list and later
    ''' activations do nothing.
    ''' </summary>
    Dim firsttimeActivate As Boolean
    Public ReportFilters As New ArrayList
    Public ReportId As String

    Private Sub frmBulkEWayEInv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ''' <summary>
    ''' ReportFilters: 0 and 1 the period (dd-MM-yyyy), 2 the kind. The shortcut captions are the
    ''' texts KpBackScreen1_ShortCutId acts on.
    ''' </summary>
    Private Sub frmBulkEWayEInv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' The screen's size, as the voucher's e-way bill and e-invoice filters take it, so the shortcut column shows.
        Me.Width = CompInfo.ScreenWidth : Me.Height = CompInfo.ScreenHeight - 112 : Me.Left = 0 : Me.Top = 22
        KpBackScreen1.lblTitle.Text = "Bulk " & ReportFilters(2)
        Lbl_Header2.Text = NewGlobalConstant.CompanyInfoIxdatix.Name
        Lbl_Header3.Text = ReportFilters(2)
        Lbl_Header4.Text = "From " & ReportFilters(0) & " To " & ReportFilters(1)
        Lbl_Header5.Text = ""
        Dim P_Kind As String = ReportFilters(2)
        ' "Both" becomes "Both Bill" only for the print caption, so it reads "Print Both Bill",
        ' which is the text the shortcut handler tests.
        If P_Kind = "Both" Then P_Kind = "Both Bill"
        ' The captions are built to match the handler's branches exactly; for "E-Way Bill" they
        ' give "E-Way Bill Details", "F2-Auto E-Way Bill", "F2-E-Way Bill JSON", "F2-E-Way Bill
        ' Excel" and "Print E-Way Bill". This array and P_Lbl must keep the same length of seven,
        ' or the loop fails.
        Dim P_Short() As String = {"F4-Transport Details", "Print Invoices", If(ReportFilters(2) = "Both", "Check Both Details", ReportFilters(2) & " Details"), "F2-Auto " & ReportFilters(2), "F2-" & ReportFilters(2) & " JSON", "F2-" & ReportFilters(2) & " Excel", "Print " & P_Kind}
        Dim P_Lbl() As Label = {KpBackScreen1.lbl_Short1, KpBackScreen1.lbl_Short2, KpBackScreen1.lbl_Short3, KpBackScreen1.lbl_Short4, KpBackScreen1.lbl_Short5, KpBackScreen1.lbl_Short6, KpBackScreen1.lbl_Short7}
        For I As Integer = 0 To P_Lbl.Length - 1
            P_Lbl(I).Text = P_Short(I) : P_Lbl(I).Visible = True
        Next
        MastList.CheckBoxes = True
        MastList.Columns.Add("Date", 100)
        MastList.Columns.Add("Vch No.", 120)
        MastList.Columns.Add("Voucher Type", 150)
        MastList.Columns.Add("Party", 330)
        MastList.Columns.Add("Amount", 130, HorizontalAlignment.Right)
        ' In "Both" mode this column says E-Way Bill No., which matches LoadBoth reading
        ' EWayBillNo.
        MastList.Columns.Add(If(ReportFilters(2) = "E-Invoice", "IRN", "E-Way Bill No."), 230)
    End Sub

    Private Sub frmBulkEWayEInv_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The list is filled on the first activation only; the shortcut handler reloads it after each action.
        If firsttimeActivate Then Exit Sub
        firsttimeActivate = True
        ' A kind other than the three known texts leaves the list empty.
        If ReportFilters(2) = "E-Way Bill" Then
            LoadEwayBill()
        ElseIf ReportFilters(2) = "E-Invoice" Then
            LoadEInvoice()
        ElseIf ReportFilters(2) = "Both" Then
            LoadBoth()
        End If
    End Sub

    Private Sub LoadEwayBill()
        LoadVouchers(True, False, "EWayBillNo")
    End Sub

    Private Sub LoadEInvoice()
        LoadVouchers(False, True, "EInvIRN")
    End Sub

    Private Sub LoadBoth()
        ' Both flags are passed, so a voucher is listed if it needs either document.
        LoadVouchers(True, True, "EWayBillNo")
    End Sub

    ''' <summary>
    ''' Lists the period's vouchers whose transport details ask for an e-way bill and/or an e-invoice.
    ''' Each row's Tag is "vchcode;vchtype;seriescode", as the shortcut handler splits it.
    ''' </summary>
    Private Sub LoadVouchers(ByVal P_EWay As Boolean, ByVal P_EInv As Boolean, ByVal P_DocField As String)
        Dim mCmd As New ADODB.Command
        mCmd.ActiveConnection = CompInfo.KP_Conn
        ' P_DocField is spliced in as a column name rather than passed as a parameter, so it must
        ' name a VchTransport column; the three callers pass fixed names. The two ? placeholders
        ' are positional.
        mCmd.CommandText = "select t1.vchcode,t1.vchtype,t1.seriescode,t1.dated,t1.vchno,t1.amount,(select Name from Master1 where Code=t1.v1) as Party,vt.ewayrequire,vt.EwayInvRequire,vt." & P_DocField & " as DocNo from Tran1 as t1 inner join VchTransport as vt on vt.vchcode=t1.vchcode where t1.dated >= ? and t1.dated <= ? order by t1.dated,t1.vchno"
        ' The parameters are appended in placeholder order, from date then to date. A filter that
        ' is not exactly dd-MM-yyyy throws here, before the list is touched.
        mCmd.Parameters.Append(mCmd.CreateParameter("FromDate", Value:=Date.ParseExact(ReportFilters(0), "dd-MM-yyyy", Nothing)))
        mCmd.Parameters.Append(mCmd.CreateParameter("ToDate", Value:=Date.ParseExact(ReportFilters(1), "dd-MM-yyyy", Nothing)))
        Dim Rs As ADODB.Recordset = mCmd.Execute()
        MastList.Items.Clear()
        ' The list is already empty, so the CheckedChanged this may raise has no items to uncheck.
        ' The toggle simply starts cleared for the new rows.
        CheckBox1.Checked = False
        Do While Not Rs.EOF
            ' Accepts a numeric flag or the text TRUE. Appending "" turns a Null into an empty
            ' string, which Val reads as 0, so a missing flag counts as not required.
            Dim P_Way As Boolean = Val(Rs.Fields("ewayrequire").Value & "") <> 0 Or UCase(Rs.Fields("ewayrequire").Value & "") = "TRUE"
            Dim P_Inv As Boolean = Val(Rs.Fields("EwayInvRequire").Value & "") <> 0 Or UCase(Rs.Fields("EwayInvRequire").Value & "") = "TRUE"
            ' A row is kept only when the mode asks for a kind and the voucher requires it. In
            ' "E-Invoice" mode, a voucher with only ewayrequire set is skipped.
            If (P_EWay And P_Way) Or (P_EInv And P_Inv) Then
                Dim Itm As ListViewItem = MastList.Items.Add(Format(Rs.Fields("dated").Value, "dd-MM-yyyy"))
                Itm.SubItems.Add(Trim(Rs.Fields("vchno").Value & ""))
                Itm.SubItems.Add(GlobalConstant.C_MS.Vchtype2LongName(Rs.Fields("vchtype").Value))
                Itm.SubItems.Add(Rs.Fields("Party").Value & "")
                ' A stored 1234.5 shows as "1234.50", and a Null amount shows as "0.00".
                Itm.SubItems.Add(Format(Val(Rs.Fields("amount").Value & ""), "0.00"))
                Itm.SubItems.Add(Rs.Fields("DocNo").Value & "")
                ' Index 0 is read for the voucher code by every action, while 1 and 2 are read
                ' only by printing.
                Itm.Tag = Rs.Fields("vchcode").Value & ";" & Rs.Fields("vchtype").Value & ";" & Rs.Fields("seriescode").Value
            End If
            Rs.MoveNext()
        Loop
        Lbl_Header5.Text = MastList.Items.Count & " Voucher(s)"
    End Sub


    Private Sub KpBackScreen1_ShortCutId(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId


        If sender.text = "F1-Help" Then

        ElseIf sender.text = "F1-Help" Then
            Me.Close()
        ElseIf sender.text = "F4-Transport Details" Then
            If MastList.SelectedItems.Count = 0 Then Exit Sub
            ' Only the first selected row is used, even when several are selected or checked.
            Dim vchcode = Split(MastList.SelectedItems(0).Tag, ";")
            ' The type passed is 1, 2 or 3 by mode; any other kind leaves the property as it was.
            If ReportFilters(2) = "E-Way Bill" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 1
            ElseIf ReportFilters(2) = "E-Invoice" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 2
            ElseIf ReportFilters(2) = "Both" Then
                FrmEWayEInvUpdateTrans.EwayEinvType = 3
            End If
            FrmEWayEInvUpdateTrans.Vchcode = vchcode(0)
            FrmEWayEInvUpdateTrans.ShowDialog()
            ' Disposing the default instance after the dialog lets the next use of it start from a
            ' fresh form.
            FrmEWayEInvUpdateTrans.Dispose()
        ElseIf sender.text = "Print Invoices" Then
            If MastList.SelectedItems.Count = 0 Then Exit Sub
            Dim vchcode = Split(MastList.SelectedItems(0).Tag, ";")
            frmVchPrint.FormatNumber_Pos = 0
            frmVchPrint.lblTitle.Text = "Select Voucher to Print"
            frmVchPrint.lblInvAcc.Visible = True
            frmVchPrint.PrintTypeInvAcc = 3
            ' Val turns the Tag's text parts back into numbers for the print form.
            frmVchPrint.VchType = Val(vchcode(1))
            frmVchPrint.SeriesCode = Val(vchcode(2))
            frmVchPrint.VchCode = Val(vchcode(0))
            frmVchPrint.ShowDialog(Me)

            frmVchPrint.Dispose()
        ElseIf sender.text = "E-Way Bill Details" Then
            ' Caption branches that only jump here do nothing but reload the list.
            GoTo LoadEwayBill
        ElseIf sender.text = "F2-Auto E-Way Bill" Then

            ' The Auto and JSON branches differ only in this EwayBillType value, 4 or 3, and in
            ' which filter form they open.
            frmVchEwayBillFilter.EwayBillType = 4
            Dim CheckedVchCodes As String
            ' The list starts with -1, and each checked voucher's code is appended after a
            ' separator character. With vouchers 15 and 22 checked, the string is -1, then the
            ' separator and 15, then the separator and 22. With none checked, it is just -1.
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEwayBillFilter.TempVchcode = CheckedVchCodes
            frmVchEwayBillFilter.ShowDialog()
            frmVchEwayBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Way Bill JSON" Then
            frmVchEwayBillFilter.EwayBillType = 3
            Dim CheckedVchCodes As String
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEwayBillFilter.TempVchcode = CheckedVchCodes
            frmVchEwayBillFilter.ShowDialog()
            frmVchEwayBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Way Bill Excel" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "Print E-Way Bill" Then
            GoTo LoadEwayBill

        ElseIf sender.text = "E-Invoice Details" Then
            GoTo LoadEwayBill
        ElseIf sender.text = "F2-Auto E-Invoice" Then
            ' E-invoice and "Both" bulk actions go to the e-invoice filter form. Only the e-way
            ' bill captions use frmVchEwayBillFilter.
            frmVchEInvoiceBillFilter.EwayBillType = 4
            Dim CheckedVchCodes As String
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = CheckedVchCodes
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-E-Invoice JSON" Then
            frmVchEInvoiceBillFilter.EwayBillType = 3
            Dim CheckedVchCodes As String
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = CheckedVchCodes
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
            Dim CheckedVchCodes As String
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = CheckedVchCodes
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-Both JSON" Then
            frmVchEInvoiceBillFilter.EwayBillType = 3
            Dim CheckedVchCodes As String
            CheckedVchCodes = "-1"
            Dim I As Integer
            For I = 0 To MastList.Items.Count - 1
                If MastList.Items(I).Checked Then
                    Dim vchcode() As String = Split(MastList.Items(I).Tag, ";")
                    CheckedVchCodes += "Æ" + vchcode(0)
                End If
            Next
            frmVchEInvoiceBillFilter.TempVchcode = CheckedVchCodes
            frmVchEInvoiceBillFilter.ShowDialog()
            frmVchEInvoiceBillFilter.Dispose()
        ElseIf sender.text = "F2-Both Excel" Then
            GoTo LoadEwayBill

        ElseIf sender.text = "Print Both Bill" Then
        End If


' Every branch that does not exit early ends here, either by GoTo or by falling past End If.
' Because of that, the list and its checks are rebuilt after each dialog closes.
LoadEwayBill:
        If ReportFilters(2) = "E-Way Bill" Then
            LoadEwayBill()
        ElseIf ReportFilters(2) = "E-Invoice" Then
            LoadEInvoice()
        ElseIf ReportFilters(2) = "Both" Then
            LoadBoth()
        End If

    End Sub


    ''' <summary>
    ''' Setting Checked changes check marks only, not the selection, so it affects the F2 bulk
    ''' actions but not F4 or Print Invoices.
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
