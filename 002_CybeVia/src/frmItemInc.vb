''' <summary>
''' Dialog that splits a GST- or VAT-inclusive item amount into its tax amounts and the remaining
''' final amount, and lets the user edit rates or amounts before storing them in ItmV. The caller
''' sets the public Itm* values, Local_Central and the cess flags. Load reads those together with
''' ItmV's stored rates and amounts, fills the boxes, and chooses which of the IGST, CGST/SGST and
''' cess rows are visible. Activated then sets firstActive, which arms the rate Text_Change handlers
''' so that later edits recompute every amount from the inclusive total. Save copies the visible
''' rows back into ItmV, zeroing hidden GST rows, and closes the form.
''' </summary>
Public Class frmItemInc
    ''' <summary>
    ''' Inputs from the caller. Load reads all of them except ItmCessRate and ItmACessRate, so they
    ''' must be assigned before the form is shown for the labels and boxes to reflect them.
    ''' </summary>
    Public ItmHSNCode As String
    Public ItmIGSTRate As Double
    Public ItmCGSTRate As Double
    Public ItmSGSTRate As Double
    ''' <summary>
    ''' The tax-inclusive amount. Every recalculation backs the taxable base out of this value, and
    ''' the final amount is this value minus all tax amounts.
    ''' </summary>
    Public ItmTaxableAmt As Double
    ''' <summary>
    ''' True selects the CGST/SGST rows and False selects the IGST row. Load sets visibility from
    ''' it, and Save then picks which rates to store by checking that visibility.
    ''' </summary>
    Public Local_Central As Boolean
    ''' <summary>
    ''' Cess rows appear only when this flag and the EnableCess setting are both True. Additional
    ''' cess also requires ACess_Enable and EnableAddCess.
    ''' </summary>
    Public Cess_Enable As Boolean
    Public ACess_Enable As Boolean
    Public Itmtype As String
    Public ItmCessRate As Double
    Public ItmACessRate As Double
    ''' <summary>
    ''' Drag state for moving the form by its title label. mousex and mousey hold the cursor's
    ''' offset from the form's top-left corner while the button is down.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Records where inside the form the grab happened. For example, with the cursor at X 500 and
    ''' the form's Left at 420, mousex is 80.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Keeps the recorded offset while dragging. Continuing the example, moving the cursor to X 600
    ''' sets Left to 600 - 80 = 520, so the form follows the cursor without jumping.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Writes the dialog's values back into ItmV and closes the form. Keyboard shortcuts reach this
    ''' handler too, through frmItemWise_KeyDown.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Visibility stands for the Local_Central choice made in Load. A hidden GST group is
        ' stored as zero, so a rate left in a hidden box is never saved.
        If txtIGSTPer.Visible = True Then
            ItmV.IGSTPer = KPCurrencyFormat(txtIGSTPer.TextBox1.Text, 2)
            ItmV.IGSTAmt = txtIGSTAmt.TextBox1.Text
        Else
            ItmV.IGSTPer = 0
            ItmV.IGSTAmt = 0
        End If
        ' CGST and SGST are saved together based only on txtCGSTPer's visibility. For a Nepali
        ' company, SGST is still copied from its box even though that row is hidden.
        If txtCGSTPer.Visible = True Then
            ItmV.CGSTPer = KPCurrencyFormat(txtCGSTPer.TextBox1.Text, 2)
            ItmV.SGSTPer = KPCurrencyFormat(txtSGSTPer.TextBox1.Text, 2)
            ItmV.CGSTAmt = txtCGSTAmt.TextBox1.Text
            ItmV.SGSTAmt = txtSGSTAmt.TextBox1.Text
        Else
            ItmV.CGSTPer = 0
            ItmV.SGSTPer = 0
            ItmV.CGSTAmt = 0
            ItmV.SGSTAmt = 0
        End If
        ' Cess and additional cess are stored whether or not their rows are visible. When cess is
        ' disabled, their boxes keep whatever Load put in them.
        ItmV.TaxTypeName = txtType.TextBox1.Text
        ItmV.CessPer = KPCurrencyFormat(txtCessPer.TextBox1.Text, 2)
        ItmV.ACessPer = KPCurrencyFormat(txtACessPer.TextBox1.Text, 2)
        ItmV.CessAmt = KPCurrencyFormat(txtCessAmt.TextBox1.Text, 2)
        ItmV.ACessAmt = KPCurrencyFormat(txtACessAmt.TextBox1.Text, 2)
        Me.Close()
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' False from Load until the first Activated event. Every rate Text_Change handler exits while
    ''' it is False, so the texts assigned during Load do not set off recalculation.
    ''' </summary>
    Public firstActive As Boolean
    ''' <summary>
    ''' Runs on every activation. It arms recalculation and decides whether the tax type selector is
    ''' offered.
    ''' </summary>
    Private Sub frmItemInc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        firstActive = True
        ' The type selector (Exempt, Zero Rated, Nil Rated) only matters when no GST rate is set.
        ' Val yields 0 for empty or non-numeric text, so blank rate boxes also count as zero. When
        ' a rate is present, focus goes to Save so Enter can confirm at once.
        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
            cmdSave.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Esc closes without saving. Alt+S or F2 runs the same code as the Save button.
    ''' </summary>
    Private Sub frmItemWise_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then Call cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Fills labels and boxes from the caller's fields and ItmV, then sets row visibility and
    ''' labels by tax regime and configuration.
    ''' </summary>
    Private Sub frmItemWise_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        firstActive = False
        ' These are the three choices for a zero-rate item. The shown text is then taken from
        ' Itmtype a few lines later.
        txtType.ListBox1.Items.Add("Exempt")
        txtType.ListBox1.Items.Add("Zero Rated")
        txtType.ListBox1.Items.Add("Nil Rated")
        txtType.TextBox1.Text = "Exempt"
        lblHSNCode.Text = "HSN Code : " & ItmHSNCode
        lblGSTRate.Text = "GST Rate : " & KPCurrencyFormat(ItmIGSTRate, 2) & " %"
        lblTaxambleAmt.Text = "Final Amount Inclusive of GST : " & KPCurrencyFormat(ItmTaxableAmt, 2)
        txtType.TextBox1.Text = Itmtype
        txtIGSTPer.TextBox1.Text = KPCurrencyFormat(ItmV.IGSTPer, 2)
        txtCGSTPer.TextBox1.Text = KPCurrencyFormat(ItmV.CGSTPer, 2)
        txtSGSTPer.TextBox1.Text = KPCurrencyFormat(ItmV.SGSTPer, 2)
        ' Stored cess rates are loaded only when the matching flags allow them. Additional cess
        ' requires both Cess_Enable and ACess_Enable.
        If Cess_Enable = True Then txtCessPer.TextBox1.Text = KPCurrencyFormat(ItmV.CessPer, 2)
        If Cess_Enable = True And ACess_Enable = True Then txtACessPer.TextBox1.Text = KPCurrencyFormat(ItmV.ACessPer, 2)

        txtIGSTAmt.TextBox1.Text = FormatNumber(ItmTaxableAmt - ItmTaxableAmt / (Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + 100) * 100 * (Val(txtIGSTPer.TextBox1.Text) / (Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text))), 2)
        If Not txtCGSTPer.TextBox1.Text = 0 Then
            txtCGSTAmt.TextBox1.Text = FormatNumber((ItmTaxableAmt - ItmTaxableAmt / (Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + 100) * 100) * (Val(txtCGSTPer.TextBox1.Text) / (Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text))), 2)
            txtSGSTAmt.TextBox1.Text = FormatNumber((ItmTaxableAmt - ItmTaxableAmt / (Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + 100) * 100) * (Val(txtSGSTPer.TextBox1.Text) / (Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text))), 2)
        End If

        ' The rate label depends on the company kind and the regime. For GST with CGST 9 and SGST
        ' 9, it reads "GST Rate : 18.00 %". For VAT under Local_Central, only ItmCGSTRate is
        ' shown.
        If Not CompanyInfoIxdatix.NepaliCompany Then
            If Not Local_Central Then
                lblGSTRate.Text = "GST Rate : " & KPCurrencyFormat(ItmIGSTRate, 2) & " %"
            Else
                lblGSTRate.Text = "GST Rate : " & KPCurrencyFormat(ItmCGSTRate + ItmSGSTRate, 2) & " %"
            End If
        Else
            If Not Local_Central Then
                lblGSTRate.Text = "VAT Rate : " & KPCurrencyFormat(ItmIGSTRate, 2) & " %"
            Else
                lblGSTRate.Text = "VAT Rate : " & KPCurrencyFormat(ItmCGSTRate, 2) & " %"
            End If
        End If


        ' The amount boxes show the amounts already stored in ItmV, so reopening the dialog keeps
        ' any earlier manual edits.
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmV.IGSTAmt, 2)
        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmV.CGSTAmt, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmV.SGSTAmt, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmV.CessAmt, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmV.ACessAmt, 2)
        lblType.Enabled = False
        ' Exactly one GST group is left visible here. Save's Visible checks rely on this choice.
        If Local_Central = True Then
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
        ' Each cess row needs both the global configuration switch and the per-item flag. A
        ' disabled row has its box hidden and its labels greyed out.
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
        ' The final amount is the inclusive amount less every tax amount box, hidden ones
        ' included. For 1180 with IGST 180 and no cess, it is 1000. CDbl raises an error if any
        ' amount box holds non-numeric text.
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)
        ' Nepali companies get VAT wording and a single visible rate/amount pair. The SGST row is
        ' hidden, so CGST (under Local_Central) or IGST carries the VAT.
        If CompanyInfoIxdatix.NepaliCompany Then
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
            lblTaxambleAmt.Text = "Final Amount Inclusive of VAT : " & KPCurrencyFormat(ItmTaxableAmt, 2)
        End If
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTaxambleAmt.Click

    End Sub

    Private Sub txtCGSTPer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTPer.Leave

    End Sub

    Private Sub txtCGSTPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTPer.Load

    End Sub


    Private Sub ReCalulate()


    End Sub

    Private Sub txtIGSTPer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Leave

    End Sub

    Private Sub txtSGSTPer_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTPer.Leave

    End Sub

    ''' <summary>
    ''' Pressing Enter in an amount box recomputes only the final amount from the amounts as typed.
    ''' This lets the user override a computed tax amount without changing any rate.
    ''' </summary>
    Private Sub txtIGSTAmt_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIGSTAmt.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)
        End If
    End Sub

    Private Sub txtSGSTAmt_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSGSTAmt.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)
        End If

    End Sub

    Private Sub txtCGSTAmt_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCGSTAmt.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)
        End If
    End Sub

    Private Sub txtIGSTPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Load

    End Sub

    ''' <summary>
    ''' Recomputes all amounts when the IGST rate changes. The taxable base is Taxable*100/(100 +
    ''' IGST + Cess + ACess), and each amount is base*rate/100. For 1180 at IGST 18 with no cess,
    ''' the base is 1000, IGST is 180, and the final amount is 1000.
    ''' </summary>
    Private Sub txtIGSTPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIGSTPer.Text_Change
        If firstActive = False Then Exit Sub
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtIGSTPer.TextBox1.Text) / 100, 2)

        ' CGST and SGST amounts are also refreshed here with the same base. Their rates do not
        ' enter this handler's denominator.
        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCessPer.TextBox1.Text) / 100, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtACessPer.TextBox1.Text) / 100, 2)
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)
        ' Recomputed after each rate edit so the type selector appears as soon as all three GST
        ' rates become zero. It disappears again when any of them is set.
        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For CGST edits the base is Taxable*100/(100 + CGST + SGST + Cess + ACess), and IGST is left
    ''' out. For 1180 with CGST 9 and SGST 9, the base is 1000, each half is 90, and the final
    ''' amount is 1000. While the other half is still zero, the base is briefly computed from CGST
    ''' alone.
    ''' </summary>
    Private Sub txtCGSTPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTPer.Text_Change
        If firstActive = False Then Exit Sub
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtIGSTPer.TextBox1.Text) / 100, 2)
        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCessPer.TextBox1.Text) / 100, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtACessPer.TextBox1.Text) / 100, 2)
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)

        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

    Private Sub txtSGSTPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTPer.Load

    End Sub

    ''' <summary>
    ''' Same calculation as the CGST handler, so editing either half of the split produces the same
    ''' amounts once both rates are entered.
    ''' </summary>
    Private Sub txtSGSTPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSGSTPer.Text_Change
        If firstActive = False Then Exit Sub
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtIGSTPer.TextBox1.Text) / 100, 2)

        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCessPer.TextBox1.Text) / 100, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtACessPer.TextBox1.Text) / 100, 2)
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)

        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

    Private Sub txtCGSTAmt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCGSTAmt.Load

    End Sub

    Private Sub txtCessPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessPer.Load

    End Sub

    ''' <summary>
    ''' A cess edit uses a base that includes all five rates. For 1250 with IGST 12 and cess 13, the
    ''' base is 1250*100/125 = 1000, IGST is 120, cess is 130, and the final amount is 1000.
    ''' </summary>
    Private Sub txtCessPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCessPer.Text_Change
        If firstActive = False Then Exit Sub
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtIGSTPer.TextBox1.Text) / 100, 2)

        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCessPer.TextBox1.Text) / 100, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtACessPer.TextBox1.Text) / 100, 2)
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)

        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

    Private Sub txtACessPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACessPer.Load

    End Sub

    ''' <summary>
    ''' Additional cess edits use the same all-rates base as the cess handler. For example, 1300
    ''' with IGST 18 and additional cess 12 gives a base of 1000, IGST of 180, additional cess of
    ''' 120, and a final amount of 1000.
    ''' </summary>
    Private Sub txtACessPer_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACessPer.Text_Change
        If firstActive = False Then Exit Sub
        txtIGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtIGSTPer.TextBox1.Text) / 100, 2)

        txtCGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCGSTPer.TextBox1.Text) / 100, 2)
        txtSGSTAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtSGSTPer.TextBox1.Text) / 100, 2)
        txtCessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtCessPer.TextBox1.Text) / 100, 2)
        txtACessAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt * 100 / (100 + Val(txtIGSTPer.TextBox1.Text) + Val(txtCGSTPer.TextBox1.Text) + Val(txtSGSTPer.TextBox1.Text) + Val(txtCessPer.TextBox1.Text) + Val(txtACessPer.TextBox1.Text)) * Val(txtACessPer.TextBox1.Text) / 100, 2)
        txtFinalAmt.TextBox1.Text = KPCurrencyFormat(ItmTaxableAmt - (CDbl(txtIGSTAmt.TextBox1.Text) + CDbl(txtCGSTAmt.TextBox1.Text) + CDbl(txtSGSTAmt.TextBox1.Text) + CDbl(txtCessAmt.TextBox1.Text) + CDbl(txtACessAmt.TextBox1.Text)), 2)

        If Val(txtIGSTPer.TextBox1.Text) = 0 And Val(txtCGSTPer.TextBox1.Text) = 0 And Val(txtSGSTPer.TextBox1.Text) = 0 Then
            txtType.Visible = True
            lblType.Enabled = True
        Else
            txtType.Visible = False
            lblType.Enabled = False
        End If
    End Sub

End Class
