' Handles three jobs: copying and pasting an Excel import format between masters, adding a
' predefined parameter, and writing one job-work material-receipt row for a voucher item. Copy and
' paste share CopiedMaster. Copy stores a master code in it, and a later paste reads that master's
' ImportExcelFormat rows into the grid and into the path, row-range and sheet boxes. The job-work
' routine works on one temp VchJobDetails row keyed by FormID, method 1, ItemSrNo and SrNo 1. It
' first recreates that row, then fills every column with a single UPDATE built from a column/value
' list.
Imports System.IO
Imports System.Guid
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

#Region "List User Defined event "
    Private Sub ListMaster_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Text_Validate
        ' Any validated change in the master list re-applies the visible-text settings.
        VisibleText_Setting()
    End Sub
#End Region

#Region "Form Open"

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' The action is chosen by comparing the sender's caption text, so renaming either shortcut
        ' caption silently disables that branch.
        If sender.text = "F12- Copy" Then
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Master Copied !"
            frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' The confirmation is shown before the lookup. CopiedMaster keeps this code for a
            ' later paste, even from another master.
            CopiedMaster = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1800, 0)
        ElseIf sender.text = "Alt V - Paste" Then
            ' Zero means nothing has been copied yet. A negative code matches neither branch and
            ' does nothing.
            If CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Format Available !"
                frmMsgOk.lblMsg.Text = "No Format is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
            ElseIf CopiedMaster > 0 Then
                ' YesNoClick is reset before the dialog so a stale answer is not reused. A result
                ' of 0 or 27 aborts the paste.
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Format ?"
                frmMsgYesNo.lblMsg.Text = "Paste Format From " & C_MS.MasterCode2Name(CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 0 Or YesNoClick = 27 Then : Exit Sub : End If

                Dim SqlStr As String = ""
                Dim rps As ADODB.Recordset
                Dim i As Integer
                BlankGrid()

                ' Rows come ordered by srno, so grid row i receives the i-th format line in saved
                ' order.
                SqlStr = "select * from ImportExcelFormat  where   MasterCode = " & CopiedMaster & " order by srno "
                rps = New ADODB.Recordset
                rps = C_EQ.RunSqlQueryReturn(SqlStr, 1)
                If rps.RecordCount > 0 Then
                    ' Rows are addressed by index rather than added, so the grid must already hold
                    ' at least RecordCount rows.
                    For i = 0 To rps.RecordCount - 1
                        ' Type 0, 1 and 2 map to the three field kinds; any other Type leaves
                        ' column 0 unchanged.
                        If rps.Fields("Type").Value = 0 Then
                            KpGridW1.Grid.Rows(i).Cells(0).Value = "Header Field"
                        ElseIf rps.Fields("Type").Value = 1 Then
                            KpGridW1.Grid.Rows(i).Cells(0).Value = "Item Field"
                        ElseIf rps.Fields("Type").Value = 2 Then
                            KpGridW1.Grid.Rows(i).Cells(0).Value = "Bill Sundries"
                        End If
                        KpGridW1.Grid.Rows(i).Cells(1).Value = rps.Fields("Caption").Value
                        KpGridW1.Grid.Rows(i).Cells(2).Value = rps.Fields("ExcelField").Value

                        ' These boxes are overwritten on every record, so the last record's path,
                        ' start row, end row and sheet number are the ones shown.
                        TxtPath.TextBox1.Text = (rps.Fields("Path").Value)
                        txtStartRow.TextBox1.Text = CStr(rps.Fields("StartingRow").Value)
                        txtEndRow.TextBox1.Text = CStr(rps.Fields("EndingRow").Value)
                        KpTextBox3.TextBox1.Text = CStr(rps.Fields("SheetNo").Value)
                        rps.MoveNext()
                    Next
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub txtSaleType_Load(sender As Object, e As EventArgs) Handles txtSaleType.Load

    End Sub

    Private Sub txtSaleType_Text_GotFocus(sender As Object, e As EventArgs) Handles txtSaleType.Text_GotFocus
        txtSaleType.BringToFront()
    End Sub

    Private Sub AddPredefineParameter(ByVal Parameter As String, ByVal srno As Integer, ByVal HSNNo As String, ByVal grp As Long)
        ' Blank or whitespace-only parameters are ignored and nothing is written.
        If Len(Trim(Parameter)) = 0 Then Exit Sub
        ' When ParaMaxCode returns a nonzero code, its existing rows are deleted first so the
        ' insert replaces rather than duplicates them. With 0, nothing is deleted and the row is
        ' inserted under code 0.
        Dim MasterCode As Long = C_MS.ParaMaxCode()
        If MasterCode <> 0 Then
            C_EQ.RunSqlQueryExecute("Delete from  PreDefineParameter where MasterCode = " & MasterCode, 1, 0, "")
        End If
        ' Values are positional: code, srno, group, parameter, empty text, False, 0, False, 0,
        ' HSN. Quotes are doubled for the SQL literal, e.g. O'Ring becomes 'O''Ring'.
        C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & MasterCode & "," & srno & "," & grp & ",'" & Replace(Parameter, "'", "''") & "','',False ,0,False,0,'" & Replace(HSNNo, "'", "''") & "')", 1, 0, "")

    End Sub

    ''' <summary>
    ''' ItemSrno is the 0-based GridInfo index, while stored rows use ItemSrno + 1; item index 0 is
    ''' saved as ItemSrNo 1.
    ''' </summary>
    Private Sub jobWorkSave_MaterialReceipt(ByRef ItemSrno As Integer)

        Dim rsVchA As New ADODB.Recordset
        Dim rstmp As New ADODB.Recordset
        Dim rsJobParam As New ADODB.Recordset
        Dim FldStr As String
        ' Removing the row first means the check below normally finds nothing, so a fresh key row
        ' is inserted each time.
        C_EQ.RunTmpSqlQueryExecute("delete  from VchJobDetails where   FormID = '" & FormID & "' and method = 1 and  ItemSrNo = " & ItemSrno + 1 & "", 1)
        rstmp = C_EQ.RunTmpSqlQueryReturn("Select * from VchJobDetails where  FormID = '" & FormID & "' and  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "", 1)
        If rstmp.RecordCount = 0 Then

            FldStr = "Insert into  VchJobDetails (FormID,ItemSrNo,SrNo,method) VALUES "
            rstmp = C_EQ.RunTmpSqlQueryExecute(FldStr & " ('" & FormID & "'," & ItemSrno + 1 & "," & 1 & ",1 )", 1)

        End If

        ' Each entry pairs a column name with text already formatted as an SQL literal. Strings go
        ' through KP_StringValue, and the date is wrapped in # in dd-MMM-yyyy form.
        Dim lg As List(Of NewGlobalConstant.Galaxy) = New List(Of NewGlobalConstant.Galaxy)
        lg.Add(New NewGlobalConstant.Galaxy("VchCode", NewGlobalConstant.KP_LongValue(vchData.VchCode)))
        lg.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
        lg.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue(vchData.Vchno)))
        lg.Add(New NewGlobalConstant.Galaxy("MasterCode", vchData.GridInfo(ItemSrno).ItemCode))
        lg.Add(New NewGlobalConstant.Galaxy("ItemSrNo", ItemSrno + 1))
        lg.Add(New NewGlobalConstant.Galaxy("JobID", NewGlobalConstant.KP_StringValue(vchData.JobworkID)))
        lg.Add(New NewGlobalConstant.Galaxy("SrNo", 1))
        lg.Add(New NewGlobalConstant.Galaxy("Method", 1))
        lg.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        lg.Add(New NewGlobalConstant.Galaxy("ProcessID", 1443))

        lg.Add(New NewGlobalConstant.Galaxy("RefCode", NewGlobalConstant.KP_LongValue(0)))
        lg.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.GridInfo(ItemSrno).ItemCode))
        lg.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party))
        lg.Add(New NewGlobalConstant.Galaxy("MasterCode3", 0))

        ' Quantities are stored as absolute values, and v15 is quantity times ListPriceMU. For
        ' example, MainQty -4 with price 25 gives v1 = 4 and v15 = 100.
        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            lg.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty * -1))
            lg.Add(New NewGlobalConstant.Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU * -1))
        Else
            lg.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(ItemSrno).MainQty))
            lg.Add(New NewGlobalConstant.Galaxy("v15", vchData.GridInfo(ItemSrno).MainQty * vchData.GridInfo(ItemSrno).ListPriceMU))
        End If

        lg.Add(New NewGlobalConstant.Galaxy("v2", vchData.GridInfo(ItemSrno).MainUnit))

        If vchData.GridInfo(ItemSrno).MainQty < 0 Then
            lg.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty * -1))
        Else
            lg.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(ItemSrno).MainQty))
        End If

        lg.Add(New NewGlobalConstant.Galaxy("v4", vchData.GridInfo(ItemSrno).MainUnit))
        lg.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(ItemSrno).ListPriceMU))
        lg.Add(New NewGlobalConstant.Galaxy("v6", vchData.GridInfo(ItemSrno).ConFAU))
        lg.Add(New NewGlobalConstant.Galaxy("v7", vchData.GridInfo(ItemSrno).ConFTypeAU))

        ' The alternate and sub quantities get the same sign stripping as the main quantity.
        If vchData.GridInfo(ItemSrno).AltQty < 0 Then
            lg.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty * -1))
        Else
            lg.Add(New NewGlobalConstant.Galaxy("v8", vchData.GridInfo(ItemSrno).AltQty))
        End If

        lg.Add(New NewGlobalConstant.Galaxy("v9", vchData.GridInfo(ItemSrno).AltUnit))
        lg.Add(New NewGlobalConstant.Galaxy("v10", vchData.GridInfo(ItemSrno).ListPriceAU))
        lg.Add(New NewGlobalConstant.Galaxy("v11", vchData.GridInfo(ItemSrno).ConFSU))
        lg.Add(New NewGlobalConstant.Galaxy("v12", vchData.GridInfo(ItemSrno).ConFTypeSU))
        If vchData.GridInfo(ItemSrno).SubQty < 0 Then
            lg.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty * -1))
        Else
            lg.Add(New NewGlobalConstant.Galaxy("v13", vchData.GridInfo(ItemSrno).SubQty))
        End If
        lg.Add(New NewGlobalConstant.Galaxy("v14", vchData.GridInfo(ItemSrno).SubUnit))

        lg.Add(New NewGlobalConstant.Galaxy("v16", 0))
        lg.Add(New NewGlobalConstant.Galaxy("v17", 0))
        lg.Add(New NewGlobalConstant.Galaxy("v18", 0))
        lg.Add(New NewGlobalConstant.Galaxy("v19", vchData.GridInfo(ItemSrno).ListPriceSU))
        lg.Add(New NewGlobalConstant.Galaxy("v20", 0))

        lg.Add(New NewGlobalConstant.Galaxy("Remarks", NewGlobalConstant.KP_StringValue("")))
        lg.Add(New NewGlobalConstant.Galaxy("RecType", 803))

        ' Para1 to Para5 come from the first parameter row for this item; with no row they are
        ' stored as empty strings.
        rsJobParam = C_EQ.RunTmpSqlQueryReturn("Select * from VchItemParameterDetails where  FormID = '" & FormID & "' and   ItemSrNo = " & ItemSrno + 1 & "", 1)
        If rsJobParam.RecordCount = 0 Then
            lg.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue("")))
            lg.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue("")))
            lg.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue("")))
            lg.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue("")))
            lg.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue("")))

        Else
            lg.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(rsJobParam.Fields("Para1").Value)))
            lg.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(rsJobParam.Fields("Para2").Value)))
            lg.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(rsJobParam.Fields("Para3").Value)))
            lg.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(rsJobParam.Fields("Para4").Value)))
            lg.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(rsJobParam.Fields("Para5").Value)))

        End If

        ' This builds "UPDATE VchJobDetails set Col1 = v1,Col2 = v2,...", with a comma before
        ' every pair except the first.
        Dim Uquery As String = ""
        Uquery &= "UPDATE VchJobDetails set "
        For i As Integer = 0 To lg.Count - 1
            With lg(i)
                If i > 0 Then Uquery &= ","
                Uquery &= .ColumnName & " = " & .ColumnValue
            End With
        Next

        ' The WHERE clause uses the same FormID, method, ItemSrNo and SrNo as the inserted row, so
        ' only that row receives the values.
        C_EQ.RunTmpSqlQueryExecute(Uquery & " where  method = 1 and  ItemSrNo = " & ItemSrno + 1 & " and  SrNo = " & 1 & "  and FormID = '" & FormID & "'", 1)

    End Sub

End Class
