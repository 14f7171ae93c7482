''' <summary>
''' Dialog for choosing a packing status of "Packed" or "Semi Packed", passed back through the
''' shared PackingStatus (1 or 2) and YesNoClick. On load it lists both choices, defaults to
''' "Packed", then shows "Semi Packed" when PackingStatus is already 2. Save, via the button, Alt+S
''' or F2, maps the text back and sets YesNoClick to 1; the close label or Escape set it to 0.
''' </summary>
Public Class frmVchPackStatus
    Public tmpVchDate As Date
    Public tmpVchseries As Long
    Public tmpPartyCode As Long
    Public tmpVchCode As Long
    Public tmpVchtype As Long
    Public Shared PackingStatus As Integer
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Text other than the two choices leaves PackingStatus at its previous value.
        If txtPackStatus.TextBox1.Text = "Packed" Then
            PackingStatus = 1
        ElseIf txtPackStatus.TextBox1.Text = "Semi Packed" Then
            PackingStatus = 2
        End If

        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click

        YesNoClick = 0
        Me.Close()

    End Sub
    Private Sub frmVchGSTReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            Me.Close()
        End If


        ' And binds tighter than Or, so this reads as (Alt+S) or F2.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
            YesNoClick = 1

        End If

    End Sub

    Private Sub frmVchGSTReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        txtPackStatus.ListBox1.Items.Clear()
        txtPackStatus.ListBox1.Items.Add("Packed")
        txtPackStatus.ListBox1.Items.Add("Semi Packed")
        txtPackStatus.TextBox1.Text = "Packed"
        txtPackStatus.ListBox1.Text = "Packed"
        ' Any value other than 1 or 2 keeps the "Packed" default.
        If PackingStatus = 1 Then
            txtPackStatus.TextBox1.Text = "Packed"

        ElseIf PackingStatus = 2 Then
            txtPackStatus.TextBox1.Text = "Semi Packed"

        End If

    End Sub

    Private Sub txtPurchaseBillNo_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtDate_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtDescofGoods_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
