Partial Public Class FrmComposite

    ''' <summary>Go: with a structure picked, the structure settings and field grids come up.</summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Trim(KpListBox1.TextControl) = "" Then KpListBox1.Focus() : Exit Sub
        For Each C As Control In New Control() {Label1, KpListDefault1, Label2, KpTextBox2, Label3, KpGridW1, Label9, CmdConfigure, CmdQuit}
            C.Visible = True
        Next
        LoadStructure()
        SetControls()
        KpListDefault1.Focus()
    End Sub

    ''' <summary>
    ''' Shows what the structure type needs: the separator choice only for separated components,
    ''' the delimiter text only for a configured delimiter, the width column only for fixed width;
    ''' voucher-based structures also get the body (item) fields and their separator.
    ''' </summary>
    Private Sub SetControls()
        Dim Separated As Boolean = (KpListDefault1.TextControl = "Seperator Components")
        Label6.Visible = Separated : KpListDefault2.Visible = Separated
        Dim OwnDelimiter As Boolean = Separated And KpListDefault2.TextControl = "Configured Delimeter"
        lblDelimeter.Visible = OwnDelimiter : KpTextBox1.Visible = OwnDelimiter
        Dim Body As Boolean = (P_BaCdeType = "Inventory Voucher Based")
        For Each C As Control In New Control() {Label7, KpTextBox3, Label8, KpTextBox4, KpGridW2}
            C.Visible = Body
        Next
        For Each G As KPGridW In New KPGridW() {KpGridW1, KpGridW2}
            If G.Grid.ColumnCount > GrdTag_Width Then G.Grid.Columns(GrdTag_Width).Visible = Not Separated
        Next
    End Sub
End Class
