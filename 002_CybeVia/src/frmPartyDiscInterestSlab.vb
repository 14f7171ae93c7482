''' <summary>
''' A screen for party-wise discount or interest slabs that lays itself out over the full screen
''' width and labels itself from ModType. Callers must set ModType before the form loads. Escape
''' closes the form, and F2 runs the same handler as the save button.
''' </summary>
Public Class frmPartyDiscInterestSlab
    Public ModMasterCode As Long = 0
    Public ModType As String
    Dim firstactive As Boolean


    Private Sub frmPartyDiscInterestSlab_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The KeyEventArgs can be passed straight to the click handler because it derives from
        ' EventArgs.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim objRecordSet As New ADODB.Recordset

    End Sub

    Private Sub frmPartyDiscInterestSlab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KpBackScreen1.frm = Me

        ' The form is kept 112 pixels shorter than the screen; for example, a 768-pixel screen
        ' gives a 656-pixel form, placed 22 pixels from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth

        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.BackGroundScreen.Height = 400
        KpBackScreen1.BackGroundScreen.Width = 500

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)

        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        ' Only the exact value "Discount" selects the discount title. Any other value, including
        ' an unset ModType, shows the interest title.
        If ModType = "Discount" Then
            KpBackScreen1.lblTitle.Text = "Party Wise Discount Slab"
        Else
            KpBackScreen1.lblTitle.Text = "Party Wise Intrest Slab"
        End If
        firstactive = True
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
End Class
