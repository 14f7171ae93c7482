''' <summary>
''' Edits ten voucher note lines kept in the shared MasterStuctures.VchNotesDetails fields: Load
''' copies each field into its matching txtNotes box, and Save copies the boxes back in the same
''' one-to-one order before closing. Only cmdSave_Click writes those fields, so closing any other
''' way keeps the earlier notes.
''' </summary>
Public Class frmVchNotesOld

    Public Sub New()
        InitializeComponent()
        ' frmVchNotes_KeyDown has no Handles clause, so this line is its only hookup to the form's
        ' KeyDown event.
        AddHandler Me.KeyDown, AddressOf frmVchNotes_KeyDown
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        ' Closes without writing the boxes back, so edits made since Load are dropped.
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Field N takes txtNotesN's text; the values outlive this form and are what the next Load
        ' shows.
        MasterStuctures.VchNotesDetails.VchNotes1 = txtNotes1.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes2 = txtNotes2.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes3 = txtNotes3.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes4 = txtNotes4.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes5 = txtNotes5.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes6 = txtNotes6.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes7 = txtNotes7.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes8 = txtNotes8.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes9 = txtNotes9.TextBox1.Text
        MasterStuctures.VchNotesDetails.VchNotes10 = txtNotes10.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub frmVchNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNotes1.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes1
        txtNotes2.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes2
        txtNotes3.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes3
        txtNotes4.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes4
        txtNotes5.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes5
        txtNotes6.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes6
        txtNotes7.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes7
        txtNotes8.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes8
        txtNotes9.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes9
        txtNotes10.TextBox1.Text = MasterStuctures.VchNotesDetails.VchNotes10
    End Sub

    ' Escape closes without saving; F2 saves as the Save button does.
    Private Sub frmVchNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' Passes the KeyEventArgs on as the EventArgs; cmdSave_Click ignores both arguments and
        ' closes the form after saving.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
End Class
