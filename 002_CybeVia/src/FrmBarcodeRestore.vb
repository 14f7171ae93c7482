' Restores a barcode format from a single-line backup file into the database. The user picks the
' file, and the restore handler checks its name and asks for confirmation. The line is split into
' four sections: the format name, the design values, the composite structure and the constants.
' The format is written as a master of type 1101 with an atBarcodeDesign row, and the composite
' structure as a master of type 1102 with atComposite rows. YesNoClick is shared state: each
' prompt resets it to 0 before the dialog opens.
Imports System.IO
Public Class FrmBarcodeRestore
    Public P_FormatName As String

    Private Sub FrmBarcodeRestore_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F2 runs the same handler as the restore button, and Escape runs the same handler as the
        ' close button.
        If e.KeyCode = Keys.F2 Then
            cmdrestore_Click(sender, e)
        End If
        If e.KeyCode = Keys.Escape Then
            Button1_Click(sender, e)
        End If
    End Sub

    Private Sub FrmRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 290
        Me.Left = 250
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>Browse for the barcode backup file (DollarBarcodeFormat.ini).</summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fileDlg As New OpenFileDialog
        fileDlg.Filter = "Barcode Backup (DollarBarcodeFormat.ini)|DollarBarcodeFormat.ini|All files (*.*)|*.*"
        If fileDlg.ShowDialog(Me) = DialogResult.OK Then TextBox1.Text = fileDlg.FileName
        TextBox1.Focus()
    End Sub

    Private Sub cmdrestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdrestore.Click
        ' The value 23 is the length of "DOLLARBARCODEFORMAT.INI", so this takes the path with the
        ' file name cut off.
        Dim DirExists As Boolean = My.Computer.FileSystem.DirectoryExists(Microsoft.VisualBasic.Left(TextBox1.Text, Math.Max(TextBox1.Text.Length - 23, 0)))
        ' The check ignores case, so "C:\bk\dollarbarcodeformat.ini" passes. Any other file name
        ' is rejected before the file is read.
        If TextBox1.Text = "" Or (Microsoft.VisualBasic.Right(TextBox1.Text, 23).ToUpper) <> "DOLLARBARCODEFORMAT.INI" Then
            With FrmError
                .lblCry.Visible = True
                .lblTitle.Text = "Invalid Data !"
                .lblMessage.Text = "Select A Valid File Path"
                .TopMost = True
                .ShowDialog(Me)
                .Dispose()
            End With
            TextBox1.Focus()
            Exit Sub
        Else
            With frmMsgYesNo
                ' YesNoClick is reset first so that an answer from an earlier prompt does not
                ' carry over. A value still 0 after the dialog closes counts as No.
                YesNoClick = 0 : .MsgImg.Image = My.Resources.Question
                .lblTitle.Text = "Restore"
                .lblMsg.Text = "Do you want to restore format"
                .TopMost = True
                .ShowDialog(Me)
                If YesNoClick = 0 Then
                    TextBox1.Focus()
                    Exit Sub
                End If
            End With
            Dim MyReader As IO.StreamReader
            Dim Fieldval, MainStr
            Dim P_Code As Long = 0
            Dim FormatName As String
            Dim I As Integer

            ' Only the first line is read, so the whole backup must sit on one line.
            MyReader = My.Computer.FileSystem.OpenTextFileReader(TextBox1.Text)
            Fieldval = MyReader.ReadLine
            MyReader.Close()
            P_Code = 0
            ' Section 0 is the format name, 1 the design values, 2 the composite structure and 3
            ' the constants.
            MainStr = Split(Fieldval, "ÿ$*$ÿ")

            FormatName = MainStr(0)
            ' Quotes are doubled so the name can go inside a SQL literal. A positive result means
            ' a format with this name already exists.
            P_Code = GlobalConstant.C_MS.MasterName2Code(Replace(FormatName, "'", "''"), 1101)

            Dim My_Rs1 As New ADODB.Recordset
            If P_Code > 0 Then
                With frmMsgYesNo
                    YesNoClick = 0 : .MsgImg.Image = My.Resources.Question
                    .lblTitle.Text = "Restore"
                    .lblMsg.Text = "Format Allready Exist , Do you want to Over Write it?"
                    .TopMost = True
                    .ShowDialog(Me)
                    If YesNoClick = 0 Then TextBox1.Focus() : Exit Sub
                End With
                ' Declining the prompt leaves the database untouched. Accepting deletes the old
                ' design rows, and a fresh row is added below.
                CompInfo.KP_Conn.Execute("Delete From  atBarcodeDesign Where FCode=" & P_Code)
            Else
                My_Rs1.Open("Select * From Master1", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                My_Rs1.AddNew()
                Dim P_Code1 As String = GetMaxCode()
                My_Rs1.Fields("Code").Value = P_Code1
                My_Rs1.Fields("MasterType").Value = 1101
                ' The name goes through the recordset, so it is stored without the quote doubling
                ' used for the lookup.
                My_Rs1.Fields("Name").Value = FormatName
                My_Rs1.Update()
                P_Code = CLng(P_Code1)
            End If
            Dim Sfield = MainStr(1)
            Dim DesignField = Split(Sfield, "ÿ")
            Dim ccode = MainStr(2)
            ' Entry 0 is the composite structure's name, and each later entry becomes one
            ' atComposite row.
            Dim CodeVal = Split(ccode, "ÿ@ÿ")
            Dim ConsVal = MainStr(3)
            ' Separators in the constants section become the "<#Col$>" token before the text is
            ' stored in M1.
            ConsVal = Replace(ConsVal, "ÿ", "<#Col$>")

            Dim M1Code As String = MasterName2Code(CodeVal(0), 1102)
            ' State 1 means open. The Master1 recordset is open only when a new format master was
            ' just added.
            If My_Rs1.State = 1 Then My_Rs1.Close()
            ' A client-side cursor keeps RecordCount accurate for the existence check below.
            My_Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            My_Rs1.Open("Select * from atBarcodeDesign Where FCode=" & P_Code, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            ' When no design row exists for the code, a new one is added. Otherwise the existing
            ' row is updated in place.
            If My_Rs1.RecordCount = 0 Then
                My_Rs1.AddNew()
                My_Rs1.Fields("FCode").Value = P_Code
            End If

            My_Rs1.Fields("M1").Value = ConsVal

            ' Index 0 is skipped. Fields 1 to 10 fill D1 to D10 (the table has no D11 or D12, so
            ' fields 11 and 12 are passed over) and fields 13 to 22 fill C1 to C10, so the section
            ' needs at least 23 entries.
            For I = 1 To 10
                My_Rs1.Fields("D" & I).Value = Val(DesignField(I).ToString)
            Next

            For I = 1 To 10
                ' GetArrayVal turns a value that fails to convert into an empty string.
                My_Rs1.Fields("C" & I).Value = GetArrayVal(DesignField(I + 12))
            Next
            My_Rs1.Update()


            If Val(M1Code) > 0 Then
                With frmMsgYesNo
                    YesNoClick = 0 : .MsgImg.Image = My.Resources.Question
                    .lblTitle.Text = "Overwrite Composite Structure"
                    .lblMsg.Text = "Composite Barcode Structure allready exist  , Do you want to Overwrite it ?"
                    .TopMost = True
                    .ShowDialog(Me)
                    ' Answering No sets the code to 0, which skips the composite rewrite below and
                    ' leaves the existing rows as they are.
                    If YesNoClick = 0 Then M1Code = 0
                End With
            Else
                If My_Rs1.State = 1 Then My_Rs1.Close()

                ' When no composite master with this name is found, a new master of type 1102 is
                ' created and receives the rows.
                My_Rs1.Open("Select * From Master1", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                My_Rs1.AddNew()
                M1Code = GetMaxCode()
                My_Rs1.Fields("Code").Value = M1Code
                My_Rs1.Fields("MasterType").Value = 1102
                My_Rs1.Fields("Name").Value = CodeVal(0).ToString
                My_Rs1.Update()
            End If

            If My_Rs1.State = 1 Then My_Rs1.Close()
            If Val(M1Code) > 0 Then
                ' Old composite rows are deleted first, so each restore replaces them and does not
                ' add duplicates.
                CompInfo.KP_Conn.Execute("Delete From atComposite  Where FCode=" & M1Code)
                My_Rs1.Open("Select * From atComposite", CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
                Dim P_RecVals As Object
                For I = 1 To UBound(CodeVal)
                    ' Piece 0 is skipped, pieces 1 to 5 fill D1 to D5 and pieces 6 to 10 fill C1
                    ' to C5. Each entry therefore needs at least 11 pieces.
                    P_RecVals = Split(CodeVal(I), "ÿ")
                    My_Rs1.AddNew()
                    My_Rs1.Fields("FCode").Value = M1Code
                    For J = 1 To 5
                        My_Rs1.Fields("D" & J).Value = Val(P_RecVals(J).ToString)
                        My_Rs1.Fields("C" & J).Value = P_RecVals(J + 5).ToString
                    Next
                    My_Rs1.Update()
                Next
            End If

            With FrmError
                .lblSmile.Visible = True
                .lblTitle.Text = "Restore Format"
                .lblMessage.Text = "Format Restore Successfully !!!!"
                .ShowDialog(Me)
                .Dispose()
            End With
            ' The form closes only after a successful restore. The earlier exits leave it open
            ' with focus on the path box.
            Me.Close() : Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns the code of a new master (the next free code above 5000, MasterConfig.NewMasterCode).
    ''' </summary>
    Private Function GetMaxCode() As Long
        GetMaxCode = MasterConfig.NewMasterCode()
    End Function

    Private Function GetArrayVal(ByVal P_Val As Object) As String
        ' Any error during the conversion jumps to ErrLine and returns an empty string. A
        ' successful conversion returns before reaching the label.
        On Error GoTo ErrLine
        Dim Retval As String
        Retval = CStr(P_Val)
        Return Retval
ErrLine:
        Return ""
    End Function

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
