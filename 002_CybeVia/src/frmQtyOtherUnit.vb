''' <summary>
''' Lets the user edit one item line's quantity in an alternative unit and a sub unit, along with
''' the two conversion factors, the matching free quantities and the per-unit prices. The caller
''' sets the public fields before showing the form. Load formats those values into the boxes using
''' the decimal settings in ConfInventoryVij, hides or shifts columns according to configuration,
''' builds captions from the unit tags and snapshots the shown values into the shared tmp variables.
''' A change made after the first activation sets EditText, and Enter in that box then recomputes
''' dependent boxes by the conversion-type strings. Validated handlers force quantity signs to match
''' tmpNegativeQty. Save, by button or F2, writes the boxes back into the tmp variables; every other
''' exit just closes.
''' </summary>
Public Class frmQtyOtherUnit
    ''' <summary>
    ''' When True, Load locks both factor boxes and all four quantity boxes, so only the two price
    ''' boxes accept typing.
    ''' </summary>
    Public ItemParameterEnable As Boolean

    ''' <summary>
    ''' True from a mouse-down to the next mouse-up on the title label or the top group box; while
    ''' set, mouse moves reposition the form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Offset of the cursor from the form's left edge, and in mousey from its top, taken at
    ''' mouse-down so the same point of the form stays under the cursor during a drag.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' Load copies this to Me.Top, so the caller sets the popup's vertical position before showing
    ''' it.
    ''' </summary>
    Public TopGridPosition As Integer
    ''' <summary>
    ''' False until the first Activated event. Every Text_Change handler ignores changes while it is
    ''' False, so the text Load writes into the boxes never counts as a user edit.
    ''' </summary>
    Public FirstTimeActive As Boolean

    ''' <summary>
    ''' When False, Load hides every alternative-unit box and caption, moves the sub-unit row up
    ''' into their place and shortens the form.
    ''' </summary>
    Public ShowAltUnit As Boolean
    Public ShowSubUnit As Boolean
    ''' <summary>
    ''' When True, Load hides the price column and narrows the form so it ends 100 pixels past the
    ''' alt quantity box.
    ''' </summary>
    Public HidePricePacking As Boolean
    Public ShowFreeQty As Boolean

    ''' <summary>
    ''' Main-unit quantity. The alt factor Enter handler multiplies it by the new factor for its
    ''' first, provisional alt quantity.
    ''' </summary>
    Public MainQtyValue As Double
    ''' <summary>
    ''' Starting quantities that Load formats into the alt and sub boxes; edits in the boxes are not
    ''' written back to these fields.
    ''' </summary>
    Public AltQtyValue As Double
    Public SubQtyValue As Double

    ''' <summary>
    ''' Starting conversion factors for the two factor boxes; how each is applied depends on
    ''' GrdTag_ConFTypeAU and GrdTag_ConFTypeSU.
    ''' </summary>
    Public AltConFact As Double
    Public SubConFact As Double

    ''' <summary>
    ''' MainFreeQtyValue is the base when factor edits recompute the free alt and free sub boxes;
    ''' the alt and sub free values only seed those boxes in Load.
    ''' </summary>
    Public MainFreeQtyValue As Double
    Public AltFreeQtyValue As Double
    Public SubFreeQtyValue As Double

    ''' <summary>
    ''' Sign rule for the quantity boxes: True forces values negative and False forces them
    ''' non-negative, applied by the Validated handlers and by the Enter handlers that derive a sub
    ''' or free sub quantity.
    ''' </summary>
    Public tmpNegativeQty As Boolean

    ''' <summary>
    ''' Unit names used to build captions and to decode the conversion-type strings below.
    ''' </summary>
    Public GrdTag_Unit As String
    Public GrdTag_MainUnit As String
    Public GrdTag_AltUnit As String
    Public GrdTag_SubUnit As String
    ''' <summary>
    ''' Conversion types written as two unit names joined by "/". Each test rebuilds such a string
    ''' from the unit tags, so a type matching no tested pair falls to the final Else branch, or, in
    ''' the alt price handler, to no update at all.
    ''' </summary>
    Public GrdTag_ConFTypeAU As String
    Public GrdTag_ConFTypeSU As String
    ''' <summary>
    ''' Main-unit quantity read by the branches that derive alt or sub quantities straight from the
    ''' main quantity instead of from the alt box.
    ''' </summary>
    Public GrdTag_Qty As Double
    ''' <summary>
    ''' Main-unit list price; it is not editable here and passes through unchanged into tmpMainPrice
    ''' on save.
    ''' </summary>
    Public GrdTag_ListPriceMU As Double

    ''' <summary>
    ''' Set by a Text_Change after first activation and cleared on focus and on Enter. Enter
    ''' handlers recompute only while it is True, so Enter in a box that has not been typed in since
    ''' it took focus changes nothing.
    ''' </summary>
    Public EditText As Boolean

    Public QtyPriceFromFormulla As Boolean


    ''' <summary>
    ''' Example: cursor at (500, 300) with the form at left 400, top 250 stores offsets 100 and 50.
    ''' </summary>
    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Keeps the stored offset: with offsets 100 and 50, a cursor at (520, 310) places the form at
    ''' left 420, top 260.
    ''' </summary>
    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag, so later mouse moves leave the form where it is.
    ''' </summary>
    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub

    Private Sub CalCulateConversion(ByRef ConverType As String, ByRef qtyConfPrice As String)

    End Sub

    ''' <summary>
    ''' Closes without the save steps, so the tmp variables keep the values Load snapshotted from
    ''' the boxes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Only the first activation does anything; later activations return at once. After it,
    ''' Text_Change handlers treat changes as user edits, and tmpMainListPrice is cleared here so it
    ''' turns True only once a box is edited.
    ''' </summary>
    Private Sub frmQtyOtherUnit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstTimeActive = True Then
            Exit Sub
        End If
        FirstTimeActive = True

        tmpMainListPrice = False
    End Sub

    Private Sub frmQtyOtherUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without saving, as Quit does.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 leaves the focus where it is, so the focused quantity box's sign rule (its
            ' Validated handler) is run here before the values are read.
            If Me.ActiveControl Is txtAltQty Then txtAltQty_Validated(txtAltQty, e)
            If Me.ActiveControl Is txtFreeAltQty Then txtFreeAltQty_Validated(txtFreeAltQty, e)
            If Me.ActiveControl Is txtSubQty Then txtSubQty_Validated(txtSubQty, e)
            If Me.ActiveControl Is txtFreeSubQty Then txtFreeSubQty_Validated(txtFreeSubQty, e)
            ' Passes on the key event's sender and arguments; CmdSave_Click reads neither.
            CmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' F2 runs the focused box's Validated sign rule before calling this, so it has run when
    ''' the values are read. Derived boxes are refreshed only on Enter, so
    ''' each box is read exactly as it is shown. A blank box is saved as zero, and any other text
    ''' must be a number, because CDbl raises on non-numeric text.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        ' Starts at 0 and becomes 1 in the checks below when any box differs from the tmp snapshot
        ' taken in Load or at the previous save.
        YesNoClick = 0
        If Trim(txtAltConFact.TextBox1.Text) = "" Then txtAltConFact.TextBox1.Text = "0.00"
        If Trim(txtAltQty.TextBox1.Text) = "" Then txtAltQty.TextBox1.Text = "0.00"
        If Trim(txtFreeAltQty.TextBox1.Text) = "" Then txtFreeAltQty.TextBox1.Text = "0.00"
        If Trim(txtAltPrice.TextBox1.Text) = "" Then txtAltPrice.TextBox1.Text = "0.00"
        If Trim(txtSubConvFact.TextBox1.Text) = "" Then txtSubConvFact.TextBox1.Text = "0.00"
        If Trim(txtSubQty.TextBox1.Text) = "" Then txtSubQty.TextBox1.Text = "0.00"
        If Trim(txtFreeSubQty.TextBox1.Text) = "" Then txtFreeSubQty.TextBox1.Text = "0.00"
        If Trim(txtSubPrice.TextBox1.Text) = "" Then txtSubPrice.TextBox1.Text = "0.00"


        ' Compares parsed Doubles rather than text, so a formatting difference alone, such as 5
        ' against 5.00, is not a change.
        If tmpAltConFact <> CDbl(txtAltConFact.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpAltQty <> CDbl(txtAltQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpAltFreeQty <> CDbl(txtFreeAltQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpAltPrice <> CDbl(txtAltPrice.TextBox1.Text) Then
            YesNoClick = 1
        End If

        If tmpSubConvFact <> CDbl(txtSubConvFact.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpSubQty <> CDbl(txtSubQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpSubFreeQty <> CDbl(txtFreeSubQty.TextBox1.Text) Then
            YesNoClick = 1
        End If
        If tmpSubPrice <> CDbl(txtSubPrice.TextBox1.Text) Then
            YesNoClick = 1
        End If


        ' Whatever the comparisons above found, YesNoClick is 1 once a save completes.
        YesNoClick = 1
        ' The shown values replace the snapshot and are what the tmp variables hold after the form
        ' closes.
        tmpAltConFact = CDbl(txtAltConFact.TextBox1.Text)
        tmpAltQty = CDbl(txtAltQty.TextBox1.Text)
        tmpAltFreeQty = CDbl(txtFreeAltQty.TextBox1.Text)
        tmpAltPrice = CDbl(txtAltPrice.TextBox1.Text)

        tmpSubConvFact = CDbl(txtSubConvFact.TextBox1.Text)
        tmpSubQty = CDbl(txtSubQty.TextBox1.Text)
        tmpSubFreeQty = CDbl(txtFreeSubQty.TextBox1.Text)
        tmpSubPrice = CDbl(txtSubPrice.TextBox1.Text)

        ' The main price is copied from the grid tag, not from any box on this form.
        tmpMainPrice = GrdTag_ListPriceMU

        ' Closing here, after the tmp writes, is the only exit that stores edited values.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. Every optional control is hidden first, then shown by unit layout, then
    ''' hidden or moved again by each configuration switch, so a later switch overrides an earlier
    ''' one. The tmp snapshot reads the boxes only after they have been formatted.
    ''' </summary>
    Private Sub frmQtyOtherUnit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EditText = False
        AltLabel1.Visible = False
        txtAltConFact.Visible = False
        txtAltQty.Visible = False
        txtAltPrice.Visible = False
        Label1.Visible = False
        Label2.Visible = False
        SubLabel2.Visible = False
        txtSubConvFact.Visible = False
        txtSubQty.Visible = False
        txtSubPrice.Visible = False
        Label7.Visible = False
        Label6.Visible = False
        Label8.Visible = False

        Me.Top = TopGridPosition

        ' Neither price box is filled from a field. Whatever text it holds when Load runs is kept,
        ' and Val reads blank or zero text as 0, which becomes 0.00 so the CDbl calls further down
        ' can parse it.
        If Val(txtAltPrice.TextBox1.Text) = 0 Then txtAltPrice.TextBox1.Text = "0.00"
        If Val(txtSubPrice.TextBox1.Text) = 0 Then txtSubPrice.TextBox1.Text = "0.00"

        ' Each box gets its decimal length before its text, and FormatNumber rounds to the same
        ' count; for example, 2.456 with AltQtyDecimal 2 shows as 2.46.
        txtAltConFact.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
        txtAltConFact.TextBox1.Text = FormatNumber(AltConFact, ConfInventoryVij.AltQtyDecimal)
        txtAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
        txtAltQty.TextBox1.Text = FormatNumber(AltQtyValue, ConfInventoryVij.AltQtyDecimal)
        txtSubConvFact.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
        txtSubConvFact.TextBox1.Text = FormatNumber(SubConFact, ConfInventoryVij.SubUnitDecimal)
        txtSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
        txtSubQty.TextBox1.Text = FormatNumber(SubQtyValue, ConfInventoryVij.SubUnitDecimal)

        txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
        txtFreeAltQty.TextBox1.Text = FormatNumber(AltFreeQtyValue, ConfInventoryVij.AltQtyDecimal)
        txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
        txtFreeSubQty.TextBox1.Text = FormatNumber(SubFreeQtyValue, ConfInventoryVij.SubUnitDecimal)

        txtAltPrice.TextDecimalLen = ConfInventoryVij.ItemPriceDecimal
        txtSubPrice.TextDecimalLen = ConfInventoryVij.ItemPriceDecimal

        txtAltPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
        txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtSubPrice.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)

        ' Different alt and sub unit names show both rows; equal names show only the alt row, and
        ' the free sub box is hidden further down for the same case.
        If GrdTag_AltUnit <> GrdTag_SubUnit Then
            AltLabel1.Visible = True
            txtAltConFact.Visible = True
            txtAltQty.Visible = True
            txtAltPrice.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            SubLabel2.Visible = True
            txtSubConvFact.Visible = True
            txtSubQty.Visible = True
            txtSubPrice.Visible = True
            Label7.Visible = True
            Label6.Visible = True
            Label8.Visible = True
        Else
            AltLabel1.Visible = True
            txtAltConFact.Visible = True
            txtAltQty.Visible = True
            txtAltPrice.Visible = True
            Label1.Visible = True
            Label2.Visible = True
        End If

        ' Example: with alt unit Box, unit Pcs and type Box/Pcs, the factor caption reads (No of
        ' Box Per Pcs), and any other type reverses it. The qty, free and price captions name the
        ' alt unit either way.
        If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then
            Label1.Text = "(No of " & GrdTag_AltUnit & " Per " & GrdTag_Unit & ")"
            Label2.Text = "(Qty in " & GrdTag_AltUnit & ")"
            Label11.Text = "(Free Qty in " & GrdTag_AltUnit & ")"
            Label9.Text = "(Price Per " & GrdTag_AltUnit & ")"
        Else
            Label1.Text = "(No of " & GrdTag_Unit & " Per " & GrdTag_AltUnit & ")"
            Label2.Text = "(Qty in " & GrdTag_AltUnit & ")"
            Label11.Text = "(Free Qty in " & GrdTag_AltUnit & ")"
            Label9.Text = "(Price Per " & GrdTag_AltUnit & ")"
        End If

        ' Four sub-unit forms are told apart: Sub/Unit, Alt/Sub, Unit/Sub, and anything else,
        ' which is captioned as sub units per alt unit. The Enter handlers use the same four-way
        ' split.
        If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
            Label7.Text = "(No of " & GrdTag_SubUnit & " Per " & GrdTag_Unit & ")"
            Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
            Label10.Text = "(Free Qty in " & GrdTag_SubUnit & ")"
            Label8.Text = "(Price Per " & GrdTag_SubUnit & ")"
        ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
            Label7.Text = "(No of " & GrdTag_AltUnit & " Per " & GrdTag_SubUnit & ")"
            Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
            Label10.Text = "(Free Qty in " & GrdTag_SubUnit & ")"
            Label8.Text = "(Price Per " & GrdTag_SubUnit & ")"
        ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
            Label7.Text = "(No of " & GrdTag_Unit & " Per " & GrdTag_SubUnit & ")"
            Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
            Label10.Text = "(Free Qty in " & GrdTag_SubUnit & ")"
            Label8.Text = "(Price Per " & GrdTag_SubUnit & ")"
        Else
            Label7.Text = "(No of " & GrdTag_SubUnit & " Per " & GrdTag_AltUnit & ")"
            Label6.Text = "(Qty in " & GrdTag_SubUnit & ")"
            Label10.Text = "(Free Qty in " & GrdTag_SubUnit & ")"
            Label8.Text = "(Price Per " & GrdTag_SubUnit & ")"
        End If


        ' With one additional field, AFields entries 0 and 1 are checked; with two fields, entries
        ' 0 to 2; any other count skips this step. A formula or field fed by "Alt Qty" swaps
        ' Label30 in for the alt factor caption.
        If udtMasterConfigAddFld.NoofAddFld = 1 Then
            If udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Then
                Label30.Visible = True
                Label1.Visible = False
            End If

            ' A field fed by "Sub Qty" also locks and hides the sub factor box, so that factor can
            ' no longer be typed.
            If udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Then
                txtSubConvFact.TextLocked = TextLocked.LockTrue
                txtSubConvFact.Visible = False
                Label14.Visible = True
                Label7.Visible = False
            End If

        End If
        If udtMasterConfigAddFld.NoofAddFld = 2 Then
            If udtMasterConfigAddFld.FormulaStringThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Alt Qty" Or udtMasterConfigAddFld.AFields(2).ValueThrough = "Alt Qty" Then
                Label30.Visible = True
                Label1.Visible = False
            End If

            If udtMasterConfigAddFld.FormulaStringThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(0).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(1).ValueThrough = "Sub Qty" Or udtMasterConfigAddFld.AFields(2).ValueThrough = "Sub Qty" Then
                txtSubConvFact.TextLocked = TextLocked.LockTrue
                txtSubConvFact.Visible = False
                Label14.Visible = True
                Label7.Visible = False
            End If

        End If


        'GDN. NOTE QC No. 69 Item Detail
        If ShowAltUnit = False Then
            ' Moves every sub-row control up to the alt row's Top and shrinks the form: with
            ' CmdSave at 124, lblBottom lands at 163 and the form height at 184.
            AltLabel1.Visible = False
            txtAltConFact.Visible = False
            txtAltQty.Visible = False
            txtFreeAltQty.Visible = False
            txtAltPrice.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label11.Visible = False
            Label9.Visible = False
            SubLabel2.Top = AltLabel1.Top
            txtSubConvFact.Top = txtAltConFact.Top
            txtSubQty.Top = txtAltQty.Top
            txtFreeSubQty.Top = txtAltQty.Top
            txtSubPrice.Top = txtAltPrice.Top
            Label7.Top = Label1.Top
            Label6.Top = Label1.Top
            Label8.Top = Label1.Top
            Label10.Top = Label1.Top

            CmdSave.Top = 124
            CmdQuit.Top = 124
            PictureBottom.Top = CmdSave.Top + 38
            lblBottom.Top = CmdSave.Top + 39
            Me.Height = lblBottom.Top + 21
        End If

        Dim udtMasterConfigInv As MasterStuctures.udtConfigInventory
        udtMasterConfigInv = MasterStuctures.LoadConfigInventry(1)
        ' With free quantities off, the price column takes the free column's x position, and the
        ' form is sized to end 50 pixels past the sub price box, with the close label placed 5
        ' pixels in from the right edge.
        If ConfInventoryVij.EnableFreeQtyinVch = False Then
            Label12.Visible = False
            txtFreeAltQty.Visible = False
            Label11.Visible = False
            txtFreeSubQty.Visible = False
            Label10.Visible = False
            Label3.Left = Label12.Left
            txtAltPrice.Left = txtFreeAltQty.Left
            Label9.Left = txtFreeAltQty.Left
            txtSubPrice.Left = txtFreeAltQty.Left
            Label8.Left = txtFreeAltQty.Left

            Me.Width = txtSubPrice.Left + txtSubPrice.Width + 50
            lblClose.Left = Me.Width - (lblClose.Width + 5)
            lblClose.Top = 2
            lblTitle.Width = Me.Width - 50
            lblBottom.Width = Me.Width - 25
        End If

        udtMasterConfigInv = MasterStuctures.LoadConfigInventry(1)
        ' Removes the factor column and slides each later column one slot left. Each position is
        ' read before it is overwritten: price goes to Label12's old x, or to Label4's when the
        ' free column is hidden; free goes to Label4's old x; only then does the quantity column
        ' take Label5's x. Reordering these lines would stack columns on top of each other.
        If ConfInventoryVij.HideConFactor = True Then
            Label5.Visible = False
            txtAltConFact.Visible = False
            Label1.Visible = False
            txtSubConvFact.Visible = False
            Label7.Visible = False
            If Label12.Visible = True Then
                Label3.Left = Label12.Left
                txtAltPrice.Left = Label12.Left
                Label9.Left = Label12.Left
                txtSubPrice.Left = Label12.Left
                Label8.Left = Label12.Left
            Else
                Label3.Left = Label4.Left
                txtAltPrice.Left = Label4.Left
                Label9.Left = Label4.Left
                txtSubPrice.Left = Label4.Left
                Label8.Left = Label4.Left
            End If
            Label12.Left = Label4.Left
            txtFreeAltQty.Left = Label4.Left
            Label11.Left = Label4.Left
            txtFreeSubQty.Left = Label4.Left
            Label10.Left = Label4.Left

            Label4.Left = Label5.Left
            txtAltQty.Left = Label5.Left
            Label2.Left = Label5.Left
            txtSubQty.Left = Label5.Left
            Label6.Left = Label5.Left
            Label30.Left = Label5.Left
            Label14.Left = Label5.Left
            Me.Width = txtSubPrice.Left + txtSubPrice.Width + 50
            lblClose.Left = Me.Width - (lblClose.Width + 5)
            lblClose.Top = 2


            lblTitle.Width = Me.Width - 50
            lblBottom.Width = Me.Width - 25
        End If
        ' When the sub row duplicates the alt row, its free quantity box is hidden too.
        If GrdTag_AltUnit = GrdTag_SubUnit Then
            txtFreeSubQty.Visible = False
            Label10.Visible = False

        End If
        ' Centres the two buttons 60 pixels apart around the middle of the form; a width of 400
        ' gives lefts of 170 and 230.
        CmdSave.Left = Me.Width / 2 - 30
        CmdQuit.Left = Me.Width / 2 + 30

        ' Snapshot of the values as shown, which CmdSave_Click reads back for change detection.
        ' Because it is written here, an exit without saving still leaves the loaded values in the
        ' tmp variables.
        tmpAltConFact = CDbl(txtAltConFact.TextBox1.Text)
        tmpAltQty = CDbl(txtAltQty.TextBox1.Text)
        tmpAltFreeQty = CDbl(txtFreeAltQty.TextBox1.Text)
        tmpAltPrice = CDbl(txtAltPrice.TextBox1.Text)

        tmpSubConvFact = CDbl(txtSubConvFact.TextBox1.Text)
        tmpSubQty = CDbl(txtSubQty.TextBox1.Text)
        tmpSubFreeQty = CDbl(txtFreeSubQty.TextBox1.Text)
        tmpSubPrice = CDbl(txtSubPrice.TextBox1.Text)

        ' Runs after centring, so the buttons are centred again on the narrower width.
        If HidePricePacking = True Then
            txtAltPrice.Visible = False
            Label3.Visible = False
            Label9.Visible = False
            txtSubPrice.Visible = False
            Label8.Visible = False
            Me.Width = txtAltQty.Left + txtAltQty.Width + 100
            lblTitle.Width = Me.Width
            CmdSave.Left = Me.Width / 2 - 30
            CmdQuit.Left = Me.Width / 2 + 30
        End If

        ' Prices stay editable; all factors and quantities are locked.
        If ItemParameterEnable = True Then
            txtAltConFact.TextLocked = TextLocked.LockTrue
            txtAltQty.TextLocked = TextLocked.LockTrue
            txtFreeAltQty.TextLocked = TextLocked.LockTrue
            txtSubConvFact.TextLocked = TextLocked.LockTrue
            txtSubQty.TextLocked = TextLocked.LockTrue
            txtFreeSubQty.TextLocked = TextLocked.LockTrue
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub AltConFact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltConFact.Load

    End Sub
    ''' <summary>
    ''' Another exit with no save.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Before the first activation the change came from Load and is ignored. After it, the change
    ''' arms the Enter recalculation and marks tmpMainListPrice.
    ''' </summary>
    Private Sub txtAltConFact_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltConFact.Text_Change
        If FirstTimeActive = True Then
            EditText = True
            tmpMainListPrice = True
        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Clearing the flag here means Enter recalculates only after typing since this box took focus,
    ''' not after a change left over from another box.
    ''' </summary>
    Private Sub txtAltConFact_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltConFact.Text_GotFocus
        EditText = False
    End Sub

    Private Sub txtAltConFact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltConFact.Text_KeyDown
        ' Recomputes all four quantities from the new alt factor. The first block gives
        ' provisional values, then the type branches overwrite them. The sub branches read
        ' txtAltQty after it has been rewritten, so the alt step has to come first.
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            If Trim(txtAltConFact.TextBox1.Text) = "" Then txtAltConFact.TextBox1.Text = "0.00"
            EditText = False
            ' Val reads zero or non-numeric text as 0, and such an entry becomes 0.00 before CDbl
            ' reads it.
            If Val(txtAltConFact.TextBox1.Text) = 0 Then txtAltConFact.TextBox1.Text = "0.00"
            ' Example: main qty 5, alt factor 12 and sub factor 2 give alt 60 and sub 120 here,
            ' before the branches below replace them.
            txtAltQty.TextBox1.Text = KPQuantityFormat(MainQtyValue * CDbl(txtAltConFact.TextBox1.Text), ConfInventoryVij.AltQtyDecimal)
            txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) * CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            txtFreeAltQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue * CDbl(txtAltConFact.TextBox1.Text), ConfInventoryVij.AltQtyDecimal)
            txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) * CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ' When ConFTypeAU reads alt unit "/" unit, the factor counts alt units per main unit,
            ' so factor 12 and main qty 5 give an alt qty of 60. Otherwise the factor counts main
            ' units per alt unit, and 60 / 12 gives 5. A zero factor skips the division, so the
            ' zero quantities worked out above are kept.
            If GrdTag_ConFTypeAU = GrdTag_AltUnit & "/" & GrdTag_Unit Then


                'GDN. NOTE QC No. 23
                txtAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltConFact.TextBox1.Text) * GrdTag_Qty, ConfInventoryVij.AltQtyDecimal)
                txtFreeAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltConFact.TextBox1.Text) * MainFreeQtyValue, ConfInventoryVij.AltQtyDecimal)

            ElseIf CDbl(txtAltConFact.TextBox1.Text) <> 0 Then
                'GDN. NOTE QC No. 23
                txtAltQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(txtAltConFact.TextBox1.Text), ConfInventoryVij.AltQtyDecimal)
                txtFreeAltQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(txtAltConFact.TextBox1.Text), ConfInventoryVij.AltQtyDecimal)
            End If

            ' Examples: for Alt/Sub, alt qty 60 with factor 12 gives 5; for Unit/Sub, GrdTag_Qty
            ' 24 with factor 12 gives 2; the last branch multiplies, so 60 with factor 2 gives
            ' 120. The free boxes follow the same forms, with MainFreeQtyValue in place of
            ' GrdTag_Qty.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * GrdTag_Qty, ConfInventoryVij.SubUnitDecimal)
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * MainFreeQtyValue, ConfInventoryVij.SubUnitDecimal)

            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtFreeAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub

    Private Sub txtSubConvFact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Load

    End Sub

    ''' <summary>
    ''' Same gating as the alt factor: changes count only after first activation and also mark
    ''' tmpMainListPrice.
    ''' </summary>
    Private Sub txtSubConvFact_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Text_Change
        If FirstTimeActive = True Then
            EditText = True
            tmpMainListPrice = True
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clears the flag so Enter acts only on typing done since this box took focus.
    ''' </summary>
    Private Sub txtSubConvFact_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubConvFact.Text_GotFocus

        EditText = False
    End Sub

    Private Sub txtSubConvFact_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubConvFact.Text_KeyDown
        ' Rebuilds sub qty and free sub qty from the new sub factor with the same four-way split
        ' as the alt factor handler, and leaves the alt boxes untouched.
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            EditText = False

            ' Zero or unreadable text becomes 0.00 before the CDbl reads below.
            If Val(txtSubConvFact.TextBox1.Text) = 0 Then txtSubConvFact.TextBox1.Text = "0.00"

            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * GrdTag_Qty, ConfInventoryVij.SubUnitDecimal)

            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            End If
            ' The free sub qty goes through the same four forms, using MainFreeQtyValue or the
            ' free alt box in place of GrdTag_Qty or the alt box.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                'GDN. NOTE QC No. 23
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * MainFreeQtyValue, ConfInventoryVij.SubUnitDecimal)

            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            Else
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtFreeAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            End If

            ' EditText was cleared at the start of this handler, and only Text_Change handlers set
            ' it again, so this price step runs only if one of them fired while the sub boxes were
            ' rewritten above.
            If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
                EditText = False

                ' Sub/Unit and Unit/Sub keep the line's total value: alt price 10 on 6 alt units
                ' spread over 12 sub units gives a sub price of 5.
                If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                    'GDN. NOTE QC No. 23
                    txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) * CDbl(txtAltQty.TextBox1.Text) / CDbl(txtSubQty.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)

                ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then

                    ' Alt/Sub means one sub unit holds factor alt units, so factor 12 with alt
                    ' price 10 gives 120.
                    txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) * CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
                ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                    'GDN. NOTE QC No. 23
                    txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) * CDbl(txtAltQty.TextBox1.Text) / CDbl(txtSubQty.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
                Else
                    ' The remaining form divides instead: an alt price of 120 with factor 12 gives
                    ' 10.
                    txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
                End If
                tmpMainListPrice = True
            End If
        End If
    End Sub

    Private Sub txtAltQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltQty.Load

    End Sub

    Private Sub txtAltPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAltPrice.Load

    End Sub

    ''' <summary>
    ''' Price changes arm the Enter step but do not mark tmpMainListPrice; the price Enter handlers
    ''' do that.
    ''' </summary>
    Private Sub txtAltPrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltPrice.Text_Change
        If FirstTimeActive = True Then
            EditText = True
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtAltPrice_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltPrice.Text_GotFocus
        EditText = False
    End Sub

    Private Sub txtAltPrice_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltPrice.Text_KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            ' A blank box becomes a formatted zero so CDbl can read it below.
            If Trim(txtAltPrice.TextBox1.Text) = "" Then txtAltPrice.TextBox1.Text = KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)

            EditText = False
            ' Only Alt/Sub and Sub/Alt rewrite the sub price, by multiplying or dividing by the
            ' sub factor as in the sub factor handler. Sub/Unit, Unit/Sub and unmatched types
            ' leave it as it is, and tmpMainListPrice is set in every case.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then

                txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) * CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
            ElseIf GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_AltUnit Then
                txtSubPrice.TextBox1.Text = KPCurrencyFormat(CDbl(txtAltPrice.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.ItemPriceDecimal)
            End If
            tmpMainListPrice = True
        End If
    End Sub

    Private Sub txtSubQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubQty.Load


    End Sub

    ''' <summary>
    ''' Sub qty changes mark tmpMainListPrice as soon as they happen, without waiting for Enter.
    ''' </summary>
    Private Sub txtSubQty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubQty.Text_Change
        If FirstTimeActive = True Then
            EditText = True
            tmpMainListPrice = True
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtSubQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubQty.Text_GotFocus
        EditText = False
    End Sub

    Private Sub txtSubQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubQty.Text_KeyDown
        ' No other box is derived from the sub quantity; Enter only fills a blank and marks
        ' tmpMainListPrice.
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            EditText = False
            If Trim(txtSubQty.TextBox1.Text) = "" Then txtSubQty.TextBox1.Text = "0.00"
            tmpMainListPrice = True
        End If

    End Sub

    Private Sub txtSubPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubPrice.Load

    End Sub

    Private Sub txtSubPrice_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubPrice.Text_Change
        If FirstTimeActive = True Then
            EditText = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtSubPrice_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubPrice.Text_GotFocus
        EditText = False
    End Sub

    Private Sub txtSubPrice_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubPrice.Text_KeyDown
        ' Nothing is derived from the sub price; Enter fills a blank and marks tmpMainListPrice.
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            If Trim(txtSubPrice.TextBox1.Text) = "" Then txtSubPrice.TextBox1.Text = "0.00"
            EditText = False
            tmpMainListPrice = True

        End If
    End Sub

    ''' <summary>
    ''' Alt qty changes mark tmpMainListPrice immediately and arm the sub qty recalculation on
    ''' Enter.
    ''' </summary>
    Private Sub txtAltQty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_Change
        If FirstTimeActive = True Then
            EditText = True
            tmpMainListPrice = True
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtAltQty_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Text_GotFocus
        EditText = False
    End Sub

    Private Sub txtAltQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltQty.Text_KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            If Trim(txtAltQty.TextBox1.Text) = "" Then txtAltQty.TextBox1.Text = "0.00"
            EditText = False
            ' In the Sub/Unit and Unit/Sub forms the sub qty comes from GrdTag_Qty, so typing a
            ' new alt qty does not change it there. The result is rounded with
            ' SubUnitDecimal, and the sign step below formats it again with the same setting.
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then

                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * GrdTag_Qty, ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then

                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then

                txtSubQty.TextBox1.Text = KPQuantityFormat(GrdTag_Qty / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            End If
            ' Example: with tmpNegativeQty True a derived 5 becomes -5, and with it False a
            ' derived -5 becomes 5; a value already of the right sign, or zero, is only
            ' reformatted.
            If tmpNegativeQty = True And Val(txtSubQty.TextBox1.Text) > 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpNegativeQty = False And Val(txtSubQty.TextBox1.Text) < 0 Then
                txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
            Else
                txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtFreeAltQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFreeAltQty.Load

    End Sub

    ''' <summary>
    ''' Free quantity changes arm the Enter step without marking tmpMainListPrice.
    ''' </summary>
    Private Sub txtFreeAltQty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeAltQty.Text_Change
        If FirstTimeActive = True Then
            EditText = True
        Else
            Exit Sub
        End If

    End Sub

    Private Sub txtFreeAltQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreeAltQty.Text_KeyDown
        ' Derives free sub qty from the new free alt qty. Sub/Unit and Unit/Sub read
        ' MainFreeQtyValue instead, so the typed value affects the result only in the other two
        ' forms.
        If e.KeyCode = Windows.Forms.Keys.Enter And EditText = True Then
            If Trim(txtFreeAltQty.TextBox1.Text) = "" Then txtFreeAltQty.TextBox1.Text = "0.00"
            EditText = False
            If GrdTag_ConFTypeSU = GrdTag_SubUnit & "/" & GrdTag_Unit Then
                'GDN. NOTE QC No. 23
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * MainFreeQtyValue, ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_AltUnit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            ElseIf GrdTag_ConFTypeSU = GrdTag_Unit & "/" & GrdTag_SubUnit Then
                'GDN. NOTE QC No. 23
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(MainFreeQtyValue / CDbl(txtSubConvFact.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            Else
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubConvFact.TextBox1.Text) * CDbl(txtFreeAltQty.TextBox1.Text), ConfInventoryVij.SubUnitDecimal)
            End If
            ' Same sign rule as the sub qty derivation, applied to the derived free sub quantity.
            If tmpNegativeQty = True And Val(txtFreeSubQty.TextBox1.Text) > 0 Then
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpNegativeQty = False And Val(txtFreeSubQty.TextBox1.Text) < 0 Then
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
            Else
                txtFreeSubQty.TextBox1.Text = KPQuantityFormat(txtFreeSubQty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
            End If
        End If

    End Sub

    Private Sub txtFreeSubQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFreeSubQty.Load

    End Sub

    ''' <summary>
    ''' Free sub qty changes only arm the flag; its Enter handler does not check it.
    ''' </summary>
    Private Sub txtFreeSubQty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeSubQty.Text_Change
        If FirstTimeActive = True Then
            EditText = True
        Else
            Exit Sub
        End If

    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click

    End Sub

    Private Sub TopGrpBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopGrpBox.Click

    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Same drag as on the top group box, sharing the drag flag and offsets, so a drag can start on
    ''' either control.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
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
        drag = False
    End Sub

    Private Sub txtFreeSubQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFreeSubQty.Text_KeyDown
        ' Fills a blank on Enter without checking EditText; no other box is derived from the free
        ' sub quantity.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            If Trim(txtFreeSubQty.TextBox1.Text) = "" Then txtFreeSubQty.TextBox1.Text = "0.00"
        End If

    End Sub

    ''' <summary>
    ''' Runs when focus leaves the box, and from F2 before a save. Val reads blank text as 0, so a
    ''' blank or zero box takes the reformat branch rather than a sign flip.
    ''' </summary>
    Private Sub txtFreeAltQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeAltQty.Validated
        If tmpNegativeQty = True And Val(txtFreeAltQty.TextBox1.Text) > 0 Then
            txtFreeAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) * -1, ConfInventoryVij.AltQtyDecimal)
        ElseIf tmpNegativeQty = False And Val(txtFreeAltQty.TextBox1.Text) < 0 Then
            txtFreeAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeAltQty.TextBox1.Text) * -1, ConfInventoryVij.AltQtyDecimal)
        Else
            txtFreeAltQty.TextBox1.Text = KPQuantityFormat(txtFreeAltQty.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
        End If
    End Sub

    ''' <summary>
    ''' Same sign rule, rounded with SubUnitDecimal.
    ''' </summary>
    Private Sub txtFreeSubQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreeSubQty.Validated
        If tmpNegativeQty = True And Val(txtFreeSubQty.TextBox1.Text) > 0 Then
            txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
        ElseIf tmpNegativeQty = False And Val(txtFreeSubQty.TextBox1.Text) < 0 Then
            txtFreeSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtFreeSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
        Else
            txtFreeSubQty.TextBox1.Text = KPQuantityFormat(txtFreeSubQty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
        End If

    End Sub

    ''' <summary>
    ''' Same sign rule for the sub quantity box, which F2 also runs when the box has focus.
    ''' </summary>
    Private Sub txtSubQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubQty.Validated
        If tmpNegativeQty = True And Val(txtSubQty.TextBox1.Text) > 0 Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
        ElseIf tmpNegativeQty = False And Val(txtSubQty.TextBox1.Text) < 0 Then
            txtSubQty.TextBox1.Text = KPQuantityFormat(CDbl(txtSubQty.TextBox1.Text) * -1, ConfInventoryVij.SubUnitDecimal)
        Else
            txtSubQty.TextBox1.Text = KPQuantityFormat(txtSubQty.TextBox1.Text, ConfInventoryVij.SubUnitDecimal)
        End If
    End Sub

    ''' <summary>
    ''' Same sign rule for the alt quantity, rounded with AltQtyDecimal; example: with
    ''' tmpNegativeQty True, 60 becomes -60.
    ''' </summary>
    Private Sub txtAltQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Validated
        If tmpNegativeQty = True And Val(txtAltQty.TextBox1.Text) > 0 Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) * -1, ConfInventoryVij.AltQtyDecimal)
        ElseIf tmpNegativeQty = False And Val(txtAltQty.TextBox1.Text) < 0 Then
            txtAltQty.TextBox1.Text = KPQuantityFormat(CDbl(txtAltQty.TextBox1.Text) * -1, ConfInventoryVij.AltQtyDecimal)
        Else
            txtAltQty.TextBox1.Text = KPQuantityFormat(txtAltQty.TextBox1.Text, ConfInventoryVij.AltQtyDecimal)
        End If
    End Sub
End Class
