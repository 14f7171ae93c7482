''' <summary>
''' Shows a full-screen dashboard of ten coloured cards, of which only the first four are ever
''' filled, with the Sales, Purchase, Receipt and Payment totals. Load sizes the form from
''' CompInfo's screen size, styles the KpBackScreen1 frame and every card, then hides all ten cards.
''' Activated then runs the four detail methods in turn. Each one reveals its own card, sets a
''' "0.00" default and replaces it with the formatted SUM(Amount) from tran1 for one vchtype. None
''' of the methods share state beyond the cards they write to.
''' </summary>
Public Class frmDashBoard

    ''' <summary>
    ''' Activated fires whenever the form regains focus, so the four totals are queried again each
    ''' time the user returns to the dashboard, not just once at load.
    ''' </summary>
    Private Sub frmDashBoard_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call saleDetail()
        Call PurchaseDetail()
        Call ReceiptDetail()
        Call PaymentDetail()
    End Sub

    ''' <summary>
    ''' Escape closes the dashboard from the keyboard.
    ''' </summary>
    Private Sub frmDashBoard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Layout depends on CompInfo.ScreenHeight and ScreenWidth being set before this form loads.
    ''' </summary>
    Private Sub frmDashBoard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KpBackScreen1.frm = Me
        ' The form sits 22 pixels below the top of the screen and is 112 pixels shorter than it.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        ' The group box is kept 139 pixels narrower than the form, e.g. a 1366-wide screen gives a
        ' 1227-wide group box.
        Me.GroupBox1.Width = Me.Width - 139
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        Me.KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        Me.KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        Me.KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        Me.KpBackScreen1.lblTitle.Text = "DashBoard"
        ' For each card the border copies the fill and the amount label copies the border, so a
        ' card reads as one solid colour and recolouring it needs only the FromArgb value changed.
        Me.DBC1.RShape.FillColor = Color.FromArgb(72, 178, 67)
        Me.DBC1.RShape.BorderColor = Me.DBC1.RShape.FillColor
        Me.DBC1.lblAmount.BackColor = Me.DBC1.RShape.BorderColor
        Me.DBC2.RShape.FillColor = Color.FromArgb(242, 176, 28)
        Me.DBC2.RShape.BorderColor = Me.DBC2.RShape.FillColor
        Me.DBC2.lblAmount.BackColor = Me.DBC2.RShape.BorderColor
        Me.DBC3.RShape.FillColor = Color.FromArgb(100, 148, 197)
        Me.DBC3.RShape.BorderColor = Me.DBC3.RShape.FillColor
        Me.DBC3.lblAmount.BackColor = Me.DBC3.RShape.BorderColor
        Me.DBC4.RShape.FillColor = Color.FromArgb(255, 127, 39)
        Me.DBC4.RShape.BorderColor = Me.DBC4.RShape.FillColor
        Me.DBC4.lblAmount.BackColor = Me.DBC4.RShape.BorderColor
        Me.DBC5.RShape.FillColor = Color.FromArgb(215, 200, 215)
        Me.DBC5.RShape.BorderColor = Me.DBC5.RShape.FillColor
        Me.DBC5.lblAmount.BackColor = Me.DBC5.RShape.BorderColor
        Me.DBC6.RShape.FillColor = Color.FromArgb(73, 182, 176)
        Me.DBC6.RShape.BorderColor = Me.DBC6.RShape.FillColor
        Me.DBC6.lblAmount.BackColor = Me.DBC6.RShape.BorderColor
        Me.DBC7.RShape.FillColor = Color.FromArgb(174, 174, 240)
        Me.DBC7.RShape.BorderColor = Me.DBC7.RShape.FillColor
        Me.DBC7.lblAmount.BackColor = Me.DBC7.RShape.BorderColor
        Me.DBC8.RShape.FillColor = Color.FromArgb(253, 113, 112)
        Me.DBC8.RShape.BorderColor = Me.DBC8.RShape.FillColor
        Me.DBC8.lblAmount.BackColor = Me.DBC8.RShape.BorderColor
        Me.DBC9.RShape.FillColor = Color.FromArgb(180, 118, 183)
        Me.DBC9.RShape.BorderColor = Me.DBC9.RShape.FillColor
        Me.DBC9.lblAmount.BackColor = Me.DBC9.RShape.BorderColor
        Me.DBC10.RShape.FillColor = Color.FromArgb(0, 250, 0)
        Me.DBC10.RShape.BorderColor = Me.DBC10.RShape.FillColor
        Me.DBC10.lblAmount.BackColor = Me.DBC10.RShape.BorderColor
        ' All cards start hidden. Only DBC1 to DBC4 are made visible again by the detail methods,
        ' so DBC5 to DBC10 stay hidden even though they are styled above.
        Me.DBC1.Visible = False
        Me.DBC2.Visible = False
        Me.DBC3.Visible = False
        Me.DBC4.Visible = False
        Me.DBC5.Visible = False
        Me.DBC6.Visible = False
        Me.DBC7.Visible = False
        Me.DBC8.Visible = False
        Me.DBC9.Visible = False
        Me.DBC10.Visible = False

    End Sub
#Region "Sales Detail"
    ''' <summary>
    ''' Fills the Sales card, DBC1, with the total of tran1 rows whose vchtype is 9.
    ''' </summary>
    Private Sub saleDetail()
        Me.DBC1.Visible = True
        Me.DBC1.lblTitle.Text = "Sales"
        ' The default stays when SUM returns NULL, which is what happens when no row matches.
        Me.DBC1.lblAmount.Text = "0.00"
        Dim rsSales As New ADODB.Recordset
        rsSales = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(Amount) as vchamt from tran1 where vchtype=9", 1)
        If rsSales.RecordCount > 0 Then
            ' A SUM with no GROUP BY yields one row. If more rows came back, the last non-null
            ' value would win.
            Do While Not rsSales.EOF
                If Not IsDBNull(rsSales.Fields("vchamt").Value) Then
                    Me.DBC1.lblAmount.Text = KPCurrencyFormat(rsSales.Fields("vchamt").Value, 2)
                End If
                rsSales.MoveNext()
            Loop
        End If
        ' The recordset is closed once read so each activation does not leave one open.
        rsSales.Close()

    End Sub
#End Region
#Region "Purchase Detail"
    ''' <summary>
    ''' Same pattern as saleDetail, filling DBC2, titled Purchase, from vchtype 2.
    ''' </summary>
    Private Sub PurchaseDetail()
        Me.DBC2.Visible = True
        Me.DBC2.lblTitle.Text = "Purchase"
        Me.DBC2.lblAmount.Text = "0.00"
        Dim rspur As New ADODB.Recordset
        rspur = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(Amount) as vchamt from tran1 where vchtype=2", 1)
        If rspur.RecordCount > 0 Then
            Do While Not rspur.EOF
                If Not IsDBNull(rspur.Fields("vchamt").Value) Then
                    Me.DBC2.lblAmount.Text = KPCurrencyFormat(rspur.Fields("vchamt").Value, 2)
                End If
                rspur.MoveNext()
            Loop
        End If
        rspur.Close()

    End Sub
#End Region
#Region "Receipt Detail"
    ''' <summary>
    ''' Same pattern, filling DBC3, titled Receipt, from vchtype 14.
    ''' </summary>
    Private Sub ReceiptDetail()
        Me.DBC3.Visible = True
        Me.DBC3.lblTitle.Text = "Receipt"
        Me.DBC3.lblAmount.Text = "0.00"
        Dim rsrcpt As New ADODB.Recordset
        rsrcpt = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(Amount) as vchamt from tran1 where vchtype=14", 1)
        If rsrcpt.RecordCount > 0 Then
            Do While Not rsrcpt.EOF
                If Not IsDBNull(rsrcpt.Fields("vchamt").Value) Then
                    Me.DBC3.lblAmount.Text = KPCurrencyFormat(rsrcpt.Fields("vchamt").Value, 2)
                End If
                rsrcpt.MoveNext()
            Loop
        End If
        rsrcpt.Close()
    End Sub
#End Region
#Region "Payment Detail"
    ''' <summary>
    ''' Same pattern, filling DBC4, titled Payment, from vchtype 19.
    ''' </summary>
    Private Sub PaymentDetail()
        Me.DBC4.Visible = True
        Me.DBC4.lblTitle.Text = "Payment"
        Me.DBC4.lblAmount.Text = "0.00"
        Dim rsPayment As New ADODB.Recordset
        rsPayment = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(Amount) as vchamt from tran1 where vchtype=19", 1)
        If rsPayment.RecordCount > 0 Then
            Do While Not rsPayment.EOF
                If Not IsDBNull(rsPayment.Fields("vchamt").Value) Then
                    Me.DBC4.lblAmount.Text = KPCurrencyFormat(rsPayment.Fields("vchamt").Value, 2)
                End If
                rsPayment.MoveNext()
            Loop
        End If
        rsPayment.Close()
    End Sub
#End Region
End Class
