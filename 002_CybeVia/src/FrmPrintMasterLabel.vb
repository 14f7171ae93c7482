' Prints barcode labels for account or item master records, with the user choosing a label format
' and a scope of all records, one group or one record. MasterType is set by the caller before the
' form loads; it switches captions and lookup lists and filters the format list and queries. The
' radio buttons each call SetControls. Button2 validates input, expands the matching records into
' udtBarCodeToPrint starting at index 1, sets public fields on FrmPrintInvBarcode and shows it
' modally.
Imports ADODB

Public Class FrmPrintMasterLabel
    ''' <summary>
    ''' Value 2 selects account wording and lookups; any other value selects items, and it is also
    ''' the MasterType filter for the all-records query.
    ''' </summary>
    Public MasterType As Integer
    ''' <summary>
    ''' Passed through CInt to resolve the group name, so it must fit in an Integer.
    ''' </summary>
    Public MasterGroup As Long


    Private Sub FrmPrintMasterLabel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Fills the screen width and leaves 112 pixels of height and a 22-pixel top offset.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        PictureBox2.Width = Me.Width
        lblClose.Left = Me.Width - 40

        If MasterType = 2 Then
            Label1.Text = "Print Labels from Account Master"
            txtGroup.ListLoadType = ListLoadType.AccountGrp
            txtSelected.ListLoadType = ListLoadType.Account
            RadioButton1.Text = "All Accounts"
            RadioButton2.Text = "Group of Accounts"
            RadioButton3.Text = "One Account"
            Label4.Text = "Select Account group"
            Label5.Text = "Select Account"

        Else
            Label1.Text = "Print Labels from Item Master"
            txtGroup.ListLoadType = ListLoadType.ItemGrp
            txtSelected.ListLoadType = ListLoadType.Item
            RadioButton1.Text = "All Items"
            RadioButton2.Text = "Group of Items"
            RadioButton3.Text = "One Item"
            Label4.Text = "Select Item group"
            Label5.Text = "Select Item"
        End If
    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub KpListDefault1_Load(sender As System.Object, e As System.EventArgs) Handles KpListDefault1.Load
        ' Cleared first so reloading does not duplicate format names.
        KpListDefault1.ListBox1.Items.Clear()
        Dim Rs As New Recordset
        If MasterType = 2 Then
            ' Only formats whose design is marked 'Account Master Based' or 'Item Master Based' are offered,
            ' matching the master type.
            Rs = C_EQ.RunSqlQueryReturn("Select   Name   From Master1  Where  Code in (Select  FCode  from   atBarcodeDesign   Where  C1='Account Master Based')   Order By Name", 1)
        Else
            Rs = C_EQ.RunSqlQueryReturn("Select   Name   From Master1  Where  Code in (Select  FCode  from   atBarcodeDesign   Where  C1='Item Master Based')   Order By Name", 1)
        End If

        Do While Not Rs.EOF
            KpListDefault1.ListBox1.Items.Add(Rs.Fields("Name").Value.ToString)
            Rs.MoveNext()
        Loop
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        SetControls()
    End Sub
    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        SetControls()
    End Sub
    Private Sub RadioButton3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton3.CheckedChanged
        SetControls()
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Me.Close() : Me.Dispose()
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim NumOfRecords As Long = 0
        Dim LastNo As Long = 0
        Dim I As Long = 1
        Dim J As Long = 1
        Dim R As Long = 0

        ' Val gives 0 for blank or non-numeric text, which the check below rejects.
        LastNo = Val(KpTextBox1.TextControl)
        If LastNo <= 0 Then
            MsgBox("Enter Minimum 1 Qty To Print")
        ElseIf txtGroup.Visible = True And txtGroup.TextControl = "" Then
            MsgBox("Enter A Valid Group")
            txtGroup.Focus()
        ElseIf txtSelected.Visible = True And txtSelected.TextControl = "" Then
            MsgBox("Enter A Valid Selected Master")
            txtSelected.Focus()
        Else
            BarCodeIntt = BarCodeIntt + 1

            Dim Rs As New Recordset
            Dim strSQL As String = ""
            Rs.CursorLocation = CursorLocationEnum.adUseClient

            If RadioButton1.Checked Then
                strSQL = "Select Name,Code From Master1  Where MasterType=" & MasterType & "  Order By Name"
            ElseIf RadioButton2.Checked Then
                ' Group scope selects records whose parentgrp is the code resolved from the
                ' entered group name.
                strSQL = "Select Name,Code From Master1  Where Code  in (select code from master1 where parentgrp = " & C_MS.MasterName2Code(txtGroup.TextControl, CInt(MasterGroup), 0) & " )   Order By Name"
            ElseIf RadioButton3.Checked Then
                strSQL = "Select Name,Code From Master1  Where Code=" & C_MS.MasterName2Code(txtSelected.TextControl, MasterType, 0) & "  Order By Name"
            End If

            Rs = C_EQ.RunSqlQueryReturn(strSQL, 1)

            ' An empty result shows a message and does not open the print form.
            If Rs.RecordCount = 0 Then
                MsgBox("No Records found for print")
            Else
                Do While Not Rs.EOF
                    ' Each record is repeated LastNo times in a row; with 3 records and LastNo 2,
                    ' R runs 1 to 6 and entries 1 and 2 hold the first record.
                    For I = 1 To LastNo
                        R = R + 1
                        ' Resetting the element first keeps fields from an earlier run from
                        ' carrying over.
                        udtBarCodeToPrint(R) = Nothing
                        udtBarCodeToPrint(R).MasterName = Rs.Fields("Name").Value
                        udtBarCodeToPrint(R).MasterCode = Rs.Fields("Code").Value
                        ' Entries built here always carry ItemRow "-1", and the voucher code
                        ' passed below is 0.
                        udtBarCodeToPrint(R).ItemRow = "-1"
                        udtBarCodeToPrint(R).TotalPrint = LastNo
                    Next I

                    Rs.MoveNext()
                Loop

                ' The print form receives the per-record quantity, the total entries in R, and the
                ' format name chosen in KpListDefault1.
                FrmPrintInvBarcode.MXRw = LastNo
                FrmPrintInvBarcode.P_TotalCount = R
                FrmPrintInvBarcode.P_VchCode = 0
                FrmPrintInvBarcode.P_DocName = KpListDefault1.TextControl
                FrmPrintInvBarcode.P_Type = 1
                FrmPrintInvBarcode.ShowDialog(Me)
            End If
        End If
    End Sub
End Class
