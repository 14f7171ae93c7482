''' <summary>
''' A dialog that edits one item's serial-number details (starting number, count, alternate and sub
''' quantities, up to three sale prices, MRP and supplier). The caller fills the public fields
''' before showing it, because Load copies them into the boxes and uses the serial-number
''' configuration flags to show or hide each box. Save checks the text, sets YesNoClick to 0 when it
''' rejects input or 1 when it accepts, copies the boxes back into the fields and closes. Closing by
''' Escape or the close label leaves the fields and YesNoClick untouched. The supplier box can add
''' or modify an account through frmAccount, which hands the chosen name back through
''' GlobalConstant.Master_F3 or Master_AltM.
''' </summary>
Public Class frmConfigSerialManual
    Public StartingNumber As String
    ''' <summary>
    ''' Holds the count passed in, which also caps the count box in txtNoSerNumber_Text_Validate; an
    ''' accepted Save overwrites it with the entered count.
    ''' </summary>
    Public NoOfSerialNumber As Double
    Public ItmAlt As Double
    Public ItmSub As Double
    Public SalePrice1 As Double
    Public SalePrice2 As Double
    Public SalePrice3 As Double
    Public SupplierCode As Int64
    Public MRP As Double

    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double

    ''' <summary>
    ''' Load compares these units to decide whether the alternate and sub quantity boxes appear, so
    ''' they must be set before the form is shown.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' The pattern only needs some run of digits anywhere, so "SR-001" passes on "001" while
        ' "ABC" or an empty box fails.
        If Len(System.Text.RegularExpressions.Regex.Match(txtStaringNumber.TextBox1.Text, "\d+").Value) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Starting Number atleast Enter one Numberic value."
            frmMsgOk.ShowDialog(Me)
            ' Disposing the default instance makes the next use of frmMsgOk start from a fresh
            ' form.
            frmMsgOk.Dispose()
            txtStaringNumber.Focus()
            Exit Sub
        End If

        Dim NumText As String
        ' All seven boxes are checked, hidden ones included; IsNumeric rejects an empty string, so
        ' a cleared box blocks the save. The supplier box is not checked here.
        For Each NumText In New String() {txtNoSerNumber.TextBox1.Text, txtItmAlt.TextBox1.Text, txtItmSub.TextBox1.Text, txtItmSalePrice1.TextBox1.Text, txtItmSalePrice2.TextBox1.Text, txtItmSalePrice3.TextBox1.Text, txtMrp.TextBox1.Text}
            If Not IsNumeric(NumText) Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Invalid Number, Quantity, Price or MRP. Enter a Numeric value."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            End If
        Next

        YesNoClick = 1

        StartingNumber = txtStaringNumber.TextBox1.Text
        ' These Double fields take the box text by implicit conversion; an empty or non-numeric
        ' box is rejected above. Hidden boxes still convert whatever Load put in them.
        NoOfSerialNumber = txtNoSerNumber.TextBox1.Text
        ItmAlt = txtItmAlt.TextBox1.Text
        ItmSub = txtItmSub.TextBox1.Text
        SalePrice1 = txtItmSalePrice1.TextBox1.Text
        SalePrice2 = txtItmSalePrice2.TextBox1.Text
        SalePrice3 = txtItmSalePrice3.TextBox1.Text
        ' The supplier box holds an account name, and it is turned back into a code for the
        ' caller.
        SupplierCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, 0)
        MRP = txtMrp.TextBox1.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving; F2 runs the same path as the Save button, but only while that
    ''' button is enabled.
    ''' </summary>
    Private Sub frmConfigSerialManual_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            If cmdSave.Enabled = False Then Exit Sub
            cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    Private Sub frmConfigSerialManual_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The Double fields become text by implicit conversion, so a value of 0 shows as "0".
        txtStaringNumber.TextBox1.Text = StartingNumber
        txtNoSerNumber.TextBox1.Text = NoOfSerialNumber
        txtItmAlt.TextBox1.Text = ItmAlt
        txtItmSub.TextBox1.Text = ItmSub
        txtItmSalePrice1.TextBox1.Text = SalePrice1
        txtItmSalePrice2.TextBox1.Text = SalePrice2
        txtItmSalePrice3.TextBox1.Text = SalePrice3
        txtMrp.TextBox1.Text = MRP
        ListSupplier.TextBox1.Text = C_MS.MasterCode2Name(SupplierCode)


        ' This block sets only the first price box; the MaintainSalePrice block further down
        ' repeats it and adds prices 2 and 3.
        If ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            lblSalePrice1.Enabled = True
            txtItmSalePrice1.Visible = True
        Else
            lblSalePrice1.Enabled = False
            txtItmSalePrice1.Visible = False
        End If
        If ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty = True Then
            ' The alternate box appears only when the alternate unit differs from the main unit,
            ' and the sub box only when the sub unit differs from the alternate unit; otherwise
            ' those controls keep their designer state.
            If MainUnit <> AltUnit Then
                lblAltQty.Enabled = True
                txtItmAlt.Visible = True
            End If
            If SubUnit <> AltUnit Then
                lblSubQty.Enabled = True
                txtItmSub.Visible = True
            End If
        Else
            lblAltQty.Enabled = False
            lblSubQty.Enabled = False
            txtItmAlt.Visible = False
            txtItmSub.Visible = False
        End If

        If ConfInventoryVij.udtInvSerialNoDet.MaintainMRP = True Then
            lblMRP.Enabled = True
            txtMrp.Visible = True
        Else
            lblMRP.Enabled = False
            txtMrp.Visible = False
        End If

        If ConfInventoryVij.udtInvSerialNoDet.MaintainNameofSupplier = True Then
            lblSupp.Enabled = True
            ListSupplier.Visible = True
        Else
            lblSupp.Enabled = False
            ListSupplier.Visible = False
        End If

        If ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            ' The count of price fields picks how many boxes show: 2 shows prices 1 and 2, 3 shows
            ' all three; any other value leaves prices 2 and 3 as the designer set them.
            If ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                lblSalePrice1.Enabled = True
                txtItmSalePrice1.Visible = True
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                lblSalePrice1.Enabled = True
                txtItmSalePrice1.Visible = True

                lblSalePrice2.Enabled = True
                txtItmSalePrice2.Visible = True
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                lblSalePrice1.Enabled = True
                txtItmSalePrice1.Visible = True

                lblSalePrice2.Enabled = True
                txtItmSalePrice2.Visible = True

                lblSalePrice3.Enabled = True
                txtItmSalePrice3.Visible = True
            End If

        Else
            lblSalePrice1.Enabled = False
            txtItmSalePrice1.Visible = False

            lblSalePrice2.Enabled = False
            txtItmSalePrice2.Visible = False

            lblSalePrice3.Enabled = False
            txtItmSalePrice3.Visible = False
        End If

        Dim GBoolean As MasterStuctures.udtConfigMisc3

        GBoolean = MasterStuctures.LoadConfigMiscInfo3(7)

        ' Captions come from configuration whether or not the matching box is visible.
        lblSalePrice1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
        lblSalePrice2.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
        lblSalePrice3.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtNoSerNumber_Load(sender As System.Object, e As System.EventArgs) Handles txtNoSerNumber.Load

    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text; if the loaded count was 10 and 15 is typed, the
    ''' box is reset to 10.
    ''' </summary>
    Private Sub txtNoSerNumber_Text_Validate(sender As Object) Handles txtNoSerNumber.Text_Validate
        If Val(txtNoSerNumber.TextBox1.Text) > NoOfSerialNumber Then
            txtNoSerNumber.TextBox1.Text = NoOfSerialNumber
        End If
    End Sub

    Private Sub ListSupplier_Load(sender As System.Object, e As System.EventArgs) Handles ListSupplier.Load

    End Sub

    Private Sub ListSupplier_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListSupplier.Text_KeyDown
        Dim AccCodeAlloc As Int64

        ' F3 or Alt+C opens the account form in add mode, only when the user may add accounts.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub

            frmAccount.Master_F3New = True
            ' Clearing Master_F3 first means a non-empty value after the dialog can only be the
            ' name just saved, and that name becomes the sole list entry and the box text.
            GlobalConstant.Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_F3)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            ' Master_AltM is cleared as well, so a later modify check cannot pick up a leftover
            ' name.
            GlobalConstant.Master_AltM = ""
        End If

        ' And binds tighter than Or, so this matches Alt+M or Ctrl+M.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub

            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account form is opened on the code of the supplier name now in the box; a
            ' non-empty Master_AltM on return is the modified name, which replaces the list and
            ' box text.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListSupplier.TextBox1.Text, 2, AccCodeAlloc)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If GlobalConstant.Master_AltM = "" Then Exit Sub

            ListSupplier.ListBox1.Items.Clear()
            ListSupplier.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            ListSupplier.ListBox1.SelectedIndex = 0
            ListSupplier.TextBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
End Class
