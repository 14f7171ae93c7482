''' <summary>
''' Lets the user pick an asset classification and hands the choice back through the shared
''' Master_AltM value. On load, the list holds the sorted distinct t94 values of master1 rows with
''' mastertype 2, followed by seven fixed classifications, with the first fixed one preselected.
''' Save copies the text box into Master_AltM and closes; the close label closes without touching
''' it.
''' </summary>
Public Class frmAccDepClassification

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Master_AltM = ""
        Master_AltM = KpListDefault1.TextBox1.Text
        Me.Close()
    End Sub

    Private Sub frmAccDepClassification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpListDefault1.ListBox1.Items.Clear()
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim mySql As String = ""
        ' The fixed names and the empty string are excluded here so that appending them below
        ' never duplicates a database value.
        mySql = "SELECT distinct t94 from master1 where mastertype=2 and t94 not in ('','Computer & Peripherals','Electical Fittings','Furniture & Fixtures','Motor Vehicles','Office Equipments','Plant & Machinery','Softwares') order by t94"
        rs = C_EQ.RunSqlQueryReturn(mySql, 1)
        If (rs.RecordCount > 0) Then
            Do Until rs.EOF
                ' Null and whitespace-only values are skipped, so only non-blank classifications
                ' are listed.
                If Not IsDBNull(rs.Fields("t94").Value) And Len(Trim(rs.Fields("t94").Value)) > 0 Then KpListDefault1.ListBox1.Items.Add(rs.Fields("t94").Value)
                rs.MoveNext()
            Loop
        End If
        rs.Close()

        ' The fixed names go after the database values, outside the sorted order.
        KpListDefault1.ListBox1.Items.Add("Computer & Peripherals")
        KpListDefault1.ListBox1.Items.Add("Electical Fittings")
        KpListDefault1.ListBox1.Items.Add("Furniture & Fixtures")
        KpListDefault1.ListBox1.Items.Add("Motor Vehicles")
        KpListDefault1.ListBox1.Items.Add("Office Equipments")
        KpListDefault1.ListBox1.Items.Add("Plant & Machinery")
        KpListDefault1.ListBox1.Items.Add("Softwares")
        KpListDefault1.ListBox1.Text = "Computer & Peripherals"
        KpListDefault1.TextBox1.Text = "Computer & Peripherals"

    End Sub
End Class
