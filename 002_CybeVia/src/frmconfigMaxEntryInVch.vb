''' <summary>
''' Sizes the form to the screen below a top band, links it to the KpBackScreen1 backdrop control,
''' and sets that control's panel colours and title text; the other two handlers do nothing.
''' </summary>
Public Class frmconfigMaxEntryInVch
    Private Sub frmconfigMaxEntryInVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' With Top at 22, a screen height H gives a bottom edge at 22 + (H - 112) = H - 90, so 90
        ' pixels stay clear below the form.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' Top and bottom bands get one blue, while the left panel, backdrop and form all get one
        ' pale tone.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)

        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Configure Maximum Entry In Voucher"

    End Sub

    Private Sub KpBackScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click

    End Sub
End Class
