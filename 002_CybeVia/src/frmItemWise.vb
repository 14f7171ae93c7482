''' <summary>
''' Edits the tax breakdown for one item and writes it back into the shared MasterStuctures.ItmV
''' record. The caller fills the public fields before the form loads. Load then copies rates,
''' amounts and net from ItmV into the boxes and shows the CGST/SGST pair or IGST. Leaving a rate
''' box recomputes the tax amounts and the final amount, and Enter in an amount box re-adds the
''' final amount. OK or F2 copies the boxes back into ItmV and closes. Escape or the close label
''' closes without writing anything.
''' </summary>
Public Class frmItemWise
    Public FormID As String

    ''' <summary>
    ''' Only shown in the heading. Rates and amounts come from ItmV, not from these Itm*Rate fields,
    ''' except that the local GST heading uses ItmCGSTRate and ItmSGSTRate.
    ''' </summary>
    Public ItmHSNCode As String
    Public ItmIGSTRate As Double
    Public ItmCGSTRate As Double
    Public ItmSGSTRate As Double
    Public Cess_Enable As Boolean
    Public ACess_Enable As Boolean
    Public ItmCessRate As Double
    Public ItmACessRate As Double
    ''' <summary>
    ''' Base for the IGST, CGST and SGST amounts when StPtMrp is False. It is also the start of
    ''' every final-amount sum and of the OK handler's total. Set it before the form loads, because
    ''' Load reads it at once.
    ''' </summary>
    Public ItmTaxableAmt As Double

    ''' <summary>
    ''' True shows CGST and SGST with IGST hidden; False shows only IGST. Hidden boxes keep their
    ''' values, and the sums still add them.
    ''' </summary>
    Public Local_Central As Boolean
    ''' <summary>
    ''' Copied into the tax-type box on load. It is returned through ItmV.TaxTypeName on OK, whether
    ''' or not the box is visible.
    ''' </summary>
    Public ItmTxtType As String
    ''' <summary>
    ''' Default heading text, replaced in the local case by the summed or VAT rate.
    ''' </summary>
    Public HeadingGSTRate As String


    ''' <summary>
    ''' When True, tax amounts are taken on ItemMRP_Value instead of ItmTaxableAmt.
    ''' </summary>
    Public StPtMrp As Boolean
    ''' <summary>
    ''' Only matters with StPtMrp. When True, the final amount is ItmTaxableAmt alone, with the tax
    ''' not added on top.
    ''' </summary>
    Public StPtMrp_Inclusive As Boolean
    Public StPtMRP_Mode As Integer
    Public ItemMRP_Value As Double

    ''' <summary>
    ''' Drag state for moving the window by its title label. mousex and mousey hold the cursor's
    ''' offset from the form's top-left corner, captured on MouseDown.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Keeping the offset stops the form jumping so that its corner sits under the cursor. For
        ' example, a press at screen X 500 on a form at Left 420 stores 80, so a move to 600 puts
        ' Left at 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Without this reset the form would keep following the cursor after release.
        drag = False
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Order matters here. Rates, type and net are stored first. The base is then derived from
        ' ItmTaxableAmt plus the IGST, CGST and SGST amount boxes, with cess left out, and the
        ' amounts are stored last. Because the boxes are added as numbers, a blank amount box
        ' makes the conversion fail before anything is closed.
        Dim Total_Amt As Double = 0

        ' Rates written to ItmV are the text as typed, passed through KPCurrencyFormat. Load reads
        ' them back from here the next time the form opens.
        MasterStuctures.ItmV.IGSTPer = KPCurrencyFormat(txtIGSTPer.TextBox1.Text, 2)
        MasterStuctures.ItmV.CGSTPer = KPCurrencyFormat(txtCGSTPer.TextBox1.Text, 2)
        MasterStuctures.ItmV.SGSTPer = KPCurrencyFormat(txtSGSTPer.TextBox1.Text, 2)
        MasterStuctures.ItmV.CessPer = KPCurrencyFormat(txtCessPer.TextBox1.Text, 2)
        MasterStuctures.ItmV.ACessPer = KPCurrencyFormat(txtACessPer.TextBox1.Text, 2)

        MasterStuctures.ItmV.TaxTypeName = txtType.TextBox1.Text
        ' The net amount is the final box as last computed. It is not re-summed here, so a value
        ' typed directly into it is kept.
        MasterStuctures.ItmV.NetAmt = KPCurrencyFormat(txtFinalAmt.TextBox1.Text, 2)

        'total is calculated
        Total_Amt = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text, 2)
        ' The base is backed out of a tax-inclusive figure as amount × 100 / (100 + SGST% + CGST%
        ' + IGST%). For example, 118.00 at 9% + 9% gives 100.00. Cess and additional cess rates
        ' are not in the divisor, and rate text that is not a number counts as zero.
        MasterStuctures.ItmV.TaxCalOn = KPCurrencyFormat(CDbl(txtFinalAmt.TextBox1.Text) * 100 / (100 + Val(txtSGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtIGSTPer.TextBox1.Text)), 2)

        'BaseAmt
        MasterStuctures.ItmV.TaxCalOn = KPCurrencyFormat(Total_Amt * 100 / (100 + Val(txtSGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtIGSTPer.TextBox1.Text)), 2)

        ' With 100.00 taxable and 9.00 + 9.00 tax, Total_Amt is 118.00, and 118.00 × 100 / 118
        ' stores 100.00 as the base before these amounts are written.
        MasterStuctures.ItmV.IGSTAmt = KPCurrencyFormat(txtIGSTAmt.TextBox1.Text, 2)
        MasterStuctures.ItmV.CGSTAmt = KPCurrencyFormat(txtCGSTAmt.TextBox1.Text, 2)
        MasterStuctures.ItmV.SGSTAmt = KPCurrencyFormat(txtSGSTAmt.TextBox1.Text, 2)
        MasterStuctures.ItmV.CessAmt = KPCurrencyFormat(txtCessAmt.TextBox1.Text, 2)
        MasterStuctures.ItmV.ACessAmt = KPCurrencyFormat(txtACessAmt.TextBox1.Text, 2)
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmItemWise_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so returning to the form puts focus on OK and Enter accepts.
        cmdOk.Focus()
    End Sub

    Private Sub frmItemWise_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdOk.Focus()
            ' F2 behaves like clicking OK, including saving and closing.
            cmdOk_Click(sender, e)
        End If
    End Sub


    Private Sub frmItemWise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The tax-type list gets its three fixed choices each time the form loads.
        txtType.ListBox1.Items.Add("Exempt")
        txtType.ListBox1.Items.Add("Zero Rated")
        txtType.ListBox1.Items.Add("Nil Rated")

        lblHSNCode.Text = "HSN Code : " + ItmHSNCode
        lblGSTRate.Text = HeadingGSTRate
        ' The heading shows whichever base the tax amounts will use, the MRP value or the taxable
        ' amount.
        If (StPtMrp = False) Then
            lblTaxambleAmt.Text = "Taxable Amount : " + KPCurrencyFormat(ItmTaxableAmt, 2)
        Else
            lblTaxambleAmt.Text = "Taxable Amount (MRP): " + KPCurrencyFormat(ItemMRP_Value, 2)
        End If


        txtIGSTPer.Focus()
        txtIGSTPer.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.IGSTPer, 2)
        txtCGSTPer.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.CGSTPer, 2)
        txtSGSTPer.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.SGSTPer, 2)
        txtCessPer.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.CessPer, 2)
        txtACessPer.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.ACessPer, 2)
        ' Tax amounts are recomputed from the stored rates rather than read from ItmV. Cess
        ' amounts and the net are read back as stored. For example, taxable 200.00 at CGST 6 gives
        ' a CGST amount of 12.00.
        If StPtMrp = False Then
            txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * MasterStuctures.ItmV.IGSTPer / 100, 2)
            txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * MasterStuctures.ItmV.CGSTPer / 100, 2)
            txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * MasterStuctures.ItmV.SGSTPer / 100, 2)
        Else
            txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * MasterStuctures.ItmV.IGSTPer / 100, 2)
            txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * MasterStuctures.ItmV.CGSTPer / 100, 2)
            txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * MasterStuctures.ItmV.SGSTPer / 100, 2)
        End If

        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.NetAmt, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.CessAmt, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(MasterStuctures.ItmV.ACessAmt, 2)

        txtType.TextBox1.Text = ItmTxtType
        lblType.Enabled = False
        ' For a local sale the heading shows CGST plus SGST; 9 and 9 give 18.00. A company flagged
        ' as Nepali shows only the CGST rate as VAT.
        If Local_Central = True Then
            If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = False Then
                lblGSTRate.Text = "GST Rate : " + KPCurrencyFormat(ItmCGSTRate + ItmSGSTRate, 2) + " %"
            Else
                lblGSTRate.Text = "VAT Rate : " + KPCurrencyFormat(ItmCGSTRate, 2) + " %"
            End If


            txtIGSTAmt.Visible = False
            lblIGSTAmt.Visible = False
            lblIGSTPer.Visible = False
            txtIGSTPer.Visible = False


            txtCGSTAmt.Visible = True
            lblCGSTAmt.Visible = True
            lblCGSTPer.Visible = True
            txtCGSTPer.Visible = True
            txtSGSTAmt.Visible = True
            lblSGSTAmt.Visible = True
            lblSGSTPer.Visible = True
            txtSGSTPer.Visible = True

        Else
            txtIGSTAmt.Visible = True
            lblIGSTAmt.Visible = True
            lblIGSTPer.Visible = True
            txtIGSTPer.Visible = True


            txtCGSTAmt.Visible = False
            lblCGSTAmt.Visible = False
            lblCGSTPer.Visible = False
            txtCGSTPer.Visible = False
            txtSGSTAmt.Visible = False
            lblSGSTAmt.Visible = False
            lblSGSTPer.Visible = False
            txtSGSTPer.Visible = False
        End If

        ' The tax-type box is offered only when both the IGST and CGST rates evaluate to zero. Val
        ' reads non-numeric text as 0.
        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If


        ' Cess is shown only when it is enabled both in configuration and for this item.
        If GlobalConstant.ConfGSTVij.EnableCess = True And Cess_Enable = True Then
            txtCessPer.Visible = True
            lblCess.Enabled = True
            lblCessAmt.Enabled = True
            txtCessAmt.Visible = True
        Else
            txtCessPer.Visible = False
            lblCess.Enabled = False
            lblCessAmt.Enabled = False
            txtCessAmt.Visible = False
        End If

        ' Additional cess also requires item cess to be enabled, so it never appears without cess.
        If GlobalConstant.ConfGSTVij.EnableAddCess = True And Cess_Enable = True And ACess_Enable = True Then
            txtACessPer.Visible = True
            lblACess.Enabled = True
            lblACessAmt.Enabled = True
            txtACessAmt.Visible = True
        Else
            txtACessPer.Visible = False
            lblACess.Enabled = False
            lblACessAmt.Enabled = False
            txtACessAmt.Visible = False
        End If
        ' This block runs after the local/central branch, so for a Nepali company it hides SGST
        ' even in the local case and relabels the remaining boxes as VAT.
        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then
            lblIGSTPer.Text = "VAT %"
            lblIGSTAmt.Text = "VAT Amt."

            lblCGSTPer.Text = "VAT %"
            lblCGSTAmt.Text = "VAT Amt."

            lblSGSTPer.Text = "VAT %"
            lblSGSTAmt.Text = "VAT Amt."
            lblSGSTPer.Visible = False
            lblSGSTAmt.Visible = False
            txtSGSTPer.Visible = False
            txtSGSTAmt.Visible = False
        End If
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTaxambleAmt.Click

    End Sub
    ''' <summary>
    ''' Called when any rate box loses focus. It rewrites the three tax amounts from the current
    ''' rate text, then the final amount. Cess amounts are taken as typed, not derived from the cess
    ''' rates, so leaving a cess rate box only re-sums.
    ''' </summary>
    Private Sub calIgstCgstSgst_Amt()
        If StPtMrp = False Then
            txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * Val(txtIGSTPer.TextBox1.Text) / 100, 2)
            txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
            txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
            ' Example: taxable 100.00 at IGST 18 gives 18.00 and a final amount of 118.00, plus
            ' any cess amounts.
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)
        Else
            txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * Val(txtIGSTPer.TextBox1.Text) / 100, 2)
            txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
            txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItemMRP_Value * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
            If StPtMrp_Inclusive = True Then
                ' In the inclusive MRP case the taxes are already inside the price, so the final
                ' amount is the taxable amount unchanged.
                txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt, 2)
            ElseIf StPtMrp_Inclusive = False Then
                txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)
            End If
        End If
    End Sub
    Private Sub txtCGSTPer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCGSTPer.Leave

        calIgstCgstSgst_Amt()

    End Sub

    Private Sub txtCGSTPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTPer.Load

    End Sub
    Private Sub ReCalulate()

    End Sub
    Private Sub txtIGSTPer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Leave
        calIgstCgstSgst_Amt()
    End Sub

    Private Sub txtSGSTPer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSGSTPer.Leave
        calIgstCgstSgst_Amt()
    End Sub

    Private Sub txtIGSTAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIGSTAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then


            ' Enter re-adds every amount box to ItmTaxableAmt without recomputing from rates. This
            ' keeps a hand-edited amount. The MRP-inclusive rule is not applied here.
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)


        End If
    End Sub

    Private Sub txtSGSTAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSGSTAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)
        End If

    End Sub

    Private Sub txtCGSTAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCGSTAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then


            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)


        End If
    End Sub

    Private Sub txtFinalAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinalAmt.Load

    End Sub

    Private Sub txtSGSTAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTAmt.Load

    End Sub

    Private Sub txtIGSTPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Load

    End Sub

    ''' <summary>
    ''' Unlike Load, this check looks only at the IGST rate, so a nonzero CGST rate does not hide
    ''' the type box while IGST is typed as zero.
    ''' </summary>
    Private Sub txtIGSTPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Text_Change
        If Val(txtIGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

    Private Sub frmItemWise_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

    End Sub

    Private Sub txtCessPer_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCessPer.Leave
        calIgstCgstSgst_Amt()
    End Sub

    Private Sub txtCessPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessPer.Load

    End Sub


    Private Sub txtACessPer_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtACessPer.Leave
        calIgstCgstSgst_Amt()

    End Sub

    Private Sub txtACessPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACessPer.Load

    End Sub

    Private Sub txtCessAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessAmt.Load

    End Sub

    Private Sub txtCessAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCessAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then


            ' Same re-sum as the other amount boxes. An edited cess amount reaches the final
            ' amount only through Enter here or a later rate-box leave.
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)


        End If
    End Sub

    Private Sub txtACessAmt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtACessAmt.Load

    End Sub

    Private Sub txtACessAmt_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtACessAmt.Text_KeyDown
        If e.KeyCode = Keys.Enter Then


            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt + txtIGSTAmt.TextBox1.Text + txtCGSTAmt.TextBox1.Text + txtSGSTAmt.TextBox1.Text + txtCessAmt.TextBox1.Text + txtACessAmt.TextBox1.Text, 2)


        End If
    End Sub
End Class
