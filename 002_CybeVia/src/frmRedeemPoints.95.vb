Partial Public Class FrmRedeemPoints
    ' Shows the party and the points it holds; the points box starts at what can be redeemed.
    Private Sub FrmRedeemPoints_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        lblTitle.Text = "Party :  " & C_MS.MasterCode2Name(PartyCode) & "   (Points : " & KPCurrencyFormat(OpngPoints, 2) & ")"
        txtPoints.TextBox1.Text = KPCurrencyFormat(OpngPoints, 2)
        txtPoints.Focus()
    End Sub

    ' The points to redeem go back in P_Text (YesNoClick = 1): no more than the party holds and at least the
    ' configured minimum.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Points As Double = Val(txtPoints.TextBox1.Text)
        Dim Msg As String = ""
        If Points > OpngPoints Then
            Msg = "Redeem points can not be more than " & KPCurrencyFormat(OpngPoints, 2) & "."
        ElseIf Points > 0 And Points < GlobalConstant.ConfLoyalityPointsVij.MinPointRedeem Then
            Msg = "Minimum " & KPCurrencyFormat(GlobalConstant.ConfLoyalityPointsVij.MinPointRedeem, 2) & " points are to be redeemed."
        End If
        If Msg <> "" Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = Msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtPoints.Focus()
            Exit Sub
        End If
        P_Text = KPCurrencyFormat(Points, 2)
        YesNoClick = 1
        Me.Close()
    End Sub
End Class
