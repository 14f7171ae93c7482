''' <summary>
''' Edits the job-detail row with method 1 for one voucher item. The caller fills the public fields
''' before showing the form. Those fields are the voucher code, type and number, the party, the item
''' serial and the quantity, unit, conversion and price values. On load the form shows or hides the
''' process picker according to configuration, fills the job ID and title, and reads any saved row
''' into the text boxes. Saving deletes this voucher item's rows and makes sure a row with SrNo 1
''' exists for the item serial. It then writes every column into that row with one built UPDATE,
''' sets YesNoClick to 1 and closes. The job ID is checked for duplicates when it is validated.
''' </summary>
Public Class frmRawMaterialItemLevel

    Public Rectype As Integer
    Public PartyCode As Long
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String

    ''' <summary>
    ''' MainQty is written to both v1 and v3. The tmp conversion, unit and list-price fields are
    ''' written to v5 through v19 on save.
    ''' </summary>
    Public ItemCode As Long
    Public ItemSrno As Integer
    Public MainQty As Double
    Public ItemName As String
    Public MainUnitName As String
    Public JobId As String
    Public JobProcess As String
    Public JobTypeDirect As String
    Public MainQtyValue As Double
    Public AltQtyValue As Double
    Public SubQtyValue As Double
    Public tmpMainUnit As Int64
    Public tmpAltUnit As Int64
    Public tmpSubUnit As Int64
    Public tmpConAU As Int32
    Public tmpConSU As Int32
    Public tmpConFTypeAU As Int32
    Public tmpConFTypeSU As Int32
    Public tmpQty As Double
    Public tmpListPriceMU As Double
    Public tmpListPriceAU As Double
    Public tmpListPriceSU As Double

    ''' <summary>
    ''' Index constants numbered 0 to 15 in order; tmpGrdIndex is 16, one past the last.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_Qty As Integer = 1
    Dim GrdTag_Unit As Integer = 2
    Dim GrdTag_MainQty As Integer = 3
    Dim GrdTag_MainUnit As Integer = 4
    Dim GrdTag_ListPriceMU As Integer = 5
    Dim GrdTag_ConFAU As Integer = 6
    Dim GrdTag_ConFTypeAU As Integer = 7
    Dim GrdTag_AltQty As Integer = 8
    Dim GrdTag_AltUnit As Integer = 9
    Dim GrdTag_ListPriceAU As Integer = 10
    Dim GrdTag_ConFSU As Integer = 11
    Dim GrdTag_ConFTypeSU As Integer = 12
    Dim GrdTag_SubQty As Integer = 13
    Dim GrdTag_SubUnit As Integer = 14
    Dim GrdTag_RefCode As Integer = 15
    Dim tmpGrdIndex As Integer = 16

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Matches on method 1, VchCode and ItemSrNo. Each matching row overwrites the same boxes, so
    ''' when several match, the last one read wins. With none, the boxes keep the values set in
    ''' Load. ProcessID is stored as a code and shown as its name.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim AdoRet As New ADODB.Recordset
        Dim tmpSQLStr As String
        tmpSQLStr = "SELECT *  FROM VchJobDetails  where method = 1 and VchCode = " & Vchcode & " and ItemSrNo = " & ItemSrno
        Dim tmpRow As Integer = 0
        AdoRet = C_EQ.RunTmpSqlQueryExecute(tmpSQLStr, 1)
        Do While AdoRet.EOF = False

            txtJobID.TextBox1.Text = AdoRet.Fields("JobID").Value
            txtRefCode.TextBox1.Text = AdoRet.Fields("refcode").Value
            txtDueDate.TextDateBefore = AdoRet.Fields("DueDated").Value
            txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(AdoRet.Fields("ProcessID").Value)
            tmpRow = tmpRow + 1

            AdoRet.MoveNext()
        Loop
        AdoRet.Close()

    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim AdoRet As New ADODB.Recordset
        Dim AdoRet1 As New ADODB.Recordset
        Dim tmpQry As String
        Dim tmpSQLStr As String

        ' The delete matches VchCode, but the check, insert and final UPDATE below match only
        ' ItemSrNo and SrNo 1.
        tmpSQLStr = "Delete from  VchJobDetails  where  method = 1 and  VchCode = " & Vchcode & " and ItemSrNo = " & ItemSrno
        AdoRet = C_EQ.RunTmpSqlQueryExecute(tmpSQLStr, 1)
        tmpSQLStr = "Select * from VchJobDetails where  method = 1 and  ItemSrNo = " & ItemSrno & " and  SrNo = " & 1
        AdoRet1 = C_EQ.RunTmpSqlQueryReturn(tmpSQLStr, 1)
        If AdoRet1.RecordCount = 0 Then
            ' Only the key columns are inserted here; the UPDATE below fills every other column.
            tmpQry = "Insert into  VchJobDetails (ItemSrNo,SrNo,method) VALUES "
            tmpQry = tmpQry & " (" & ItemSrno & "," & 1 & ",1 )"
            AdoRet1 = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        End If

        ' Each entry pairs a column name with value text that is pasted directly into the UPDATE.
        ' String values pass through KP_StringValue, and some long values pass through
        ' KP_LongValue.
        Dim Galaxycoll As New List(Of Galaxy)
        Galaxycoll.Add(New Galaxy("VchCode", KP_LongValue(Vchcode)))
        Galaxycoll.Add(New Galaxy("VchType", Vchtype))
        Galaxycoll.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
        Galaxycoll.Add(New Galaxy("MasterCode", ItemCode))
        Galaxycoll.Add(New Galaxy("ItemSrNo", ItemSrno))
        Galaxycoll.Add(New Galaxy("JobID", KP_StringValue(txtJobID.TextBox1.Text)))
        Galaxycoll.Add(New Galaxy("SrNo", 1))
        Galaxycoll.Add(New Galaxy("Method", 1))
        ' CDate throws if the box does not hold a date. Otherwise the date is written as day,
        ' abbreviated month and four-digit year between hash marks.
        Galaxycoll.Add(New Galaxy("DueDated", "#" & Format(CDate(txtDueDate.TextBox1.Text), "dd-MMM-yyyy") & "#"))
        ' Converts the shown process name back to its code, the reverse of the lookup in
        ' LoadGridBinModify.
        Galaxycoll.Add(New Galaxy("ProcessID", C_MS.MasterName2Code(txtProcessMaster.TextBox1.Text, 206, 0)))
        Galaxycoll.Add(New Galaxy("RefCode", KP_LongValue(txtRefCode.TextBox1.Text)))
        Galaxycoll.Add(New Galaxy("MasterCode1", ItemCode))
        Galaxycoll.Add(New Galaxy("MasterCode2", PartyCode))
        Galaxycoll.Add(New Galaxy("MasterCode3", 0))

        ' v1/v3 hold the main quantity and v2/v4 the main unit code. v6 to v10 hold the alternate
        ' unit conversion, type, quantity, unit and price. v11 to v14 and v19 hold the sub unit
        ' values. The rest are zero.
        Galaxycoll.Add(New Galaxy("v1", MainQty))
        Galaxycoll.Add(New Galaxy("v2", C_MS.MasterName2Code(MainUnitName, 8, 0)))
        Galaxycoll.Add(New Galaxy("v3", MainQty))
        Galaxycoll.Add(New Galaxy("v4", C_MS.MasterName2Code(MainUnitName, 8, 0)))
        Galaxycoll.Add(New Galaxy("v5", tmpListPriceMU))

        Galaxycoll.Add(New Galaxy("v6", tmpConAU))
        Galaxycoll.Add(New Galaxy("v7", tmpConFTypeAU))
        Galaxycoll.Add(New Galaxy("v8", tmpAltQty))
        Galaxycoll.Add(New Galaxy("v9", tmpAltUnit))
        Galaxycoll.Add(New Galaxy("v10", tmpListPriceAU))

        Galaxycoll.Add(New Galaxy("v11", tmpConSU))
        Galaxycoll.Add(New Galaxy("v12", tmpConFTypeSU))
        Galaxycoll.Add(New Galaxy("v13", tmpSubQty))
        Galaxycoll.Add(New Galaxy("v14", tmpSubUnit))
        Galaxycoll.Add(New Galaxy("v15", 0))
        Galaxycoll.Add(New Galaxy("v16", 0))
        Galaxycoll.Add(New Galaxy("v17", 0))
        Galaxycoll.Add(New Galaxy("v18", 0))
        Galaxycoll.Add(New Galaxy("v19", tmpListPriceSU))
        Galaxycoll.Add(New Galaxy("v20", 0))
        Galaxycoll.Add(New Galaxy("Remarks", KP_StringValue("")))
        ' RecType is always stored as 801, independent of the Rectype field.
        Galaxycoll.Add(New Galaxy("RecType", 801))

        Dim tmpQueryStr As String = ""
        tmpQueryStr = tmpQueryStr & "UPDATE VchJobDetails set "
        ' Joins the pairs as "name = value" separated by commas. For example, the first two
        ' entries give "VchCode = <code>,VchType = <type>".
        For i As Integer = 0 To Galaxycoll.Count - 1
            If i > 0 Then tmpQueryStr = tmpQueryStr & ","
            tmpQueryStr = tmpQueryStr & Galaxycoll(i).ColumnName & " = " & Galaxycoll(i).ColumnValue
        Next

        tmpSQLStr = tmpQueryStr & " where  method = 1 and  ItemSrNo = " & ItemSrno & " and  SrNo = " & 1 & ""
        C_EQ.RunTmpSqlQueryExecute(tmpSQLStr, 1)
        ' YesNoClick is set to 1 only here, after the update has run; the job ID check sets it to
        ' 0.
        YesNoClick = 1
        Me.Close()

    End Sub

    Private Sub frmRawMaterial_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    Private Sub frmRawMaterial_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The process picker is shown only when both manufacture features and process management
        ' are enabled.
        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures And GlobalConstant.ConfInventoryVij.EnableProcessManagement = True Then
            Label1.Visible = True
            txtProcessMaster.Visible = True
        Else
            Label1.Visible = False
            txtProcessMaster.Visible = False
        End If
        ' This is the default process, taken from code 1443. LoadGridBinModify replaces it when a
        ' saved row exists.
        txtProcessMaster.TextBox1.Text = C_MS.MasterCode2Name(1443)

        txtJobID.TextBox1.Text = JobId
        lbltitleQty.Text = "Item : " & ItemName & " (" & MainQty & " " & MainUnitName & ")"
        ' Runs after the job ID and title are set, so saved values override the defaults passed in
        ' by the caller.
        LoadGridBinModify()
        Call Application.DoEvents()
    End Sub

    Private Sub txtJobID_Load(sender As Object, e As EventArgs) Handles txtJobID.Load

    End Sub

    ''' <summary>
    ''' Reacts only when CheckVchItem_JobIDDuplicate returns True. Settings 1 and 2 both show the
    ''' error text and set EnterKey_NotValid. They also restore the job ID the form was opened with
    ''' and return focus to the box. Any other setting lets the duplicate stand.
    ''' </summary>
    Private Sub txtJobID_Text_Validate(sender As Object) Handles txtJobID.Text_Validate
        Dim ErrorMessage As String = ""
        If (CheckVchItem_JobIDDuplicate(ErrorMessage, PartyCode, Vchcode, Vchtype, txtJobID.TextBox1.Text, ItemSrno, JobTypeDirect) = True) Then
            If GlobalConstant.ConfWarningVij.DuplicateJobId = 1 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Call Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = ErrorMessage
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                EnterKey_NotValid = True
                txtJobID.TextBox1.Text = JobId
                txtJobID.Focus()
                Exit Sub
            ElseIf GlobalConstant.ConfWarningVij.DuplicateJobId = 2 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Call Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = ErrorMessage
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                EnterKey_NotValid = True
                txtJobID.TextBox1.Text = JobId
                txtJobID.Focus()
                Exit Sub

            End If
        Else
            Exit Sub

        End If
    End Sub

End Class
