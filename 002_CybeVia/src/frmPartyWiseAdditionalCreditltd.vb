''' <summary>
''' Sizes the form to the screen, colours an embedded back-screen control, and prepares two column
''' lists: one for party grace days with expiry and bill allowance, and one for additional credit
''' limits with a validity date. All of the setup happens in the Load handler; the back-screen Load
''' and tab Click handlers are empty.
''' </summary>
Public Class frmPartyWiseAdditionalCreditltd

    Private Sub frmPartyWiseAdditionalCreditltd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Height is kept 112 pixels short of the screen and Top is 22, so on a 1080-pixel screen
        ' the form is 968 high and ends at 990.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        ' Top and bottom bands share one blue, while the left panel, background and form share one
        ' light shade so they blend.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpBackScreen1.lblTitle.Text = "Party Wise Grace Days / Additional Credit Limit"

        'PartyGraceDayList
        PartyGraceDayList.Items.Clear()
        PartyGraceDayList.Refresh()
        ' Columns total 940 pixels: 400 for the party name and 180 for each of the other three.
        PartyGraceDayList.Columns.Add("Party Name", 400, HorizontalAlignment.Left)
        PartyGraceDayList.Columns.Add("Grace Days", 180, HorizontalAlignment.Right)
        PartyGraceDayList.Columns.Add("Expiry Date", 180, HorizontalAlignment.Left)
        PartyGraceDayList.Columns.Add("No. of Bill Allow", 180, HorizontalAlignment.Right)
        Dim LW(4) As String
        ' Details view is what makes the column headers and grid lines appear.
        PartyGraceDayList.View = View.Details
        PartyGraceDayList.GridLines = True
        PartyGraceDayList.FullRowSelect = True

        'CreditlimitList
        PartyGraceCreditlist.Items.Clear()
        PartyGraceCreditlist.Refresh()
        ' These columns total 850 pixels.
        PartyGraceCreditlist.Columns.Add("Party Name", 400, HorizontalAlignment.Left)
        PartyGraceCreditlist.Columns.Add("Additional Credit Limit Amount", 250, HorizontalAlignment.Right)
        PartyGraceCreditlist.Columns.Add("Valid Till", 200, HorizontalAlignment.Left)
        PartyGraceCreditlist.View = View.Details
        PartyGraceCreditlist.GridLines = True
        PartyGraceCreditlist.FullRowSelect = True

    End Sub

    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load

    End Sub

    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click

    End Sub
End Class
