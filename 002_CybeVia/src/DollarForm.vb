''' <summary>
''' Builds a lookup array of the form's 25 labels and lays out its group boxes, info label,
''' calculator label and progress bar from the screen size stored in CompInfo. Load must run before
''' anything reads the array. Load also raises CompInfo's stored height and width to a minimum,
''' which changes those shared values for any code that reads them afterwards.
''' </summary>
Public Class DollarForm

    ''' <summary>
    ''' VB array bounds are inclusive, so (24) gives 25 slots, 0 to 24. The slots stay Nothing until
    ''' DollarForm_Load fills them in label order.
    ''' </summary>
    Public myLabelArray(24) As Label

    Private Sub DollarForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub DollarForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub DollarForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        myLabelArray(0) = lblShrt1
        myLabelArray(1) = lblShrt2
        myLabelArray(2) = lblShrt3
        myLabelArray(3) = lblShrt4
        myLabelArray(4) = lblShrt5
        myLabelArray(5) = lblShrt6
        myLabelArray(6) = lblShrt7
        myLabelArray(7) = lblShrt8
        myLabelArray(8) = lblShrt9
        myLabelArray(9) = lblShrt10
        myLabelArray(10) = lblShrt11
        myLabelArray(11) = lblShrt12
        myLabelArray(12) = lblShrt13
        myLabelArray(13) = lblShrt14
        myLabelArray(14) = lblShrt15
        myLabelArray(15) = lblShrt16
        myLabelArray(16) = lblShrt17
        myLabelArray(17) = lblShrt18
        myLabelArray(18) = lblShrt19
        myLabelArray(19) = lblShrt20
        myLabelArray(20) = lblShrt21
        myLabelArray(21) = lblShrt22
        myLabelArray(22) = lblShrt23
        myLabelArray(23) = lblShrt24
        myLabelArray(24) = lblShrt25

        Me.TabStop = False
        ' These minimums are written back into CompInfo, not kept locally. A stored height of 720
        ' becomes 768.
        If CompInfo.ScreenHeight <= 767 Then CompInfo.ScreenHeight = 768
        If CompInfo.ScreenWidth <= 1280 Then CompInfo.ScreenWidth = 1280
        ' At the 1280×768 minimum, the form is 656 pixels high.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth

        BottomGrp.Top = CompInfo.ScreenHeight - 140
        BottomGrp.Width = CompInfo.ScreenWidth - 112

        TopGrpBox.Top = -5
        TopGrpBox.Width = CompInfo.ScreenWidth - 112

        LeftGrpBox.Top = -5
        LeftGrpBox.Left = CompInfo.ScreenWidth - 112
        LeftGrpBox.Height = CompInfo.ScreenHeight - 80

        lblFormInfo.Left = 160
        ' At width 1280 this gives 1280-112-68-160-20 = 920 pixels. That keeps the label to the
        ' left of LeftGrpBox, which starts at 1168.
        lblFormInfo.Width = CompInfo.ScreenWidth - 112 - 68 - 160 - 20
        lblCalculator.Top = CompInfo.ScreenHeight - 128

        ' Centers the bar horizontally.
        ProgBar.Left = (CompInfo.ScreenWidth - ProgBar.Width) / 2

    End Sub

    Private Sub lblMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ProgBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgBar.Click

    End Sub
End Class
