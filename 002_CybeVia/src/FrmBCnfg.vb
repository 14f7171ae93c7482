' Edits barcode settings held in shared fields, so the values outlive each instance of the form.
' Load copies them into the controls, and OK (the button or F2) writes them back. Escape, Button2
' and lblClose close without saving. The structure picker lists type-1102 masters and is shown
' only when the type is "Composite". The composite editor receives P_BaCdeType and P_R1, and the
' picker is refilled after it closes.
Partial Public Class FrmBCnfg
    Public Shared P_BaCdeType, P_BarWidth, P_BarCaption, P_SkipLabels, P_BarcodeType, P_BarcodeStructure As String
    ''' <summary>
    ''' This is only passed on to the composite editor.
    ''' </summary>
    Public Shared P_R1 As Long
    Private Sub KpListBox3_Load(sender As Object, e As EventArgs) Handles KpListBox3.Load
        ' Clearing first keeps repeated Load events from duplicating the two choices.
        KpListBox3.ListBox1.Items.Clear()
        KpListBox3.ListBox1.Items.Add("Simple")
        KpListBox3.ListBox1.Items.Add("Composite")
    End Sub

    Private Sub FrmBCnfg_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 acts as OK and Escape as cancel, reusing the button handlers.
            cmdSave_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Button2_Click(sender, e)
        End If
    End Sub

    ''' <summary>Shows the settings kept from the last OK.</summary>
    Private Sub FrmBCnfg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtBrWidth.TextBox1.Text = P_BarWidth
        txtBarCaption.TextBox1.Text = P_BarCaption
        KpTextBox2.TextBox1.Text = P_SkipLabels
        ' An empty saved type falls back to Simple, so the structure controls start hidden.
        KpListBox3.TextBox1.Text = If(P_BarcodeType = "", "Simple", P_BarcodeType)
        KpListBox4.TextBox1.Text = P_BarcodeStructure
        ShowStructure()
    End Sub

    ''' <summary>A composite barcode needs a structure, so its picker and button show only then.</summary>
    Private Sub ShowStructure()
        Dim P_Composite As Boolean = KpListBox3.TextBox1.Text = "Composite"
        lblCompositeStruct.Visible = P_Composite : KpListBox4.Visible = P_Composite : Button1.Visible = P_Composite
    End Sub

    Private Sub KpListBox3_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles KpListBox3.Text_KeyDown
        ' Visibility is recomputed only when Enter is pressed in the type box.
        If e.KeyCode = Keys.Enter Then ShowStructure()
    End Sub

    ''' <summary>The composite structures are masters of type 1102.</summary>
    Private Sub KpListBox4_Load(sender As Object, e As EventArgs) Handles KpListBox4.Load
        Dim P_Recordset As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1102 Order By Name", 1)
        KpListBox4.ListBox1.Items.Clear()
        ' If no masters match, the recordset starts at EOF and the list stays empty.
        While P_Recordset.EOF = False
            KpListBox4.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
            P_Recordset.MoveNext()
        End While
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Frm As New FrmComposite
        Frm.P_BaCdeType = P_BaCdeType
        Frm.P_R1 = P_R1
        Frm.ShowDialog(Me)
        Frm.Dispose()
        ' Refilling shows any changes made in the composite editor.
        KpListBox4_Load(sender, e)
    End Sub

    ''' <summary>OK keeps the settings in the shared fields and closes.</summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        P_BarWidth = txtBrWidth.TextBox1.Text
        P_BarCaption = txtBarCaption.TextBox1.Text
        P_SkipLabels = KpTextBox2.TextBox1.Text
        P_BarcodeType = KpListBox3.TextBox1.Text
        ' For example, type Simple with "X" still in the picker stores "", so no stale structure
        ' is kept.
        P_BarcodeStructure = If(P_BarcodeType = "Composite", KpListBox4.TextBox1.Text, "")
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The shared fields are left untouched, which discards the edits.
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub
End Class
