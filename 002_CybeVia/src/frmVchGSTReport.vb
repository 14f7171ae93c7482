''' <summary>
''' A modal dialog that edits the purchase bill date, bill number and goods description in the
''' shared UdtVchPurchaseGst record. Load copies the record into the text controls, and only a save
''' writes them back. The caller sets the tmp fields before showing the form: tmpVchDate caps the
''' date entry, tmpVchDateString is quoted in the date error, and the type, series, party and
''' voucher codes feed the duplicate bill-number check. On close, YesNoClick is 1 after a save and 0
''' after a cancel or Escape, so the caller can tell whether to keep the edits.
''' </summary>
Public Class frmVchGSTReport
    Public tmpVchDate As Date
    Public tmpVchseries As Long
    Public tmpPartyCode As Long
    Public tmpVchCode As Long
    Public tmpVchtype As Long
    Public tmpVchDateString As String
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The date comes from TextDateBefore, the property that Load seeds from Dated, rather than
        ' from the visible text.
        UdtVchPurchaseGst.Dated = txtDateNepali.TextDateBefore
        UdtVchPurchaseGst.PurchaseBillNo = txtPurchaseBillNo.TextBox1.Text
        UdtVchPurchaseGst.DescriptionofGoods = txtDescofGoods.TextBox1.Text
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub frmVchGSTReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            Me.Close()
        End If

        ' Alt+S or F2 runs the save handler, which closes the form after setting YesNoClick to 1.
        If ((e.KeyCode = Keys.S) And e.Alt) Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
            YesNoClick = 1
        End If
    End Sub

    Private Sub frmVchGSTReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LoadCompanyInfoIxdatix.NepaliCompany = True Then
            lblTitle.Text = "VAT Reporting Details"
        End If

        txtDateNepali.TextBox1.Text = SetDate_2_TextBoxDDMM(UdtVchPurchaseGst.Dated)
        txtDateNepali.TextDateBefore = UdtVchPurchaseGst.Dated
        txtPurchaseBillNo.TextBox1.Text = UdtVchPurchaseGst.PurchaseBillNo
        txtDescofGoods.TextBox1.Text = UdtVchPurchaseGst.DescriptionofGoods
        ' The voucher date becomes the control's upper bound, which is why an entry after it
        ' raises the Error_1 message below.
        txtDateNepali.TextDateEnd = tmpVchDate
    End Sub

    Private Sub txtPurchaseBillNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurchaseBillNo.Load

    End Sub

    Private Sub txtPurchaseBillNo_Text_Validate(ByVal sender As System.Object) Handles txtPurchaseBillNo.Text_Validate
        Dim tmp As String = ""
        ' An empty result means no duplicate was found, and any other string is the message to
        ' show. Trimming keeps surrounding spaces from hiding a match.
        tmp = C_MS.GetCheckDuplicateGSTPurchaseVch(tmpVchtype, tmpVchseries, Trim(txtPurchaseBillNo.TextBox1.Text), tmpPartyCode, tmpVchCode, CompanyInfoIxdatix.NepaliCompany)

        If tmp <> "" Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = tmp
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' YesNoClick was reset to 0 before the dialog, so focus returns to the bill number
            ' unless the dialog sets it to 1.
            If YesNoClick = 0 Then
                txtPurchaseBillNo.Focus()
            Else
                GoTo temp
            End If
        Else
temp:
        End If

    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateNepali.Load

    End Sub

    Private Sub txtDescofGoods_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescofGoods.Load

    End Sub

    Private Sub txtDescofGoods_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescofGoods.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            frmF4List.F4Id = enmF4.frmF4List_VatPurchase_Desc
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()
            ' Master_AltM holds the pick from the F4 list and is read after that dialog has
            ' closed.
            txtDescofGoods.TextBox1.Text = Master_AltM
        End If

    End Sub

    Private Sub txtDateNepali_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij

        ' Only Error_1 produces a message; other invalid entries pass without one.
        If InValidEntry = True And errString = "Error_1" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Date can't be greater than Voucher date. " & tmpVchDateString
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

        Else
            GoTo temp
        End If
temp:
    End Sub
End Class
