''' <summary>
''' A modal dialog that edits the wastage quantity and unit for one item. It trades values with its
''' caller through the shared Bom_WastageQty and Bom_WastageUnit: Load copies them into the inputs,
''' and saving copies them back before closing. Escape asks for confirmation before quitting, and
''' Alt+S or F2 saves; both keys work only while the save button is enabled. From the unit box, the
''' unit master dialog can be opened to add or modify a unit, and its result is read back from
''' Master_F3 or Master_AltM.
''' </summary>
Public Class frmBOMWastage

    ''' <summary>
    ''' Set by the caller before the form is shown, because Load copies it into the heading label.
    ''' </summary>
    Public ItemName As String
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub frmBOMWastage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            Master_F3 = ""
            Master_AltM = ""
            ' Reset to 0 so that the form closes only if the prompt sets YesNoClick to 1.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()

        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            If cmdSave.Enabled = False Then
                Exit Sub
            End If
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmBOMWastage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ItemName
        txtQty.TextBox1.Text = Bom_WastageQty
        txtUnit.TextBox1.Text = Bom_WastageUnit
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Bom_WastageQty = 0
        Bom_WastageUnit = ""
        ' The shared values change only here, so closing by Escape or the label leaves the
        ' caller's values as they were.
        Bom_WastageQty = txtQty.TextBox1.Text
        Bom_WastageUnit = txtUnit.TextBox1.Text
        Me.Close()

    End Sub

    Private Sub txtGridMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUnit.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            ' Master_F3 is cleared first, so a non-empty value after the dialog means a unit name
            ' was returned.
            frmUnit.Master_F3New = True
            Master_F3 = ""
            frmUnit.KpBackScreen1.lblTitle.Text = "Unit Master - Add"
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced with only the returned unit, and that unit is selected and
            ' written into the text.
            txtUnit.ListBox1.Items.Clear()

            txtUnit.ListBox1.Items.Add(Master_F3)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            EnterKey_GridList = True
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Unit_Modify = False Then Exit Sub
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            frmUnit.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtUnit.TextBox1.Text, 8, 0)
            frmUnit.ShowDialog(Me)
            frmUnit.Dispose()
            ' Only a non-empty Master_AltM after the dialog replaces the current unit.
            If Master_AltM = "" Then Exit Sub
            txtUnit.ListBox1.Items.Clear()

            txtUnit.ListBox1.Items.Add(Master_AltM)
            txtUnit.ListBox1.SelectedIndex = 0
            txtUnit.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    Private Sub txtQty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQty.Text_KeyDown
        If e.KeyCode = Keys.Return Then
            ' Enter moves on from quantity to unit.
            txtUnit.Focus()
        End If
    End Sub

    Private Sub txtQty_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.Validated
        ' Val reads the leading number, so "150" or "100" shows the message and is rewritten as
        ' "100", while non-numeric text reads as 0 and passes.
        If Val(txtQty.TextBox1.Text) >= 100.0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Wastage"
            frmMsgOk.lblMsg.Text = " Wastage can 't be more than 100%."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtQty.TextBox1.Text = "100"
        End If
    End Sub
End Class
