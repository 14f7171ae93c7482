''' <summary>
''' A picker dialog that returns one chosen text through the shared Master_AltM. The caller sets
''' F4Id, and MainQty for the BOM case, before the dialog loads. The list control's load handler
''' then picks which list to show from F4Id. Save or F2 copies the typed text out and closes, while
''' Escape or the close label closes without copying. TempAllProcess is set True in the form's Load
''' and reset False in FormClosed, so it marks the dialog as open. Only when F4Id is 30 are the BOM
''' quantity and process fields shown, and validating the list then fills the process from the
''' chosen BOM master.
''' </summary>
Public Class frmF4List
    Public F4Id As Integer
    Public MainQty As Double
    Private Sub txtF4List_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtF4List.Load
        ' The result is cleared first, so closing without Save leaves an empty string rather than
        ' a value from an earlier use.
        Master_AltM = ""
        ' Each F4Id from 1 to 30 sets one list type. Any other id leaves the control's list type
        ' unchanged and, through the check below, keeps the BOM fields hidden.
        If F4Id = 5 Then
            txtF4List.ListLoadType = ListLoadType.Item
        ElseIf F4Id = 1 Then
            txtF4List.ListLoadType = ListLoadType.F4Trasport_GRNo
            Label2.Text = "GR No."
        ElseIf F4Id = 2 Then
            txtF4List.ListLoadType = ListLoadType.F4Trasport_Vechileno
            Label2.Text = "Vehicle No."
        ElseIf F4Id = 3 Then
            txtF4List.ListLoadType = ListLoadType.F4Trasport_Station
        ElseIf F4Id = 4 Then
            txtF4List.ListLoadType = ListLoadType.F4Trasport_Pin
        ElseIf F4Id = 6 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_1
        ElseIf F4Id = 7 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_2
        ElseIf F4Id = 8 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_3
        ElseIf F4Id = 9 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_4
        ElseIf F4Id = 10 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_5
        ElseIf F4Id = 11 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_6
        ElseIf F4Id = 12 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_7
        ElseIf F4Id = 13 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_8
        ElseIf F4Id = 14 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_9
        ElseIf F4Id = 15 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_10
        ElseIf F4Id = 16 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_11
        ElseIf F4Id = 17 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_12
        ElseIf F4Id = 18 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_13
        ElseIf F4Id = 19 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_14
        ElseIf F4Id = 20 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_15
        ElseIf F4Id = 21 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_16
        ElseIf F4Id = 22 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_17
        ElseIf F4Id = 23 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_18
        ElseIf F4Id = 24 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_19
        ElseIf F4Id = 25 Then
            txtF4List.ListLoadType = ListLoadType.F4Description_20
        ElseIf F4Id = 26 Then
            txtF4List.ListLoadType = ListLoadType.F4AddFeild_1
        ElseIf F4Id = 27 Then
            txtF4List.ListLoadType = ListLoadType.F4AddFeild_2
        ElseIf F4Id = 28 Then
            txtF4List.ListLoadType = ListLoadType.F4AddFeild_3
        ElseIf F4Id = 29 Then
            txtF4List.ListLoadType = ListLoadType.F4PurchaseGSTDescription
        ElseIf F4Id = 30 Then
            txtF4List.ListLoadType = ListLoadType.VchBOMProcessList
            txtBomQty.Visible = True
            lblBomQty.Visible = True
            ' The caller's MainQty is shown with two decimals, so 12.5 is formatted by
            ' KPCurrencyFormat(12.5, 2).
            txtBomQty.TextBox1.Text = GlobalConstant.KPCurrencyFormat(MainQty, 2)
            lblProcessBom.Visible = True
            txtProcess.Visible = True

        End If
        ' Hides the BOM fields for every id other than 30, including ids that no branch above
        ' matched.
        If F4Id <> 30 Then
            txtBomQty.Visible = False
            lblBomQty.Visible = False
            lblProcessBom.Visible = False
            txtProcess.Visible = False
        End If
    End Sub

    Private Sub txtF4List_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtF4List.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The typed text is copied out before closing, because the caller reads the result after
        ' the dialog is gone.
        Master_AltM = txtF4List.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub frmF4List_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the flag that the form's Load set, so it stays True only while the dialog is
        ' open.
        TempAllProcess = False
    End Sub
    Private Sub frmF4List_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape resets YesNoClick to 0 and leaves Master_AltM as it was cleared on load.
            YesNoClick = 0
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 accepts the entry just like Save does, but it writes through
            ' GlobalConstant.Master_AltM.
            GlobalConstant.Master_AltM = txtF4List.TextBox1.Text
            Me.Close()
        End If
    End Sub

    Private Sub txtF4List_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtF4List.Text_Validate
        Dim Code As Int64, MCode As Int64
        ' The BOM quantity box is visible only for F4Id 30, so every other list saves and closes
        ' as soon as its text validates.
        If txtBomQty.Visible = False Then
            cmdSave_Click(sender, e) : Exit Sub
        End If
        ' Code is still 0 at this point, so the handler stops whenever MasterBOMName2Code returns
        ' 0. MCode is read after the call.
        If Code = C_MS.MasterBOMName2Code(txtF4List.TextBox1.Text, MCode) Then Exit Sub
        ' For MCode 15, the name is resolved in group 15 and that BOM record is loaded. Its
        ' process master name is shown and locked against editing. Any other MCode unlocks the
        ' process field for manual entry.
        If MCode = 15 Then
            Dim udtCode As GALRAZO.MasterConfig.udtMasterBOM
            udtCode = C_MConfig.LoadBOMMaster(C_MS.MasterName2Code(txtF4List.TextBox1.Text, 15, 0))
            txtProcess.TextBox1.Text = C_MS.MasterCode2Name(udtCode.ProcessMaster)
            txtProcess.TextListLocked = TextListLocked.LockTrue
        Else
            txtProcess.TextListLocked = TextListLocked.LockFalse
        End If
    End Sub

    Private Sub frmF4List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Raised while the dialog is open and cleared again in FormClosed.
        TempAllProcess = True
    End Sub
End Class
