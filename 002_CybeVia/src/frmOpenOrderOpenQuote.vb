''' <summary>
''' Edits and saves the quantity rule for one voucher setting, stored as a single row in the
''' VchOpenRefSetting table keyed by FormID with Particular set to QtyType. On load the form fills
''' each option picker with its fixed choices, then LoadGridBinModify overwrites them with any saved
''' row, and visibility follows the chosen type and tolerance mode. Saving deletes every row for the
''' FormID, inserts the quantity row and closes the form. The caller must set FormID, tmpVchtype and
''' tmpVchcode before the form loads, since Load and Save read them.
''' </summary>
Public Class frmOpenOrderOpenQuote
    Public FormID As String
    Public tmpVchtype As Long
    Public tmpVchcode As Long
    ''' <summary>
    ''' Codes written to the Particular column; only QtyType (2) is read or written here, so saved
    ''' rows carry Particular = 2.
    ''' </summary>
    Dim PartyType As Integer = 0
    Dim ItemType As Integer = 1
    Dim QtyType As Integer = 2
    Dim PriceType As Integer = 3
    Dim SalemanType As Integer = 4
    ''' <summary>
    ''' Stays False until the first Activated event, so the Text_Change handlers ignore the text
    ''' assignments made during Load and LoadGridBinModify.
    ''' </summary>
    Dim firstTimeActive As Boolean

    ''' <summary>
    ''' Only the first activation matters: it sets the flag, and later activations leave it True.
    ''' </summary>
    Private Sub frmOpenOrderOpenQuote_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firstTimeActive = True Then
        Else
            firstTimeActive = True
        End If
    End Sub

    ''' <summary>
    ''' Escape closes without saving; F2 runs the same save-and-close path as the Save button.
    ''' </summary>
    Private Sub frmOpenOrderOpenQuote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Each picker's ListBox1 and TextBox1 are set together so the list selection and the shown
    ''' text start out matching; the handlers read TextBox1.
    ''' </summary>
    Private Sub frmOpenOrderOpenQuote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtQtyType.ListBox1.Items.Clear()
        txtQtyType.ListBox1.Items.Add("Fixed")
        txtQtyType.ListBox1.Items.Add("Variable")
        txtQtyType.ListBox1.Text = "Fixed"
        txtQtyType.TextBox1.Text = "Fixed"
        txtPriceType.ListBox1.Items.Clear()
        txtPriceType.ListBox1.Items.Add("Fixed")
        txtPriceType.ListBox1.Items.Add("Variable")
        txtPriceType.ListBox1.Text = "Fixed"
        txtPriceType.TextBox1.Text = "Fixed"

        txtQtyAppliedOn.ListBox1.Items.Clear()
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance +")
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance -")
        txtQtyAppliedOn.ListBox1.Items.Add("Tolerance +/-")
        txtQtyAppliedOn.ListBox1.Items.Add("No limit till due date")
        txtQtyAppliedOn.ListBox1.Text = "Tolerance +"
        txtQtyAppliedOn.TextBox1.Text = "Tolerance +"

        txtPriceAppliedOn.ListBox1.Items.Clear()
        txtPriceAppliedOn.ListBox1.Items.Add("Tolerance +")
        txtPriceAppliedOn.ListBox1.Items.Add("Tolerance -")
        txtPriceAppliedOn.ListBox1.Items.Add("Tolerance +/-")
        txtPriceAppliedOn.ListBox1.Text = "Tolerance +"
        txtPriceAppliedOn.TextBox1.Text = "Tolerance +"

        txtQtyUnitApplied.ListBox1.Items.Clear()
        txtQtyUnitApplied.ListBox1.Items.Add("Main Qty")
        txtQtyUnitApplied.ListBox1.Text = "Main Qty"
        txtQtyUnitApplied.TextBox1.Text = "Main Qty"

        txtPriceUnitApplied.ListBox1.Items.Clear()
        txtPriceUnitApplied.ListBox1.Items.Add("Main Qty")
        txtPriceUnitApplied.ListBox1.Text = "Main Qty"
        txtPriceUnitApplied.TextBox1.Text = "Main Qty"

        txtQtyValue.TextBox1.Text = "0.00"


        ' Each block pairs one tmpVchtype value with its configuration flag; when any pair
        ' matches, the quantity label and type picker become usable, and otherwise they keep their
        ' designer state.
        If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnableSaleQuotationQty = True And tmpVchtype = 26 Then
            lblQty.Enabled = True
            txtQtyType.Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePurchQuotationQty = True And tmpVchtype = 27 Then
            lblQty.Enabled = True
            txtQtyType.Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnableSaleOrderQty = True And tmpVchtype = 12 Then
            lblQty.Enabled = True
            txtQtyType.Visible = True
        End If

        If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePurchOrderQty = True And tmpVchtype = 13 Then
            lblQty.Enabled = True
            txtQtyType.Visible = True
        End If

        ' Saved values replace the defaults set above, so the visibility check below sees the
        ' stored type.
        LoadGridBinModify()
        ' The Text_Change handlers are still blocked at this point, so visibility for a loaded
        ' "Variable" row is set here; value and unit stay hidden for "No limit till due date".
        If txtQtyType.TextBox1.Text = "Variable" Then

            txtQtyAppliedOn.Visible = True
            If txtQtyAppliedOn.TextBox1.Text <> "No limit till due date" Then
                txtQtyValue.Visible = True
                txtQtyUnitApplied.Visible = True
            End If

        End If

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        InsertGridMCChanges()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Translates the picker texts to integer codes and replaces the stored rule. A text that
    ''' matches no option leaves its code at 0, the Integer default.
    ''' </summary>
    Private Sub InsertGridMCChanges()
        ' Any runtime error jumps to the end with no message; for example a non-numeric value
        ' makes CDbl fail after the delete has already run, so no row is left for the FormID.
        On Error GoTo ERR1

        Dim rs1 As ADODB.Recordset

        Dim strSql As String
        Dim AppliedOn As Integer
        Dim Type As Integer
        Dim UnitApplied As Integer

        rs1 = New ADODB.Recordset
        ' Removes all rows for this FormID, whatever their Particular value, before the single
        ' insert below.
        rs1 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchOpenRefSetting where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)

        If txtQtyType.TextBox1.Text = "Fixed" Then
            Type = 0
        End If

        If txtQtyType.TextBox1.Text = "Variable" Then
            Type = 1
        End If

        If txtQtyAppliedOn.TextBox1.Text = "Tolerance +" Then
            AppliedOn = 0
        End If

        If txtQtyAppliedOn.TextBox1.Text = "Tolerance -" Then
            AppliedOn = 1
        End If

        If txtQtyAppliedOn.TextBox1.Text = "Tolerance +/-" Then
            AppliedOn = 2
        End If

        If txtQtyAppliedOn.TextBox1.Text = "No limit till due date" Then
            AppliedOn = 3
        End If

        ' "Alt Qty" and "Sub Qty" are never added to the list in Load, so a save from this form
        ' writes 0 here unless a loaded row set another text.
        If txtQtyUnitApplied.TextBox1.Text = "Main Qty" Then
            UnitApplied = 0
        End If

        If txtQtyUnitApplied.TextBox1.Text = "Alt Qty" Then
            UnitApplied = 1
        End If

        If txtQtyUnitApplied.TextBox1.Text = "Sub Qty" Then
            UnitApplied = 2
        End If

        strSql = "Insert into  VchOpenRefSetting (FormID ,Vchcode,Particular,Type,Appliedon,ValueOn,UnitApplied) VALUES "
        ' For example FormID "F1", type "Variable", "Tolerance -", value "5", "Main Qty" inserts
        ' ('F1', tmpVchcode, 2, 1, 1, 5, 0). FormID is quote-doubled, while the numbers are
        ' concatenated as text.
        strSql = strSql & " ('" & Replace(FormID, "'", "''") & "' ," & Me.tmpVchcode & "," & QtyType & "," & Type & "," & AppliedOn & " ," & CDbl(txtQtyValue.TextBox1.Text) & "," & UnitApplied & "  )"
        rs1 = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(strSql, 1)
ERR1:
    End Sub

    ''' <summary>
    ''' Closes without calling InsertGridMCChanges, so edits are dropped.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub txtQtyType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyType.Load

    End Sub

    ''' <summary>
    ''' Choosing "Fixed" hides the tolerance fields and resets them to their defaults, so a later
    ''' save writes AppliedOn 0, ValueOn 0 and UnitApplied 0.
    ''' </summary>
    Private Sub txtQtyType_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyType.Text_Change
        If firstTimeActive = False Then
            Exit Sub
        End If

        If txtQtyType.TextBox1.Text = "Fixed" Then
            txtQtyAppliedOn.Visible = False
            txtQtyValue.Visible = False
            txtQtyUnitApplied.Visible = False

            txtQtyAppliedOn.TextBox1.Text = "Tolerance +"
            txtQtyValue.TextBox1.Text = "0.00"
            txtQtyUnitApplied.TextBox1.Text = "Main Qty"
        Else
            If txtQtyType.TextBox1.Text = "Variable" Then

                txtQtyAppliedOn.Visible = True
                txtQtyValue.Visible = True
                txtQtyUnitApplied.Visible = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the saved quantity row for this FormID, if any, and maps each stored code back to its
    ''' picker text, the reverse of InsertGridMCChanges.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim rsgrid As New ADODB.Recordset
        Dim strSql As String
        Dim i As Integer

        strSql = "SELECT *  FROM VchOpenRefSetting where  FormID = '" & Replace(FormID, "'", "''") & "' and  Particular =  " & QtyType & "  "
        i = 0
        rsgrid = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(strSql, 1)
        ' Only the first record is used; with none, the defaults from Load stay in place.
        If rsgrid.RecordCount > 0 Then
            If rsgrid.Fields("Type").Value = 0 Then
                txtQtyType.TextBox1.Text = "Fixed"
            End If
            If rsgrid.Fields("Type").Value = 1 Then
                txtQtyType.TextBox1.Text = "Variable"
            End If
            txtQtyType.ListBox1.Text = txtQtyType.TextBox1.Text

            If rsgrid.Fields("Appliedon").Value = 0 Then
                txtQtyAppliedOn.TextBox1.Text = "Tolerance +"
            End If

            If rsgrid.Fields("Appliedon").Value = 1 Then
                txtQtyAppliedOn.TextBox1.Text = "Tolerance -"
            End If

            If rsgrid.Fields("Appliedon").Value = 2 Then
                txtQtyAppliedOn.TextBox1.Text = "Tolerance +/-"
            End If

            If rsgrid.Fields("Appliedon").Value = 3 Then
                txtQtyAppliedOn.TextBox1.Text = "No limit till due date"
            End If
            txtQtyAppliedOn.ListBox1.Text = txtQtyAppliedOn.TextBox1.Text

            If rsgrid.Fields("UnitApplied").Value = 0 Then
                txtQtyUnitApplied.TextBox1.Text = "Main Qty"
            End If

            If rsgrid.Fields("UnitApplied").Value = 1 Then
                txtQtyUnitApplied.TextBox1.Text = "Alt Qty"
            End If

            If rsgrid.Fields("UnitApplied").Value = 2 Then
                txtQtyUnitApplied.TextBox1.Text = "Sub Qty"
            End If
            txtQtyUnitApplied.ListBox1.Text = txtQtyUnitApplied.TextBox1.Text

            ' The stored number is shown with two decimals, for example 5 becomes "5.00".
            txtQtyValue.TextBox1.Text = Format(rsgrid.Fields("ValueOn").Value, "0.00")

        End If
        rsgrid.Close()
    End Sub

    Private Sub txtPartyType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtItemType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtQtyAppliedOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyAppliedOn.Load

    End Sub

    ''' <summary>
    ''' Acts only while the tolerance picker is visible, which is only after "Variable" was chosen
    ''' or loaded.
    ''' </summary>
    Private Sub txtQtyAppliedOn_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyAppliedOn.Text_Change
        If firstTimeActive = False Then
            Exit Sub
        End If
        ' "No limit till due date" needs no amount or unit, so those fields are hidden; any other
        ' tolerance shows them again.
        If txtQtyAppliedOn.TextBox1.Text = "No limit till due date" And txtQtyAppliedOn.Visible = True Then
            txtQtyValue.Visible = False
            txtQtyUnitApplied.Visible = False
        ElseIf txtQtyAppliedOn.Visible = True Then
            txtQtyValue.Visible = True
            txtQtyUnitApplied.Visible = True
        End If
    End Sub
End Class
