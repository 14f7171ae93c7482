''' <summary>
''' Edits the ageing-analysis time slabs, up to five day ranges, for either the account set or the
''' inventory set, chosen by ModMasterCode. On load it copies the chosen set from the in-memory
''' GlobalConstant slab object into the text boxes, and the slab-count box shows or hides the
''' matching number of rows. Save asks for confirmation, writes the typed values back into that
''' global object, packs them into a ConfigDetails record for C_Config.SaveConfiguration, then
''' reloads both slab sets from storage and closes. Per-field validation handlers keep each slab's
''' end above its start and each start above the previous slab's end.
''' </summary>
Public Class frmAgeSlab
    ''' <summary>
    ''' A value of 3 selects the account slab set; any other value, including the default 0, selects
    ''' inventory. Load and Save both branch on it, so it must be set before the form is shown.
    ''' </summary>
    Public ModMasterCode As Long = 0
    ''' <summary>
    ''' Escape closes without saving and F2 runs the same confirm-and-save path as the Save button.
    ''' Keys typed inside child controls reach this handler only when the form's KeyPreview is
    ''' enabled.
    ''' </summary>
    Private Sub frmAgeSlab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The KeyEventArgs is passed where EventArgs is expected; cmdSave_Click reads neither
        ' argument, so the source of the call makes no difference.
        If e.KeyCode = Keys.F2 Then Call cmdSave_Click(sender, e)

    End Sub

    Private Sub frmAgeSlab_Load(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles MyBase.Load

        ' Gives the backdrop control a reference to this form before the code below sizes and
        ' colours its group boxes.
        KpBackScreen1.frm = Me

        ' The form spans the full screen width and the screen height less 112 pixels, placed 22
        ' pixels from the top. For example, a 768-pixel-high screen gives a 656-pixel form.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)

        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.BackGroundScreen.Height = 350
        KpBackScreen1.BackGroundScreen.Width = 400
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)



        ' Only ModMasterCode 3 loads the account slabs, and every other value loads the inventory
        ' slabs. The numeric fields are assigned straight to Text, so they are converted to
        ' strings implicitly.
        If ModMasterCode = 3 Then
            KpBackScreen1.lblTitle.Text = "Ageing Analysis Time Slab (Account)"
            ' The slab count goes into txtNoSlabs, whose Text_Change handler below decides how
            ' many rows are visible.
            txtNoSlabs.TextBox1.Text = GlobalConstant.ConfAccSlabVij.NoOfSlab
            txtSlabStart1.TextBox1.Text = GlobalConstant.ConfAccSlabVij.StartSlab1
            txtSlabStart2.TextBox1.Text = GlobalConstant.ConfAccSlabVij.StartSlab2
            txtSlabStart3.TextBox1.Text = GlobalConstant.ConfAccSlabVij.StartSlab3
            txtSlabStart4.TextBox1.Text = GlobalConstant.ConfAccSlabVij.StartSlab4
            txtSlabStart5.TextBox1.Text = GlobalConstant.ConfAccSlabVij.StartSlab5

            txtSlabEnd1.TextBox1.Text = GlobalConstant.ConfAccSlabVij.EndSlab1
            txtSlabEnd2.TextBox1.Text = GlobalConstant.ConfAccSlabVij.EndSlab2
            txtSlabEnd3.TextBox1.Text = GlobalConstant.ConfAccSlabVij.EndSlab3
            txtSlabEnd4.TextBox1.Text = GlobalConstant.ConfAccSlabVij.EndSlab4
            txtSlabEnd5.TextBox1.Text = GlobalConstant.ConfAccSlabVij.EndSlab5
        Else
            KpBackScreen1.lblTitle.Text = "Ageing Analysis Time Slab (Inventory)"
            txtNoSlabs.TextBox1.Text = GlobalConstant.ConfItmSlabVij.NoOfSlab
            txtSlabStart1.TextBox1.Text = GlobalConstant.ConfItmSlabVij.StartSlab1
            txtSlabStart2.TextBox1.Text = GlobalConstant.ConfItmSlabVij.StartSlab2
            txtSlabStart3.TextBox1.Text = GlobalConstant.ConfItmSlabVij.StartSlab3
            txtSlabStart4.TextBox1.Text = GlobalConstant.ConfItmSlabVij.StartSlab4
            txtSlabStart5.TextBox1.Text = GlobalConstant.ConfItmSlabVij.StartSlab5

            txtSlabEnd1.TextBox1.Text = GlobalConstant.ConfItmSlabVij.EndSlab1
            txtSlabEnd2.TextBox1.Text = GlobalConstant.ConfItmSlabVij.EndSlab2
            txtSlabEnd3.TextBox1.Text = GlobalConstant.ConfItmSlabVij.EndSlab3
            txtSlabEnd4.TextBox1.Text = GlobalConstant.ConfItmSlabVij.EndSlab4
            txtSlabEnd5.TextBox1.Text = GlobalConstant.ConfItmSlabVij.EndSlab5

        End If

    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The handler is bound to txtNoSlabs despite its name. For a count N from 0 to 5, it shows
    ''' rows 1 to N, each made of the slab label, start box, "to" label, end box and days label, and
    ''' hides the remaining rows. For example, entering 3 shows rows 1 to 3 and hides rows 4 and 5.
    ''' Val reads only the leading number, so empty text gives 0 and "3x" gives 3. A value such as
    ''' 6, 2.5 or -1 matches no branch, which leaves the current visibility unchanged.
    ''' </summary>
    Private Sub txtStkQty_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoSlabs.Text_Change
        ' A count of 0 hides all five rows.
        If Val(txtNoSlabs.TextBox1.Text) = 0 Then
            lblSlab1.Visible = False
            txtSlabStart1.Visible = False
            lblTo1.Visible = False
            txtSlabEnd1.Visible = False
            lblDays1.Visible = False

            lblSlab2.Visible = False
            txtSlabStart2.Visible = False
            lblTo2.Visible = False
            txtSlabEnd2.Visible = False
            lblDays2.Visible = False

            lblSlab3.Visible = False
            txtSlabStart3.Visible = False
            lblTo3.Visible = False
            txtSlabEnd3.Visible = False
            lblDays3.Visible = False

            lblSlab4.Visible = False
            txtSlabStart4.Visible = False
            lblTo4.Visible = False
            txtSlabEnd4.Visible = False
            lblDays4.Visible = False

            lblSlab5.Visible = False
            txtSlabStart5.Visible = False
            lblTo5.Visible = False
            txtSlabEnd5.Visible = False
            lblDays5.Visible = False
        ElseIf Val(txtNoSlabs.TextBox1.Text) = 1 Then
            lblSlab1.Visible = True
            txtSlabStart1.Visible = True
            lblTo1.Visible = True
            txtSlabEnd1.Visible = True
            lblDays1.Visible = True

            lblSlab2.Visible = False
            txtSlabStart2.Visible = False
            lblTo2.Visible = False
            txtSlabEnd2.Visible = False
            lblDays2.Visible = False

            lblSlab3.Visible = False
            txtSlabStart3.Visible = False
            lblTo3.Visible = False
            txtSlabEnd3.Visible = False
            lblDays3.Visible = False

            lblSlab4.Visible = False
            txtSlabStart4.Visible = False
            lblTo4.Visible = False
            txtSlabEnd4.Visible = False
            lblDays4.Visible = False

            lblSlab5.Visible = False
            txtSlabStart5.Visible = False
            lblTo5.Visible = False
            txtSlabEnd5.Visible = False
            lblDays5.Visible = False
        ElseIf Val(txtNoSlabs.TextBox1.Text) = 2 Then
            lblSlab1.Visible = True
            txtSlabStart1.Visible = True
            lblTo1.Visible = True
            txtSlabEnd1.Visible = True
            lblDays1.Visible = True

            lblSlab2.Visible = True
            txtSlabStart2.Visible = True
            lblTo2.Visible = True
            txtSlabEnd2.Visible = True
            lblDays2.Visible = True

            lblSlab3.Visible = False
            txtSlabStart3.Visible = False
            lblTo3.Visible = False
            txtSlabEnd3.Visible = False
            lblDays3.Visible = False

            lblSlab4.Visible = False
            txtSlabStart4.Visible = False
            lblTo4.Visible = False
            txtSlabEnd4.Visible = False
            lblDays4.Visible = False

            lblSlab5.Visible = False
            txtSlabStart5.Visible = False
            lblTo5.Visible = False
            txtSlabEnd5.Visible = False
            lblDays5.Visible = False
        ElseIf Val(txtNoSlabs.TextBox1.Text) = 3 Then
            lblSlab1.Visible = True
            txtSlabStart1.Visible = True
            lblTo1.Visible = True
            txtSlabEnd1.Visible = True
            lblDays1.Visible = True

            lblSlab2.Visible = True
            txtSlabStart2.Visible = True
            lblTo2.Visible = True
            txtSlabEnd2.Visible = True
            lblDays2.Visible = True

            lblSlab3.Visible = True
            txtSlabStart3.Visible = True
            lblTo3.Visible = True
            txtSlabEnd3.Visible = True
            lblDays3.Visible = True

            lblSlab4.Visible = False
            txtSlabStart4.Visible = False
            lblTo4.Visible = False
            txtSlabEnd4.Visible = False
            lblDays4.Visible = False

            lblSlab5.Visible = False
            txtSlabStart5.Visible = False
            lblTo5.Visible = False
            txtSlabEnd5.Visible = False
            lblDays5.Visible = False
        ElseIf Val(txtNoSlabs.TextBox1.Text) = 4 Then
            lblSlab1.Visible = True
            txtSlabStart1.Visible = True
            lblTo1.Visible = True
            txtSlabEnd1.Visible = True
            lblDays1.Visible = True

            lblSlab2.Visible = True
            txtSlabStart2.Visible = True
            lblTo2.Visible = True
            txtSlabEnd2.Visible = True
            lblDays2.Visible = True

            lblSlab3.Visible = True
            txtSlabStart3.Visible = True
            lblTo3.Visible = True
            txtSlabEnd3.Visible = True
            lblDays3.Visible = True

            lblSlab4.Visible = True
            txtSlabStart4.Visible = True
            lblTo4.Visible = True
            txtSlabEnd4.Visible = True
            lblDays4.Visible = True

            lblSlab5.Visible = False
            txtSlabStart5.Visible = False
            lblTo5.Visible = False
            txtSlabEnd5.Visible = False
            lblDays5.Visible = False
        ElseIf Val(txtNoSlabs.TextBox1.Text) = 5 Then
            lblSlab1.Visible = True
            txtSlabStart1.Visible = True
            lblTo1.Visible = True
            txtSlabEnd1.Visible = True
            lblDays1.Visible = True

            lblSlab2.Visible = True
            txtSlabStart2.Visible = True
            lblTo2.Visible = True
            txtSlabEnd2.Visible = True
            lblDays2.Visible = True

            lblSlab3.Visible = True
            txtSlabStart3.Visible = True
            lblTo3.Visible = True
            txtSlabEnd3.Visible = True
            lblDays3.Visible = True

            lblSlab4.Visible = True
            txtSlabStart4.Visible = True
            lblTo4.Visible = True
            txtSlabEnd4.Visible = True
            lblDays4.Visible = True

            lblSlab5.Visible = True
            txtSlabStart5.Visible = True
            lblTo5.Visible = True
            txtSlabEnd5.Visible = True
            lblDays5.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Both buttons are disabled while the confirmation dialog is open, so Save or Quit cannot be
    ''' triggered again mid-save. Every exit path turns them back on.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        cmdSave.Enabled = False
        cmdQuit.Enabled = False


        ' YesNoClick is reset before the dialog opens, so closing the dialog without an answer
        ' leaves 0, which counts as a refusal below.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Master ?"
        frmMsgYesNo.ShowDialog(Me)

        ' Disposing the default instance means the next use of frmMsgYesNo creates a fresh form
        ' rather than reusing this one.
        frmMsgYesNo.Dispose()
        ' A zero left from the reset and the Escape key code both cancel the save and restore the
        ' buttons. Any other value stored by the dialog goes on to save.
        If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = Keys.Escape Then
            cmdSave.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub

        End If
        '========================================================

        If ModMasterCode = 3 Then
            ' All five start and end boxes are saved whatever the slab count, because hidden rows
            ' keep their text. Val turns blank or non-numeric text into 0.
            GlobalConstant.ConfAccSlabVij.NoOfSlab = Val(txtNoSlabs.TextBox1.Text)

            ' The account record is written with MasterCode and MasterType 10, and the inventory
            ' branch uses 11, so the two saved records are kept apart by these keys.
            GlobalConstant.ConfAccSlabVij.MasterCode = 10
            GlobalConstant.ConfAccSlabVij.MasterType = 10

            GlobalConstant.ConfAccSlabVij.StartSlab1 = Val(txtSlabStart1.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.StartSlab2 = Val(txtSlabStart2.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.StartSlab3 = Val(txtSlabStart3.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.StartSlab4 = Val(txtSlabStart4.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.StartSlab5 = Val(txtSlabStart5.TextBox1.Text)

            GlobalConstant.ConfAccSlabVij.EndSlab1 = Val(txtSlabEnd1.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.EndSlab2 = Val(txtSlabEnd2.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.EndSlab3 = Val(txtSlabEnd3.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.EndSlab4 = Val(txtSlabEnd4.TextBox1.Text)
            GlobalConstant.ConfAccSlabVij.EndSlab5 = Val(txtSlabEnd5.TextBox1.Text)


            ' The record stores the slab count in V1, then each slab as a start/end pair. Slab k's
            ' start goes to V(2k) and its end to V(2k+1), so slab 3 uses V6 and V7 and slab 5 uses
            ' V10 and V11.
            Dim objSlab As New GALRAZO.ConfigurationInfo.ConfigDetails
            objSlab.MasterCode = GlobalConstant.ConfAccSlabVij.MasterCode
            objSlab.MasterType = GlobalConstant.ConfAccSlabVij.MasterType
            objSlab.V1 = GlobalConstant.ConfAccSlabVij.NoOfSlab

            objSlab.V2 = GlobalConstant.ConfAccSlabVij.StartSlab1
            objSlab.V3 = GlobalConstant.ConfAccSlabVij.EndSlab1

            objSlab.V4 = GlobalConstant.ConfAccSlabVij.StartSlab2
            objSlab.V5 = GlobalConstant.ConfAccSlabVij.EndSlab2

            objSlab.V6 = GlobalConstant.ConfAccSlabVij.StartSlab3
            objSlab.V7 = GlobalConstant.ConfAccSlabVij.EndSlab3

            objSlab.V8 = GlobalConstant.ConfAccSlabVij.StartSlab4
            objSlab.V9 = GlobalConstant.ConfAccSlabVij.EndSlab4

            objSlab.V10 = GlobalConstant.ConfAccSlabVij.StartSlab5
            objSlab.V11 = GlobalConstant.ConfAccSlabVij.EndSlab5

            ' Only the record built here is persisted; the in-memory values set above are replaced
            ' by the reload after the branch.
            GlobalConstant.C_Config.SaveConfiguration(objSlab)
        Else
            ' The inventory branch mirrors the account branch field for field. It differs only in
            ' the global object it fills and the key value 11.
            GlobalConstant.ConfItmSlabVij.NoOfSlab = Val(txtNoSlabs.TextBox1.Text)

            GlobalConstant.ConfItmSlabVij.MasterCode = 11
            GlobalConstant.ConfItmSlabVij.MasterType = 11

            GlobalConstant.ConfItmSlabVij.StartSlab1 = Val(txtSlabStart1.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.StartSlab2 = Val(txtSlabStart2.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.StartSlab3 = Val(txtSlabStart3.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.StartSlab4 = Val(txtSlabStart4.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.StartSlab5 = Val(txtSlabStart5.TextBox1.Text)

            GlobalConstant.ConfItmSlabVij.EndSlab1 = Val(txtSlabEnd1.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.EndSlab2 = Val(txtSlabEnd2.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.EndSlab3 = Val(txtSlabEnd3.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.EndSlab4 = Val(txtSlabEnd4.TextBox1.Text)
            GlobalConstant.ConfItmSlabVij.EndSlab5 = Val(txtSlabEnd5.TextBox1.Text)

            Dim objSlab As New GALRAZO.ConfigurationInfo.ConfigDetails
            objSlab.MasterCode = GlobalConstant.ConfItmSlabVij.MasterCode
            objSlab.MasterType = GlobalConstant.ConfItmSlabVij.MasterType
            objSlab.V1 = GlobalConstant.ConfItmSlabVij.NoOfSlab

            objSlab.V2 = GlobalConstant.ConfItmSlabVij.StartSlab1
            objSlab.V3 = GlobalConstant.ConfItmSlabVij.EndSlab1

            objSlab.V4 = GlobalConstant.ConfItmSlabVij.StartSlab2
            objSlab.V5 = GlobalConstant.ConfItmSlabVij.EndSlab2

            objSlab.V6 = GlobalConstant.ConfItmSlabVij.StartSlab3
            objSlab.V7 = GlobalConstant.ConfItmSlabVij.EndSlab3

            objSlab.V8 = GlobalConstant.ConfItmSlabVij.StartSlab4
            objSlab.V9 = GlobalConstant.ConfItmSlabVij.EndSlab4

            objSlab.V10 = GlobalConstant.ConfItmSlabVij.StartSlab5
            objSlab.V11 = GlobalConstant.ConfItmSlabVij.EndSlab5


            GlobalConstant.C_Config.SaveConfiguration(objSlab)
        End If



        ' Both slab sets are reloaded from storage, even though only one was saved. The globals
        ' then hold exactly what the loaders return, not the values typed on this form.
        GlobalConstant.ConfAccSlabVij = GlobalConstant.C_Config.LoadConfigAccountSlab
        GlobalConstant.ConfItmSlabVij = GlobalConstant.C_Config.LoadConfigItemSlab
        ' The buttons are re-enabled after Close, so this instance is left usable if it is shown
        ' again.
        Me.Close()
        cmdSave.Enabled = True
        cmdQuit.Enabled = True
    End Sub


    ''' <summary>
    ''' Slab 2 must start after slab 1 ends. An end of 30 with a start of 30 is rejected, while a
    ''' start of 31 passes. On failure the shared YesNoClick is cleared, EnterKey_NotValid is raised
    ''' for the entry control to act on, a message box is shown and focus returns to this box. The
    ''' check runs only when this box validates, so changing slab 1's end later does not recheck it.
    ''' </summary>
    Private Sub txtSlabStart2_Text_Validate(ByVal sender As Object) Handles txtSlabStart2.Text_Validate
        If Val(txtSlabEnd1.TextBox1.Text) >= Val(txtSlabStart2.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 2 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabStart2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 3 must start strictly after slab 2's end. For example, with slab 2 ending at 60, a
    ''' start of 60 fails and a start of 61 passes.
    ''' </summary>
    Private Sub txtSlabStart3_Text_Validate(ByVal sender As Object) Handles txtSlabStart3.Text_Validate
        If Val(txtSlabEnd2.TextBox1.Text) >= Val(txtSlabStart3.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 3 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabStart3.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 4 must start strictly after slab 3's end, using the same failure handling as slabs 2
    ''' and 3.
    ''' </summary>
    Private Sub txtSlabStart4_Text_Validate(ByVal sender As Object) Handles txtSlabStart4.Text_Validate
        If Val(txtSlabEnd3.TextBox1.Text) >= Val(txtSlabStart4.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 4 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabStart4.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 5 must start strictly after slab 4's end. With slab 4 ending at 120, a start of 121 is
    ''' the smallest value accepted.
    ''' </summary>
    Private Sub txtSlabStart5_Text_Validate(ByVal sender As Object) Handles txtSlabStart5.Text_Validate
        If Val(txtSlabEnd4.TextBox1.Text) >= Val(txtSlabStart5.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 5 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabStart5.Focus()
        End If

    End Sub


    ''' <summary>
    ''' A slab's end must be strictly greater than its own start. For example, start 0 with end 30
    ''' passes, while end 0 or any negative end is rejected. Slab 1's start has no handler of its
    ''' own, so this is the only check on slab 1.
    ''' </summary>
    Private Sub txtSlabEnd1_Text_Validate(ByVal sender As Object) Handles txtSlabEnd1.Text_Validate
        If Val(txtSlabEnd1.TextBox1.Text) <= Val(txtSlabStart1.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 1 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabEnd1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 2's end must exceed slab 2's start; this pairs with the start check above, which
    ''' compares that start with slab 1's end.
    ''' </summary>
    Private Sub txtSlabEnd2_Text_Validate(ByVal sender As Object) Handles txtSlabEnd2.Text_Validate
        If Val(txtSlabEnd2.TextBox1.Text) <= Val(txtSlabStart2.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 2 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabEnd2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 3's end must exceed its start. Blank boxes read as 0, so an empty end fails against any
    ''' start of 0 or more.
    ''' </summary>
    Private Sub txtSlabEnd3_Text_Validate(ByVal sender As Object) Handles txtSlabEnd3.Text_Validate
        If Val(txtSlabEnd3.TextBox1.Text) <= Val(txtSlabStart3.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 3 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabEnd3.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 4's end must exceed its start, using the same message box and refocus behaviour as the
    ''' other slab checks.
    ''' </summary>
    Private Sub txtSlabEnd4_Text_Validate(ByVal sender As Object) Handles txtSlabEnd4.Text_Validate
        If Val(txtSlabEnd4.TextBox1.Text) <= Val(txtSlabStart4.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 4 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabEnd4.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Slab 5's end must exceed its start. No later slab follows, so nothing compares slab 5's end
    ''' with anything else.
    ''' </summary>
    Private Sub txtSlabEnd5_Text_Validate(ByVal sender As Object) Handles txtSlabEnd5.Text_Validate
        If Val(txtSlabEnd5.TextBox1.Text) <= Val(txtSlabStart5.TextBox1.Text) Then
            CompInfo.YesNoClick = 0
            CompInfo.EnterKey_NotValid = True
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Slab Range is not Proper in slab - 5 ."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtSlabEnd5.Focus()
        End If

    End Sub

End Class
