''' <summary>
''' A dialog for editing an item's alternate and sub unit quantities, reading and writing the shared
''' ProcessBom_AltUnitQty and ProcessBom_SubUnitQty. The caller must set the public unit and item
''' fields before the form loads. Load pre-fills both boxes and shows only those the selected unit
''' calls for. Save writes both values back at two decimals. Escape or the close label exits without
''' writing anything.
''' </summary>
Public Class frmProcessBomAltSub

    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public SelectedUnit As String
    Public ItemName As String

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The box's text is read even when the box is hidden, so a hidden box returns the value
        ' Load put in it.
        ProcessBom_AltUnitQty = KPCurrencyFormat(KpTextBox1.TextBox1.Text, 2)
        ' With the sub box hidden, the sub quantity is copied from the alternate quantity.
        If KpTextBox2.Visible = False Then ProcessBom_SubUnitQty = ProcessBom_AltUnitQty
        If KpTextBox2.Visible = True Then ProcessBom_SubUnitQty = KPCurrencyFormat(KpTextBox2.TextBox1.Text, 2)

        Me.Close()
    End Sub

    Private Sub frmProcessBomAltSub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Windows.Forms.Keys.F2) Then
            ' The shortcut keys respect a disabled Save button.
            If cmdSave.Enabled = False Then Exit Sub
            Call cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmProcessBomAltSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ItemName
        lblItem.Text = "Alt. (" & AltUnit & ")"
        Label7.Text = "Sub (" & SubUnit & ")"

        KpTextBox1.TextBox1.Text = KPCurrencyFormat(ProcessBom_AltUnitQty, 2)
        KpTextBox2.TextBox1.Text = KPCurrencyFormat(ProcessBom_SubUnitQty, 2)

        KpTextBox1.Visible = False
        KpTextBox2.Visible = False
        lblItem.Enabled = False
        Label7.Enabled = False

        ' For example, with Main selected, Main≠Alt and Alt=Sub, only the alternate box shows, so
        ' Save copies alt into sub. If the selected unit matches none, both boxes stay hidden.
        If SelectedUnit = MainUnit Then
            If MainUnit <> AltUnit Then
                KpTextBox1.Visible = True
                lblItem.Enabled = True
            End If
            If AltUnit <> SubUnit Then
                KpTextBox2.Visible = True
                Label7.Enabled = True
            End If
        ElseIf SelectedUnit = AltUnit Then
            KpTextBox1.Visible = False
            lblItem.Enabled = False
            If AltUnit <> SubUnit Then
                KpTextBox2.Visible = True
                Label7.Enabled = True
            End If
        ElseIf SelectedUnit = SubUnit Then
            KpTextBox1.Visible = False
            KpTextBox2.Visible = False
            lblItem.Enabled = False
            Label7.Enabled = False
        End If
    End Sub
End Class
