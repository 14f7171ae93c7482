' Saves each filled row of the grid as one row in the VchJobDetails table. For every row,
' GenerateJobWork collects column names and values as Galaxy pairs. The values come from the grid
' cells, from the header text boxes, from a new code returned by GetMaxRefcode2 and from the item
' master loaded for the row's item. It then turns the list into an INSERT statement and runs it
' before moving to the next row.
Imports GALRAZO

Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

#Region "Track Grid Column Index"
#End Region
    Private Sub GenerateJobWork()
        Dim RefCode As Long = 1
        Dim SrNo As Integer = 0
        For I As Integer = 0 To Me.KpGridW1.Grid.RowCount - 1
            SrNo = I
            ' The first row whose GrdTag_MC cell is Nothing ends the whole method, not just this
            ' row, so filled rows after a gap are never saved.
            If Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_MC).Value = Nothing Then Exit Sub
            Dim Query As String = ""
            Dim GalaxyAry As New List(Of Galaxy)
            RefCode = 1
            ' GetMaxRefcode2 is called once per row, so each insert gets whatever value it returns
            ' at that moment; the assignment of 1 above is always replaced.
            RefCode = GetMaxRefcode2()
            GalaxyAry.Add(New Galaxy("RefCode", KP_DoubleValue(RefCode, 0)))
            ' RecType depends on the exact header text; if it matches neither string, the RecType
            ' column is left out of the INSERT entirely.
            If Me.txtType2.TextBox1.Text = "Issued for Job Work" Then
                GalaxyAry.Add(New Galaxy("RecType", KP_DoubleValue(801, 0)))
            ElseIf Me.txtType2.TextBox1.Text = "Received for Job Work" Then
                GalaxyAry.Add(New Galaxy("RecType", KP_DoubleValue(803, 0)))
            End If
            GalaxyAry.Add(New Galaxy("ItemSrNo", KP_DoubleValue(1, 0)))
            GalaxyAry.Add(New Galaxy("GridSrNo", KP_DoubleValue(1, 0)))
            GalaxyAry.Add(New Galaxy("Method", KP_DoubleValue(1, 0)))
            GalaxyAry.Add(New Galaxy("VchCode", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("VchNo", KP_StringValue(Me.txtHeadVchno.TextBox1.Text)))
            GalaxyAry.Add(New Galaxy("VchType", KP_DoubleValue(Me.VchType, 0)))

            ' Each MasterName2Code call turns the text in a grid cell into a code, using the
            ' numeric argument shown.
            GalaxyAry.Add(New Galaxy("MasterCode2", KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Party).Value, 2, 0), 0)))
            GalaxyAry.Add(New Galaxy("MasterCode", KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemName).Value, 6, 0), 0)))

            ' MasterCode1 repeats the lookup used for MasterCode, so both columns hold the same
            ' item code.
            GalaxyAry.Add(New Galaxy("MasterCode1", KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemName).Value, 6, 0), 0)))

            GalaxyAry.Add(New Galaxy("MasterCode3", KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_MC).Value, 11, 0), 0)))
            ' The stored SrNo is one-based: grid row index 0 is saved as 1.
            GalaxyAry.Add(New Galaxy("SrNo", KP_DoubleValue(SrNo + 1, 0)))
            GalaxyAry.Add(New Galaxy("Dated", GlobalVariables.KP_DateQry(Me.txtDate1.TextBox1.Text, 0)))
            ' The due date comes from the row's own cell, while Dated comes from the header date
            ' box and is shared by every row.
            GalaxyAry.Add(New Galaxy("DueDated", GlobalVariables.KP_DateQry(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_DueDate).Value, 0)))
            GalaxyAry.Add(New Galaxy("JobID", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_RefNo).Value)))
            GalaxyAry.Add(New Galaxy("Para1", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param1).Value)))
            GalaxyAry.Add(New Galaxy("Para2", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param2).Value)))
            GalaxyAry.Add(New Galaxy("Para3", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param3).Value)))
            GalaxyAry.Add(New Galaxy("Para4", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param4).Value)))
            GalaxyAry.Add(New Galaxy("Para5", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Param5).Value)))
            GalaxyAry.Add(New Galaxy("V1", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_MQ).Value, 0)))
            ' V3 repeats the GrdTag_MQ value stored in V1, and V4 below repeats MainUnit from V2.
            GalaxyAry.Add(New Galaxy("V3", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_MQ).Value, 0)))
            GalaxyAry.Add(New Galaxy("V8", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_AQ).Value, 0)))
            GalaxyAry.Add(New Galaxy("V13", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_SQ).Value, 0)))
            GalaxyAry.Add(New Galaxy("V5", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Price).Value, 0)))
            GalaxyAry.Add(New Galaxy("V15", KP_DoubleValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Amt).Value, 0)))

            Dim MI As NewMasterService.udtMasterItem
            ' The unit and conversion fields below come from the item master for this row's item,
            ' not from the grid.
            MI = GlobalConstant.C_NMS.LoadItemMaster(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_ItemName).Value, 6, 0), "", False, 0, 9, Nothing, 0)
            GalaxyAry.Add(New Galaxy("V2", KP_DoubleValue(MI.MainUnit, 0)))
            GalaxyAry.Add(New Galaxy("V4", KP_DoubleValue(MI.MainUnit, 0)))
            GalaxyAry.Add(New Galaxy("V6", KP_DoubleValue(MI.AltConFact, 0)))
            GalaxyAry.Add(New Galaxy("V7", KP_DoubleValue(MI.AltConType, 0)))
            GalaxyAry.Add(New Galaxy("V9", KP_DoubleValue(MI.AltUnit, 0)))
            GalaxyAry.Add(New Galaxy("V11", KP_DoubleValue(MI.SubConFact, 0)))
            GalaxyAry.Add(New Galaxy("V12", KP_DoubleValue(MI.subConType, 0)))
            GalaxyAry.Add(New Galaxy("V14", KP_DoubleValue(MI.SubUnit, 0)))
            ' These columns are always written as zero for rows saved here.
            GalaxyAry.Add(New Galaxy("V10", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("V16", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("V17", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("V18", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("V19", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("V20", KP_DoubleValue(0, 0)))
            GalaxyAry.Add(New Galaxy("EnableParaBom", KP_DoubleValue(0, 0)))

            GalaxyAry.Add(New Galaxy("ProcessID", KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_Process).Value, 206, 0), 0)))
            GalaxyAry.Add(New Galaxy("TrackingID", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_TrackId).Value)))
            GalaxyAry.Add(New Galaxy("Remarks", KP_StringValue("")))
            GalaxyAry.Add(New Galaxy("OpnJobID", KP_StringValue(Me.KpGridW1.Grid.Rows(SrNo).Cells(GrdTag_JobCardNo).Value)))

            GalaxyAry.Add(New Galaxy("NepaliDate", KP_StringValue("")))
            GalaxyAry.Add(New Galaxy("NepaliFY", KP_StringValue("")))

            ' The column list and the value list are built by two loops over the same GalaxyAry in
            ' the same order, so the nth name lines up with the nth value. With two pairs the
            ' result reads " INSERT INTO VchJobDetails (RefCode,RecType) values ( a,b )".
            Query = " INSERT INTO VchJobDetails ("
            For j As Integer = 0 To GalaxyAry.Count - 1
                Dim gr As Galaxy = GalaxyAry(j)
                If j > 0 Then Query = Query & ","
                Query = Query & gr.ColumnName
            Next
            Query = Query & ") values ( "

            For j As Integer = 0 To GalaxyAry.Count - 1
                Dim gr As Galaxy = GalaxyAry(j)
                If j > 0 Then Query = Query & ","
                Query = Query & gr.ColumnValue
            Next
            Query = Query & " )"
            ' Each row's statement runs before the next row is read, so rows are written one at a
            ' time.
            GlobalConstant.C_EQ.RunSqlQueryExecute(Query, 1, 0, "")
        Next
    End Sub
End Class
