''' <summary>
''' Dialog that shows an item's quantity in its main unit beside an alternate and a sub unit, each
''' derived through a conversion factor, and lets the user edit them. The caller fills the public
''' fields before showing it: starting quantities, factors, unit names, conversion-type strings, the
''' sign rule and the top position. Load formats these into the boxes, decides which rows and labels
''' appear, and snapshots the displayed values into shared tmp variables. Pressing Enter in an
''' edited box recomputes the dependent quantities from GrdTag_Qty, the factors and the conversion
''' types, and leaving the alt or sub quantity box forces its sign. Save (the button or F2) copies
''' the displayed figures into the shared tmp variables and then closes, while Escape, Quit and
''' lblClose close without copying.
''' </summary>
Public Class frmQCOtherUnit
    Public ItemParameterEnable As Boolean
    ''' <summary>
    ''' True between a mouse-down and a mouse-up on TopGrpBox or lblTitle; both handler sets share
    ''' this flag and the two offsets below.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's left and top edges, taken at mouse-down and held constant
    ''' while dragging so the form keeps its grip point under the cursor.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer
    ''' <summary>
    ''' Screen Y position that Load assigns to Me.Top; Load does not touch Left.
    ''' </summary>
    Public TopGridPosition As Integer
    ''' <summary>
    ''' Stays False until the first Activated event, so Text_Change events raised while Load fills
    ''' the boxes are not counted as user edits.
    ''' </summary>
    Public FirstTimeActive As Boolean
    Public ShowAltUnit As Boolean
    Public ShowSubUnit As Boolean
    Public HidePricePacking As Boolean
    Public ShowFreeQty As Boolean
    ''' <summary>
    ''' Starting figures for the main, alt and sub quantity boxes, formatted by Load with their
    ''' configured decimals; MainQtyValue is read again when the alt factor is confirmed with Enter.
    ''' </summary>
    Public MainQtyValue As Double
    Public AltQtyValue As Double
    Public SubQtyValue As Double
    ''' <summary>
    ''' Starting conversion factors; whether each multiplies or divides depends on GrdTag_ConFTypeAU
    ''' and GrdTag_ConFTypeSU.
    ''' </summary>
    Public AltConFact As Double
    Public SubConFact As Double
    Public MainFreeQtyValue As Double
    Public AltFreeQtyValue As Double
    Public SubFreeQtyValue As Double
    ''' <summary>
    ''' Sign rule for the alt and sub quantities: True forces a positive value negative, False
    ''' forces a negative value positive, and zero is left alone.
    ''' </summary>
    Public tmpNegativeQty As Boolean
    ''' <summary>
    ''' Unit names; the form builds strings such as GrdTag_AltUnit &amp; "/" &amp; GrdTag_Unit from
    ''' them and compares those strings with the two conversion-type fields.
    ''' </summary>
    Public GrdTag_Unit As String
    Public GrdTag_MainUnit As String
    Public GrdTag_AltUnit As String
    Public GrdTag_SubUnit As String
    ''' <summary>
    ''' Conversion types held as "X/Y" text. For the alt row, GrdTag_AltUnit/GrdTag_Unit means the
    ''' factor multiplies the main quantity, and any other value means it divides it.
    ''' </summary>
    Public GrdTag_ConFTypeAU As String
    Public GrdTag_ConFTypeSU As String
    ''' <summary>
    ''' Main quantity used in every conversion; it is replaced by the typed value when Enter is
    ''' pressed in the main quantity box.
    ''' </summary>
    Public GrdTag_Qty As Double
    ''' <summary>
    ''' Passed back unchanged through tmpMainPrice on Save.
    ''' </summary>
    Public GrdTag_ListPriceMU As Double
    ''' <summary>
    ''' Set by any Text_Change after first activation and cleared on GotFocus or after an Enter
    ''' recalculation; Enter recalculates only while it is True.
    ''' </summary>
    Public EditText As Boolean
    Public QtyPriceFromFormulla As Boolean

    ''' <summary>
    ''' Example: form Left 100 and cursor X 130 give mousex 30; moving the cursor to X 200 then puts
    ''' the form's Left at 170.
    ''' </summary>
    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseDown
        ''Enable dragging
        drag = True
        'Sets up variables for use in moving the form.  The mouse is clicked on the form and the form is moved to follow the mouse
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        'Moves the form when the mouse button is clicked and dragged.
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        ''Disble dragging
        drag = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Only the first activation (while FirstTimeActive is False) sets the flag and clears
    ''' tmpMainListPrice; later activations change nothing.
    ''' </summary>
    Private Sub frmQtyOtherUnit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
        Else
            FirstTimeActive = True
            tmpMainListPrice = False

        End If
    End Sub

    Private Sub frmQtyOtherUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without writing the results; only the Save path copies the box values out.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 leaves the focus where it is, so the focused quantity box's sign rule (its
            ' Validated handler) is run here, as leaving it for the Save button does, and then saves.
            If Me.ActiveControl Is txtAltQty Then txtAltQty_Validated(txtAltQty, e)
            If Me.ActiveControl Is txtSubQty Then txtSubQty_Validated(txtSubQty, e)
            Call CmdSave_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' A blank box is saved as zero; any other text must be a number, because CDbl raises
    ''' InvalidCastException on non-numeric text. The values stored are the rounded displayed text,
    ''' not the raw figures passed in.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        YesNoClick = 0
        ' Hidden boxes are filled too, because every box is read with CDbl below whether or not it
        ' is visible.
        If Trim(txtMainQty.TextBox1.Text) = "" Then txtMainQty.TextBox1.Text = "0.00"
        If Trim(txtAltConFact.TextBox1.Text) = "" Then txtAltConFact.TextBox1.Text = "0.00"
        If Trim(txtAltQty.TextBox1.Text) = "" Then txtAltQty.TextBox1.Text = "0.00"
        If Trim(txtSubConvFact.TextBox1.Text) = "" Then txtSubConvFact.TextBox1.Text = "0.00"
        If Trim(txtSubQty.TextBox1.Text) = "" Then txtSubQty.TextBox1.Text = "0.00"
        If tmpAltConFact <> CDbl(Me.txtAltConFact.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpAltQty <> CDbl(Me.txtAltQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpSubConvFact <> CDbl(Me.txtSubConvFact.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpSubQty <> CDbl(Me.txtSubQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        YesNoClick = 1
        ' These shared variables carry the result out of the form. Closing by Escape, Quit or
        ' lblClose leaves the factor and quantity ones as Load set them and leaves tmpMainQty
        ' untouched.
        tmpMainQty = CDbl(Me.txtMainQty.TextBox1.Text)
        tmpAltConFact = CDbl(Me.txtAltConFact.TextBox1.Text)
        tmpAltQty = CDbl(Me.txtAltQty.TextBox1.Text)
        tmpSubConvFact = CDbl(Me.txtSubConvFact.TextBox1.Text)
        tmpSubQty = CDbl(Me.txtSubQty.TextBox1.Text)

        ' Nothing on this form edits the list price, so the caller gets back whatever it placed in
        ' GrdTag_ListPriceMU.
        tmpMainPrice = GrdTag_ListPriceMU
        Me.Close()

    End Sub

    Private Sub frmQtyOtherUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every alt and sub control starts hidden; the blocks below re-show and re-hide them in
        ' layers, so their order decides what ends up visible.
        EditText = False
        AltLabel1.Visible = False
        txtAltConFact.Visible = False
        txtAltQty.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        SubLabel2.Visible = False
        txtSubConvFact.Visible = False
        txtSubQty.Visible = False
        Label7.Visible = False
        Label6.Visible = False
        Me.Top = TopGridPosition
        ' Each box gets its decimal count before its text is set, e.g. AltQtyDecimal 3 shows an
        ' AltQtyValue of 2.5 as 2.500. These assignments run before the first activation, so their
        ' Text_Change events do not set EditText.
        txtMainQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.QtyDecimal
        txtMainQty.TextBox1.Text = FormatNumber(MainQtyValue, GlobalConstant.ConfInventoryVij.QtyDecimal)
        txtAltConFact.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
        txtAltConFact.TextBox1.Text = FormatNumber(AltConFact, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        txtAltQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.AltQtyDecimal
        txtAltQty.TextBox1.Text = FormatNumber(AltQtyValue, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        txtSubConvFact.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
        txtSubConvFact.TextBox1.Text = FormatNumber(SubConFact, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        txtSubQty.TextDecimalLen = GlobalConstant.ConfInventoryVij.SubUnitDecimal
        txtSubQty.TextBox1.Text = FormatNumber(SubQtyValue, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ''New Code
        If GrdTag_AltUnit <> GrdTag_SubUnit Then
            AltLabel1.Visible = True
            txtAltConFact.Visible = True
            txtAltQty.Visible = True
            Label1.Visible = True
            Label2.Visible = True

            SubLabel2.Visible = True
            txtSubConvFact.Visible = True
            txtSubQty.Visible = True
            Label7.Visible = True
            Label6.Visible = True
        Else
            AltLabel1.Visible = True
            txtAltConFact.Visible = True
            txtAltQty.Visible = True
            Label1.Visible = True
            Label2.Visible = True

        End If
        ' With Unit "U", AltUnit "A" and ConFTypeAU "A/U", Label1 reads "(No of A Per U)"; the
        ' Enter handlers use the same test to choose multiplication, so the label and the
        ' arithmetic agree.
        If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then
            Me.Label1.Text = "(No of " & GrdTag_AltUnit & " Per " & GrdTag_Unit & ")"
            Me.Label2.Text = "(Qty in " & GrdTag_AltUnit & ")"

        Else
            Me.Label1.Text = "(No of " & GrdTag_Unit & " Per " & GrdTag_AltUnit & ")"
            Me.Label2.Text = "(Qty in " & GrdTag_AltUnit & ")"
        End If
        'New Code
        If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
        End If
        ' These four label cases mirror the four sub-quantity formulas used by the Enter handlers,
        ' in the same order of tests.
        If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
            Me.Label7.Text = "(No of " & GrdTag_SubUnit & " Per " & GrdTag_Unit & ")"
            Me.Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"

        ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
            Me.Label7.Text = "(No of " & GrdTag_AltUnit & " Per " & GrdTag_SubUnit & ")"
            Me.Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"

        ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
            Me.Label7.Text = "(No of " & GrdTag_Unit & " Per " & GrdTag_SubUnit & ")"
            Me.Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
        Else
            Me.Label7.Text = "(No of " & GrdTag_SubUnit & " Per " & GrdTag_AltUnit & ")"
            Me.Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
        End If
        ''End New Code
        If udtMasterConfigAddFld.NoofAddFld = 1 Then

            If udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                Me.Label30.Visible = True
                Me.Label1.Visible = False
            End If
            If udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                Me.txtSubConvFact.TextLocked = TextLocked.LockTrue
                Me.txtSubConvFact.Visible = False
                Me.Label14.Visible = True
                Me.Label7.Visible = False
            End If
        End If

        If udtMasterConfigAddFld.NoofAddFld = 2 Then
            If udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                Me.Label30.Visible = True
                Me.Label1.Visible = False
            End If
            If udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                Me.txtSubConvFact.TextLocked = TextLocked.LockTrue
                Me.txtSubConvFact.Visible = False
                Me.Label14.Visible = True
                Me.Label7.Visible = False
            End If
        End If
        ' Runs after the earlier blocks, so it overrides them. The sub row moves up into the alt
        ' row's place and the layout shrinks: CmdSave.Top 124 gives PictureBottom.Top 162,
        ' lblBottom.Top 163 and a form Height of 184.
        If ShowAltUnit = False Then
            AltLabel1.Visible = False
            txtAltConFact.Visible = False
            txtAltQty.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            SubLabel2.Top = AltLabel1.Top
            txtSubConvFact.Top = txtAltConFact.Top
            txtSubQty.Top = txtAltQty.Top
            Label7.Top = Label1.Top
            Label6.Top = Label1.Top
            CmdSave.Top = 124
            CmdQuit.Top = 124
            PictureBottom.Top = CmdSave.Top + 38
            lblBottom.Top = CmdSave.Top + 39
            Me.Height = lblBottom.Top + 21
        End If
        Dim tmpReturnFunc As udtConfigInventory
        tmpReturnFunc = LoadConfigInventry(1)
        tmpReturnFunc = LoadConfigInventry(1)
        ' Hides only the factor boxes and their labels, leaving the quantity boxes visible, and
        ' refits the close label, title and bottom label to the current width.
        If GlobalConstant.ConfInventoryVij.HideConFactor = True Then
            Label5.Visible = False
            txtAltConFact.Visible = False
            Label1.Visible = False
            txtSubConvFact.Visible = False
            Label7.Visible = False

            Me.lblClose.Left = Me.Width - (lblClose.Width + 5)
            Me.lblClose.Top = 2
            Me.lblTitle.Width = Me.Width - 50
            Me.lblBottom.Width = Me.Width - 25
        End If
        ' The buttons sit either side of the middle; for a Width of 300, Save goes to 120 and Quit
        ' to 180.
        CmdSave.Left = (Me.Width / 2) - 30
        CmdQuit.Left = (Me.Width / 2) + 30

        ' Snapshot of the displayed values after formatting; Save compares the box text against
        ' these, and they remain the output if the form closes without saving.
        tmpAltConFact = CDbl(Me.txtAltConFact.TextBox1.Text)
        tmpAltQty = CDbl(Me.txtAltQty.TextBox1.Text)
        tmpSubConvFact = CDbl(Me.txtSubConvFact.TextBox1.Text)
        tmpSubQty = CDbl(Me.txtSubQty.TextBox1.Text)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub AltConFact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltConFact.Load
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Edits made after first activation mark EditText for the Enter handler and set
    ''' tmpMainListPrice.
    ''' </summary>
    Private Sub txtAltConFact_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltConFact.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
            tmpMainListPrice = True

        End If
    End Sub

    ''' <summary>
    ''' Entering the box clears EditText, so pressing Enter without typing anything does not
    ''' recalculate.
    ''' </summary>
    Private Sub txtAltConFact_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltConFact.Text_GotFocus
        EditText = False
    End Sub

    ''' <summary>
    ''' Enter recalculates the alt and sub quantities from the new alt factor, but only if the text
    ''' changed since the box got focus.
    ''' </summary>
    Private Sub txtAltConFact_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltConFact.Text_KeyDown
        If e.KeyCode = Keys.Enter And EditText = True Then

            If Trim(txtAltConFact.TextBox1.Text) = "" Then
                txtAltConFact.TextBox1.Text = "0.00"
            End If
            EditText = False
            ' Val returns 0 for text with no leading number, so such text becomes "0.00" before
            ' the arithmetic below, which converts the box text implicitly and would raise on
            ' non-numeric text.
            If Val(txtAltConFact.TextBox1.Text) = 0 Then
                txtAltConFact.TextBox1.Text = "0.00"
            End If


            'Changes
            txtAltQty.TextBox1.Text = KPQuantityFormat(MainQtyValue * txtAltConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text * txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            'end change
            '''
            If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then
                txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltConFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                'Multiple convfcator
            ElseIf CDbl(txtAltConFact.TextBox1.Text) <> 0 Then
                ' A zero factor skips the division, so the zero alt quantity worked out above is kept.
                txtAltQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtAltConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ' divide conv factor
            End If
            ' Sub/Unit multiplies the main quantity, Alt/Sub divides the alt quantity, Unit/Sub
            ' divides the main quantity, and anything else multiplies the alt quantity. Example:
            ' alt 36 with sub factor 2 gives 18 for Alt/Sub and 72 for the last case.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * txtAltQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub

    Private Sub txtSubConvFact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Load

    End Sub

    Private Sub txtSubConvFact_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
            tmpMainListPrice = True

        End If
    End Sub

    Private Sub txtSubConvFact_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Text_GotFocus
        EditText = False

    End Sub

    ''' <summary>
    ''' Uses the same four sub cases as the alt factor handler, but takes the alt quantity as it
    ''' stands in its box instead of recomputing it.
    ''' </summary>
    Private Sub txtSubConvFact_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubConvFact.Text_KeyDown
        If e.KeyCode = Keys.Enter And EditText = True Then

            EditText = False
            ' Val of blank text is 0, so this also turns a blank factor into "0.00".
            If Val(txtSubConvFact.TextBox1.Text) = 0 Then
                txtSubConvFact.TextBox1.Text = "0.00"
            End If
            ''New Code
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * txtAltQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ''End New Code
            If e.KeyCode = Keys.Enter And EditText = True Then

                EditText = False
                tmpMainListPrice = True
            End If
        End If

    End Sub

    Private Sub txtAltQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Load
    End Sub

    Private Sub txtAltPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtAltPrice_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FirstTimeActive = False Then
        Else
            EditText = True

        End If
    End Sub

    Private Sub txtAltPrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditText = False

    End Sub

    Private Sub txtSubQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubQty.Load
    End Sub

    Private Sub txtSubQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubQty.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
            tmpMainListPrice = True
        End If
    End Sub

    Private Sub txtSubQty_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubQty.Text_GotFocus
        EditText = False

    End Sub

    ''' <summary>
    ''' Enter here only fills a blank box and sets tmpMainListPrice; a typed sub quantity does not
    ''' feed back into the main or alt quantity.
    ''' </summary>
    Private Sub txtSubQty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubQty.Text_KeyDown
        If e.KeyCode = Keys.Enter And EditText = True Then
            EditText = False

            If Trim(txtSubQty.TextBox1.Text) = "" Then
                txtSubQty.TextBox1.Text = "0.00"
            End If
            tmpMainListPrice = True
        End If
    End Sub

    Private Sub txtSubPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtSubPrice_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FirstTimeActive = False Then
        Else
            EditText = True

        End If
    End Sub

    Private Sub txtSubPrice_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EditText = False
    End Sub


    Private Sub txtAltQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
            tmpMainListPrice = True
        End If
    End Sub

    Private Sub txtAltQty_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_GotFocus
        EditText = False
    End Sub

    ''' <summary>
    ''' A typed alt quantity drives only the sub quantity; the main quantity and the factors stay as
    ''' they are.
    ''' </summary>
    Private Sub txtAltQty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltQty.Text_KeyDown
        If e.KeyCode = Keys.Enter And EditText = True Then
            If Trim(txtAltQty.TextBox1.Text) = "" Then
                txtAltQty.TextBox1.Text = "0.00"
            End If

            EditText = False
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * txtAltQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' Example: with tmpNegativeQty True, a computed 18 becomes -18; with False, -18
            ' becomes 18. The last branch still reformats the text to the sub-unit decimals.
            If tmpNegativeQty = True And Val(txtSubQty.TextBox1.Text) > 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpNegativeQty = False And Val(txtSubQty.TextBox1.Text) < 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub


    Private Sub txtFreeAltQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtFreeAltQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FirstTimeActive = False Then
        Else
            EditText = True

        End If
    End Sub


    Private Sub txtFreeSubQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtFreeSubQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If FirstTimeActive = False Then
        Else
            EditText = True

        End If
    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click

    End Sub

    Private Sub TopGrpBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopGrpBox.Click

    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Same drag handling as TopGrpBox, sharing drag, mousex and mousey.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        ''Enable dragging
        drag = True
        'Sets up variables for use in moving the form.  The mouse is clicked on the form and the form is moved to follow the mouse
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        'Moves the form when the mouse button is clicked and dragged.
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ''Disble dragging
        drag = False
    End Sub


    ''' <summary>
    ''' Runs when focus leaves the box and from the F2 path. Val decides the sign, so text with no
    ''' leading number falls through to the plain reformat.
    ''' </summary>
    Private Sub txtSubQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubQty.Validated
        If tmpNegativeQty = True And Val(txtSubQty.TextBox1.Text) > 0 Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        ElseIf tmpNegativeQty = False And Val(txtSubQty.TextBox1.Text) < 0 Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Else
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        End If
    End Sub

    ''' <summary>
    ''' Same sign rule for the alt quantity, formatted with AltQtyDecimal.
    ''' </summary>
    Private Sub txtAltQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Validated
        If tmpNegativeQty = True And Val(txtAltQty.TextBox1.Text) > 0 Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf tmpNegativeQty = False And Val(txtAltQty.TextBox1.Text) < 0 Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        Else
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        End If
    End Sub

    Private Sub txtMainQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainQty.Load

    End Sub

    Private Sub txtMainQty_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainQty.Text_Change
        If FirstTimeActive = False Then
        Else
            EditText = True
            tmpMainListPrice = True
        End If
    End Sub

    Private Sub txtMainQty_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMainQty.Text_GotFocus
        EditText = False
    End Sub

    ''' <summary>
    ''' Enter stores the typed main quantity in GrdTag_Qty, which the factor handlers read later,
    ''' then rebuilds the alt and sub quantities with the same conversion rules.
    ''' </summary>
    Private Sub txtMainQty_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMainQty.Text_KeyDown
        If e.KeyCode = Keys.Enter And EditText = True Then

            If Trim(txtMainQty.TextBox1.Text) = "" Then
                txtMainQty.TextBox1.Text = "0.00"
            End If
            EditText = False
            ' The text is implicitly converted to Double here, so non-numeric text raises at this
            ' point.
            GrdTag_Qty = txtMainQty.TextBox1.Text

            '''

            If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then
                txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltConFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                'Multiple convfcator
            Else
                txtAltQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtAltConFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ' divide conv factor
            End If
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * GrdTag_Qty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / txtSubConvFact.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubConvFact.TextBox1.Text * txtAltQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If
            '''
            If tmpNegativeQty = True And Val(txtSubQty.TextBox1.Text) > 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpNegativeQty = False And Val(txtSubQty.TextBox1.Text) < 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

        End If

    End Sub

End Class
