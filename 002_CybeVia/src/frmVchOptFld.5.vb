' Collects up to twenty optional field values into the shared OFld_Vch array. Text_KeyDown lets a
' shortcut open frmF3DefaultMaster to add or modify a master entry for the LM(n) entry picked from
' the active control's name, and puts the returned name, passed back through Master_F3 or
' Master_AltM, into it. The OT fields fetch a value from frmF4List with F4 the same way. On save,
' each name in ListBox2 is matched to a form control and its value stored at the same index in
' OFld_Vch, and the form closes only when no master pick maps to code 0.
Imports BarcodeLib
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports All_In_The_Box
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class frmVchOptFld
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The LM index comes from Val of the fourth and fifth characters of the active control's name,
    ''' so a name with "12" there selects LM(12).
    ''' </summary>
    Public Sub Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim ListLoadType As Int64
        ' F2 matches this empty branch first, so it never reaches the add dialog.
        If e.KeyCode = Keys.F2 Then
        ElseIf MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString) > 1000 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then

            ' Add mode runs only when the list's load type constant is above 1000; since And binds
            ' tighter than Or, the keys are F3 or Alt+C.
            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Optional Feild - Add"
            frmF3DefaultMaster.CreateF3MasterCode = MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString)


            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()

            ' The dialog returns the new name through Master_F3; an empty value leaves the list
            ' untouched.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The list is reduced to the single returned name, selected and mirrored into its
                ' text box, and both shared strings are then cleared so a later shortcut does not
                ' reuse them.
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_F3)
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text = Master_F3
                Master_F3 = ""
                Master_AltM = ""
            End If

        End If
        ' Alt+M or Ctrl+M edit the entry named in the text box; unlike adding, this is not limited
        ' to load types above 1000.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then

            frmF3DefaultMaster.KpBackScreen1.lblTitle.Text = "Modify Optional Field"
            ListLoadType = MasterString2Constant(LM(Val(Mid(ActiveControl.Name, 4, 2))).ListLoadType.ToString)
            frmF3DefaultMaster.CreateF3MasterCode = ListLoadType
            ' The current text is turned back into a master code, which tells the dialog which
            ' entry to modify.
            frmF3DefaultMaster.ModMasterCode = C_MS.MasterName2Code(LM(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text, ListLoadType, 0)
            frmF3DefaultMaster.ShowDialog(Me)

            frmF3DefaultMaster.Dispose()

            If Master_AltM = "" Then
                Exit Sub
            Else
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Clear()
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.Items.Add(Master_AltM)
                LM(Val(Mid(ActiveControl.Name, 4, 2))).ListBox1.SelectedIndex = 0
                LM(Val(Mid(ActiveControl.Name, 4, 2))).TextBox1.Text = Master_AltM
                Master_AltM = ""
            End If

        End If


    End Sub
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim Ctl As Control
        ' All twenty slots are blanked first, so fields not listed in ListBox2 are saved as empty.
        For i = 0 To 19
            OFld_Vch(i) = ""
        Next

        ' Slot i follows the position of the control's name in ListBox2, not the number in the
        ' control's name.
        For i = 0 To ListBox2.Items.Count - 1

            For Each Ctl In Me.Controls

                If Ctl.Name = ListBox2.Items(i).ToString Then

                    If Mid(Ctl.Name, 1, 2) = "LM" And Ctl.Name = ListBox2.Items(i).ToString Then


                        Dim ListLoadType As Int64 = MasterString2Constant(CType(Me.Controls(Ctl.Name), KPListBox).ListLoadType.ToString)
                        ' Master picks are stored as a six-character marker followed by the code;
                        ' Mid from position 7 strips the marker again, so a name that maps to code
                        ' 0 fails the check.
                        OFld_Vch(i) = "@#@#@#" & C_MS.MasterName2Code(CType(Me.Controls(Ctl.Name), KPListBox).TextBox1.Text, ListLoadType, 0)
                        If Trim(OFld_Vch(i)) = "" Or CDbl(Trim(Mid(OFld_Vch(i), 7))) = 0 Then

                            YesNoClick = 0

                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Blank Optional Feild not Allowed."

                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()

                            ' Leaving before Close keeps the form open with focus on the failing
                            ' control; slots filled before it keep their values.
                            Ctl.Focus()


                            Exit Sub
                        End If
                    ElseIf Mid(Ctl.Name, 1, 2) = "TB" And Ctl.Name = ListBox2.Items(i).ToString Then
                        OFld_Vch(i) = CType(Me.Controls(Ctl.Name), KPTextBox).TextBox1.Text

                    End If
                End If

            Next

        Next

        ' Reached only when every listed master field had a nonzero code.
        Me.Close()
    End Sub

    Private Sub frmVchOptFld_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on: Esc closes as the X label does, and F2 or Alt+S confirms as Ok does.
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' cmdSave_Click does not read its arguments, so the key event can be passed straight
        ' through.
        If e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then cmdSave_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Empty handler: loading LM1 runs no code in this form.
    ''' </summary>
    Private Sub LM1_Load(sender As System.Object, e As System.EventArgs) Handles LM1.Load
    End Sub

    Private Sub LM1_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles LM1.Text_KeyDown

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub OT1_Load(sender As System.Object, e As System.EventArgs) Handles OT1.Load

    End Sub

    Private Sub OT1_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles OT1.Text_KeyDown, OT8.Text_KeyDown, OT9.Text_KeyDown, OT10.Text_KeyDown, _
    OT11.Text_KeyDown, OT12.Text_KeyDown, OT13.Text_KeyDown, OT14.Text_KeyDown, OT15.Text_KeyDown, OT16.Text_KeyDown, _
    OT17.Text_KeyDown, OT18.Text_KeyDown, OT19.Text_KeyDown, OT20.Text_KeyDown, OT2.Text_KeyDown, OT3.Text_KeyDown, _
    OT4.Text_KeyDown, OT5.Text_KeyDown, OT6.Text_KeyDown, OT7.Text_KeyDown

        If e.KeyCode = Keys.F4 Then
            ' The focused field is captured before the dialog opens, and its nested TextBox1 then
            ' receives the value frmF4List leaves in Master_AltM, which is not cleared here.
            Dim Fld As Control = ActiveControl
            frmF4List.ShowDialog(Me)
            frmF4List.Dispose()

            Fld.Controls.Find("TextBox1", True)(0).Text = Master_AltM
        Else

        End If
    End Sub

    Private Sub LM11_Load(sender As System.Object, e As System.EventArgs) Handles LM11.Load

    End Sub
End Class
