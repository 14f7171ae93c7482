''' <summary>
''' Lets the user edit five invoice copy captions, loaded from the StandardPrintSetting row with
''' Type 1 and code ModMasterCode when the form opens. Saving, by Button1 or F2, updates that
''' settings row, copies the values into StandardPrintConfig.PrintInvoiceCopyType, writes the same
''' five values to the Master1 row for ModMasterCode, and then closes the form. The caller must set
''' ModMasterCode before the form loads, because both loading and saving select rows by it.
''' </summary>
Public Class frmInvoiceCopyType
    Public PrintingTypeInvAccount As Integer
    Public ModMasterCode As Long
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape closes without saving, while F2 runs the same save path as Button1.
    ''' </summary>
    Private Sub frmInvoiceCopyType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then Button1_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Each caption has its single quotes doubled so it stays inside its SQL string literal; for
    ''' example Buyer's Copy is written as 'Buyer''s Copy'. Only an existing row with Type 1 and
    ''' code ModMasterCode is updated, so if that row is missing nothing is stored in the table,
    ''' though the in-memory config still changes.
    ''' </summary>
    Private Sub SaveConfigPrint()
        Dim ssql As String

        ssql = " update  StandardPrintSetting set [T1] = '" & Replace(txtFirstCopy.TextBox1.Text, "'", "''") & _
            "' ,[T2] = '" & Replace(txtSecondCopy.TextBox1.Text, "'", "''") & _
            "',[T3] = '" & Replace(txtThirdCopy.TextBox1.Text, "'", "''") & _
            "' ,[T4] = '" & Replace(txtFourthCopy.TextBox1.Text, "'", "''") & _
            "',[T5] = '" & Replace(txtFifthCopy.TextBox1.Text, "'", "''") & _
            "'  where   " & _
            "[Type] = 1 and [code] = " & ModMasterCode & " "
        ' Updating StandardPrintConfig lets later printing use the new captions without reading
        ' the table again.
        StandardPrintConfig.PrintInvoiceCopyType.FirstCopy = txtFirstCopy.TextBox1.Text
        StandardPrintConfig.PrintInvoiceCopyType.SecondCopy = txtSecondCopy.TextBox1.Text
        StandardPrintConfig.PrintInvoiceCopyType.ThirdCopy = txtThirdCopy.TextBox1.Text
        StandardPrintConfig.PrintInvoiceCopyType.FourthCopy = txtFourthCopy.TextBox1.Text
        StandardPrintConfig.PrintInvoiceCopyType.FifthCopy = txtFifthCopy.TextBox1.Text
        GlobalConstant.C_EQ.RunSqlQueryExecute(ssql, 1, 0, "")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ssql As String
        SaveConfigPrint()
        ' Because this is set to 1 just before the test, the update targets the Master1 row with
        ' mastertype 105.
        PrintingTypeInvAccount = 1
        If PrintingTypeInvAccount = 1 Then
            ssql = "UPDATE Master1 SET  T1 = '" & Replace(txtFirstCopy.TextBox1.Text, "'", "''") & _
            "' ,T2 = '" & Replace(txtSecondCopy.TextBox1.Text, "'", "''") & _
            "' ,T3 = '" & Replace(txtThirdCopy.TextBox1.Text, "'", "''") & _
            "' ,T4 = '" & Replace(txtFourthCopy.TextBox1.Text, "'", "''") & _
            "' ,T5 = '" & Replace(txtFifthCopy.TextBox1.Text, "'", "''") & _
            "'  where code = " & ModMasterCode & " and mastertype  = 105"
        Else
            ssql = "UPDATE Master1 SET  T1 = '" & Replace(txtFirstCopy.TextBox1.Text, "'", "''") & _
             "' ,T2 = '" & Replace(txtSecondCopy.TextBox1.Text, "'", "''") & _
             "' ,T3 = '" & Replace(txtThirdCopy.TextBox1.Text, "'", "''") & _
             "' ,T4 = '" & Replace(txtFourthCopy.TextBox1.Text, "'", "''") & _
             "' ,T5 = '" & Replace(txtFifthCopy.TextBox1.Text, "'", "''") & _
             "'  where code =  " & ModMasterCode & "  and mastertype  = 106"
        End If
        ' This runs after SaveConfigPrint, so the settings table and the in-memory config are
        ' already updated.
        GlobalConstant.C_EQ.RunSqlQueryExecute(ssql, 1, 0, "")
        Me.Close()

    End Sub
    ''' <summary>
    ''' Each matching row overwrites the text boxes in turn, so if several rows match, the last
    ''' one's values remain. If none match, the boxes keep their current text.
    ''' </summary>
    Private Sub LoadConfigPrint()
        Dim rsData As New ADODB.Recordset
        rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rsData = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT * FROM StandardPrintSetting where   [Type] = " & 1 & " and Code = " & ModMasterCode & " ", 1)
        Dim saddress As String = ""
        Do Until rsData.EOF = True
            txtFirstCopy.TextBox1.Text = rsData("T1").Value
            txtSecondCopy.TextBox1.Text = rsData("T2").Value
            txtThirdCopy.TextBox1.Text = rsData("T3").Value
            txtFourthCopy.TextBox1.Text = rsData("T4").Value
            txtFifthCopy.TextBox1.Text = rsData("T5").Value
            rsData.MoveNext()
        Loop

    End Sub

    Private Sub frmInvoiceCopyType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadConfigPrint()
    End Sub

End Class
