Imports System.Data.SqlClient
Imports System.Windows.Forms
''' <summary>
''' Designer partial builds the borderless layout; KeyPreview lets the form see Esc/F2 first.
''' </summary>
Public Class frmClearDate
    Public tmpvchcode As Int64
    Public tmpmastercode As Int64

    Public tmpsrno As Integer
    Public tempString As String
    Dim tmpvalue As Integer

    ' Feed Clearing Date of a bank line (tmpvchcode, tmpmastercode the bank, tmpsrno the line's Tran2 SrNo, tempString
    ' its date): the line's BankRCOpn row, which the bank entry list and the reconciliation statement read.
    Private Sub frmClearDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ClearDate From BankRCOpn Where Vchcode = ? And SrNo = ?", 1, tmpvchcode, tmpsrno)
        txtUnderLine.TextBox1.Text = "Y"
        KpTextBox2.TextBox1.Text = If(rs.EOF, tempString, Format(rs.Fields("ClearDate").Value, "dd-MM-yyyy"))
    End Sub

    Private Sub frmClearDate_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    ' Clear Entry Y keeps the Clearing Date for the line, N takes it away; Clear Full Voucher Y does so for every line
    ' of the voucher on the same bank.
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' The Clearing Date is read as the date box reads it on Enter (ChkDate, parts left out taken from the last
        ' date); a blank or text that is no date is refused rather than kept as 01-01-0001.
        If txtUnderLine.TextBox1.Text = "Y" Then
            If Len(Trim(KpTextBox2.TextBox1.Text)) = 0 OrElse Not ChkDate(KpTextBox2.TextBox1.Text, True) Then
                YesNoClick = 0 : frmMsgOk.MsgImg.Image = My.Resources.AutoNo : frmMsgOk.lblTitle.Text = "Invalid Data !" : frmMsgOk.lblMsg.Text = "Invalid Clearing Date." : frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
                KpTextBox2.Focus()
                Exit Sub
            End If
            KpTextBox2.TextBox1.Text = LastCheckDate
        End If
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select SrNo From Tran2 Where trantype = 0 And vchcode = ? And mastercode1 = ? And (? = 'Y' Or SrNo = ?)", 1, tmpvchcode, tmpmastercode, KpTextBox1.TextBox1.Text, tmpsrno)
        Do While Not rs.EOF
            GlobalConstant.KP_Query("Delete From BankRCOpn Where Vchcode = ? And SrNo = ?", 1, tmpvchcode, rs.Fields("SrNo").Value)
            If txtUnderLine.TextBox1.Text = "Y" Then GlobalConstant.KP_Query("Insert Into BankRCOpn (SrNo, Vchcode, ClearDate, EntryDate, MasterCode1) Values (?, ?, ?, ?, ?)", 1, rs.Fields("SrNo").Value, tmpvchcode, GlobalConstant.SetDateString_2_DateDDMM(KpTextBox2.TextBox1.Text), Now, tmpmastercode)
            rs.MoveNext()
        Loop
        Close()
    End Sub
End Class
