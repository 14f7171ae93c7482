' Keeps five numbered slots in step with the item chosen in txtApplyOn1's list. Each slot is a
' label plus two boxes: an open box (txtPara5Open) and a predefined box (txtPara5Predine). Each
' time txtApplyOn1 raises Text_Change, the handler reads ListBox1.SelectedIndex. Index 0 brings up
' every slot, indices 1 to 5 bring up just the matching slot, and any other index hides all of
' them. Which of a slot's two boxes appears depends on the shared GlobalConstant.ConfInventoryVij
' setting PredefineN for that slot: 1 for the predefined box, 0 for the open box. A final pass
' hides every slot whose number is not below the list's item count.
Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

    Private Sub txtApplyOn1_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtApplyOn1.Text_Change
        ' Index 0 only turns controls on and hides nothing, so any box left visible by an earlier
        ' selection stays visible when the list returns to index 0.
        If txtApplyOn1.ListBox1.SelectedIndex = 0 Then
            lblPar5App1.Visible = True
            lblPar5App2.Visible = True
            lblPar5App3.Visible = True
            lblPar5App4.Visible = True
            lblPar5App5.Visible = True
            ' For each slot, a setting of 1 shows the predefined box; a value other than 0 or 1
            ' shows neither of that slot's boxes.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
                txtPara5Predine1.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
                txtPara5Predine2.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
                txtPara5Predine3.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then
                txtPara5Predine4.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then
                txtPara5Predine5.Visible = True
            End If
            ' These five checks mirror the ones above, giving each slot its open box instead when
            ' its setting is 0.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then
                txtPara5Open1.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then
                txtPara5Open2.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then
                txtPara5Open3.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then
                txtPara5Open4.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then
                txtPara5Open5.Visible = True
            End If

        ElseIf txtApplyOn1.ListBox1.SelectedIndex = 1 Then
            ' Index 1 shows only slot 1's label and explicitly hides the other slots' labels and
            ' boxes; the branches for indices 2 to 5 follow the same pattern for their own slot.
            lblPar5App1.Visible = True
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            ' Slot 1's own boxes are only switched on here, chosen by Predefine1; the box the
            ' setting does not pick keeps whatever visibility it already had.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then
                txtPara5Open1.Visible = True
            End If
            txtPara5Open2.Visible = False
            txtPara5Open3.Visible = False
            txtPara5Open4.Visible = False
            txtPara5Open5.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
                txtPara5Predine1.Visible = True
            End If
            txtPara5Predine2.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine4.Visible = False
            txtPara5Predine5.Visible = False

        ElseIf txtApplyOn1.ListBox1.SelectedIndex = 2 Then
            ' Index 2 repeats the pattern for slot 2, with Predefine2 choosing between
            ' txtPara5Open2 and txtPara5Predine2.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = True
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            txtPara5Open1.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then
                txtPara5Open2.Visible = True
            End If
            txtPara5Open3.Visible = False
            txtPara5Open4.Visible = False
            txtPara5Open5.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
                txtPara5Predine2.Visible = True
            End If
            txtPara5Predine1.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine4.Visible = False
            txtPara5Predine5.Visible = False

        ElseIf txtApplyOn1.ListBox1.SelectedIndex = 3 Then
            ' Index 3 does the same for slot 3, driven by Predefine3.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = True
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            txtPara5Open1.Visible = False
            txtPara5Open2.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then
                txtPara5Open3.Visible = True
            End If
            txtPara5Open4.Visible = False
            txtPara5Open5.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
                txtPara5Predine3.Visible = True
            End If
            txtPara5Predine1.Visible = False
            txtPara5Predine2.Visible = False
            txtPara5Predine4.Visible = False
            txtPara5Predine5.Visible = False

        ElseIf txtApplyOn1.ListBox1.SelectedIndex = 4 Then
            ' Index 4 does the same for slot 4, driven by Predefine4.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = True
            lblPar5App5.Visible = False
            txtPara5Open1.Visible = False
            txtPara5Open2.Visible = False
            txtPara5Open3.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then
                txtPara5Open4.Visible = True
            End If
            txtPara5Open5.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then
                txtPara5Predine4.Visible = True
            End If
            txtPara5Predine1.Visible = False
            txtPara5Predine2.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine5.Visible = False
        ElseIf txtApplyOn1.ListBox1.SelectedIndex = 5 Then
            ' Index 5 does the same for slot 5, driven by Predefine5, and hides the other slots'
            ' open boxes before showing this slot's box.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = True
            txtPara5Open1.Visible = False
            txtPara5Open2.Visible = False
            txtPara5Open3.Visible = False
            txtPara5Open4.Visible = False
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then
                txtPara5Open5.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then
                txtPara5Predine5.Visible = True
            End If
            txtPara5Predine1.Visible = False
            txtPara5Predine2.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine4.Visible = False
        Else
            ' Any other index, such as a negative one, hides all fifteen slot controls.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            txtPara5Open1.Visible = False
            txtPara5Open2.Visible = False
            txtPara5Open3.Visible = False
            txtPara5Open4.Visible = False
            txtPara5Open5.Visible = False
            txtPara5Predine1.Visible = False
            txtPara5Predine2.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine4.Visible = False
            txtPara5Predine5.Visible = False
        End If
        ' Counts down from 5 to the list's item count, hiding every slot numbered in that range.
        ' With 3 items, i takes 5, 4 and 3, so slots 3 to 5 are hidden while the slots for indices
        ' 1 and 2 keep what the branch above set. With 6 or more items the body never runs. With 0
        ' items, i runs from 5 to 0 and hides every slot, since i = 0 matches no check.
        For i As Integer = 5 To txtApplyOn1.ListBox1.Items.Count Step -1
            ' This pass runs after the branch above, so it overrides any slot the selected index
            ' had just turned on.
            If i = 5 Then txtPara5Open5.Visible = False
            If i = 4 Then txtPara5Open4.Visible = False
            If i = 3 Then txtPara5Open3.Visible = False
            If i = 2 Then txtPara5Open2.Visible = False
            If i = 1 Then txtPara5Open1.Visible = False
            If i = 5 Then txtPara5Predine5.Visible = False
            If i = 4 Then txtPara5Predine4.Visible = False
            If i = 3 Then txtPara5Predine3.Visible = False
            If i = 2 Then txtPara5Predine2.Visible = False
            If i = 1 Then txtPara5Predine1.Visible = False
            If i = 5 Then lblPar5App5.Visible = False
            If i = 4 Then lblPar5App4.Visible = False
            If i = 3 Then lblPar5App3.Visible = False
            If i = 2 Then lblPar5App2.Visible = False
            If i = 1 Then lblPar5App1.Visible = False
        Next
    End Sub
End Class
