' Saves one grid row of item references into the VchItemRef table and handles a few small form
' events. UpdateRowSetting first makes sure a row keyed by serial number and item code exists,
' inserting one with Method 1 if it is missing. It then gathers column and value pairs from the
' grid cells and form-level fields, writes them in a single UPDATE limited to Method 1, and
' recalculates the grid. The reference list pair hides itself when its text box loses focus, and
' the form centres itself on the primary screen when shown.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class frmVchItemRefJobID
    Inherits System.Windows.Forms.Form

#Region "Global Variable for Source"

#End Region

    ''' <summary>
    ''' GridRowIndex serves both as the SrNo stored in the table and as the index of the grid row
    ''' whose cells are read.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Int32)
        Dim RowIdx As Int32

        Dim SQLValueList As List(Of NewGlobalConstant.Galaxy)
        Dim Para1, Para2, Para3, Para4, Para5 As String
        Dim rs As New Recordset, SQL As String

        ' The lookup filters on SrNo and ItemCode only, while the UPDATE further down also
        ' requires Method = 1.
        rs = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("Select * from VchItemRef where srno = " & GridRowIndex & " and ItemCode  = " & ItemMasterCode, 1)
        SQL = ""
        RowIdx = GridRowIndex

        ' With no matching row, a row with Method 1 is inserted so that the final UPDATE has a row
        ' to change.
        If rs.RecordCount = 0 Then
            SQL = "Insert into  VchItemRef (SrNo,ItemCode,Method) VALUES "
            SQL = SQL & " (" & RowIdx & "," & ItemMasterCode & ",1  )"
            rs = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQL, 1)
        End If



        SQLValueList = New List(Of NewGlobalConstant.Galaxy)
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Vchcode", Vchcode))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("SrNo", KP_LongValue(RowIdx)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_RefNo).Value)))
        ' An empty ItemSrno cell is written back into the grid as -1, so the saved value and the
        ' visible cell agree.
        If Len(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_ItemSrno).Value) = 0 Then KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_ItemSrno).Value = -1
        SQLValueList.Add(New NewGlobalConstant.Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_ItemSrno).Value)))
        ' A RefCode that is zero, non-numeric or Nothing is reset to 0 in the grid before it is
        ' read.
        If Val(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_RefCode).Value) = 0 Or KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_RefCode).Value = Nothing Then KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_RefCode).Value = 0
        SQLValueList.Add(New NewGlobalConstant.Galaxy("RefCode", KP_LongValue(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_RefCode).Value)))

        SQLValueList.Add(New NewGlobalConstant.Galaxy("Method", tmpMethod))
        ' The RecType conditions never overlap for a given Vchtype, so at most one RecType pair is
        ' added. For example, Vchtype 11 gives 6 when MIRecType is 0, 16 when it is 16, and 3 for
        ' any other nonzero value. Vchtypes not listed here leave RecType unchanged.
        If Vchtype = 26 Or Vchtype = 27 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 5))

        If Vchtype = 12 Or Vchtype = 13 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 4))
        If Vchtype = 4 And MIRecType = 0 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 7))
        If Vchtype = 11 And MIRecType = 0 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 6))
        If Vchtype = 11 And MIRecType = 16 Then
            SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 16))
        ElseIf Vchtype = 4 And MIRecType = 17 Then
            SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 17))
        ElseIf (Vchtype = 4 Or Vchtype = 11) And (MIRecType <> 0) Then
            SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 3))
        End If

        If Vchtype = 9 Or Vchtype = 2 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 1))
        If Vchtype = 32 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 15))
        If Vchtype = 31 Then SQLValueList.Add(New NewGlobalConstant.Galaxy("RecType", 10))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("VchType", Vchtype))

        SQLValueList.Add(New NewGlobalConstant.Galaxy("PartyCode", PartyCode))

        SQLValueList.Add(New NewGlobalConstant.Galaxy("ItemCode", ItemMasterCode))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("MCCode", MCCode))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("BinCode", BinCode))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("RefGrp", 0))
        ' The three quantities are stored with their sign flipped, so a grid MainQty of 5 is saved
        ' as -5. Amount keeps its sign.
        SQLValueList.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_MainQty).Value * (-1), 0)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_AltQty).Value * (-1), 0)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_SubQty).Value * (-1), 0)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Amount).Value, 0)))
        Para1 = KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Param1).Value
        Para2 = KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Param2).Value
        Para3 = KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Param3).Value
        Para4 = KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Param4).Value
        Para5 = KpGridW1.Grid.Rows.Item(RowIdx).Cells(GrdTag_Param5).Value

        ' The item group's configuration decides how many parameters are checked (SrNo) and which
        ' ones are predefined. Each predefined parameter has its grid name converted to a master
        ' code and given a fixed prefix. Iterations past index 4 match no branch and change
        ' nothing.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        For I As Integer = 0 To ConfigParam.SrNo - 1
            If I = 0 And ConfigParam.Predefine1 = 1 Then
                Para1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para1, 1, 0, ItemGrpCode)
            ElseIf I = 1 And ConfigParam.Predefine2 = 1 Then
                Para2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para2, 2, 0, ItemGrpCode)
            ElseIf I = 2 And ConfigParam.Predefine3 = 1 Then
                Para3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para3, 3, 0, ItemGrpCode)
            ElseIf I = 3 And ConfigParam.Predefine4 = 1 Then
                Para4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para4, 4, 0, ItemGrpCode)
            ElseIf I = 4 And ConfigParam.Predefine5 = 1 Then
                Para5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Para5, 5, 0, ItemGrpCode)
            End If
        Next

        SQLValueList.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
        ' Dates are formatted as dd-MMM-yyyy inside # delimiters. DueDate and MfgDate both come
        ' from the same grid date cell, and CDate raises an error if that cell cannot be converted
        ' to a date.
        SQLValueList.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(Dated, "dd-MMM-yyyy") & "#"))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("DueDate", "#" & Format(CDate(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        SQLValueList.Add(New NewGlobalConstant.Galaxy("MfgDate", "#" & Format(CDate(KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))


        SQL = ""
        SQL = SQL & "UPDATE VchItemRef set "
        ' The SET clause joins the pairs with commas and inserts each value unchanged. Every
        ' ColumnValue must therefore already be a complete SQL literal, as the #-wrapped dates
        ' are.
        For I As Integer = 0 To SQLValueList.Count - 1
            If I > 0 Then SQL = SQL & ","
            SQL = SQL & SQLValueList.Item(I).ColumnName & " = " & SQLValueList.Item(I).ColumnValue
        Next
        SQL = SQL & " where SrNo = " & RowIdx & " and ItemCode =  " & ItemMasterCode & " and Method = 1 "

        GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQL, 1)
        ' The grid is recalculated only after the UPDATE has been executed.
        RecalculateGrid()
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub


    Private Sub txtReference_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    ''' <summary>
    ''' The text box and its list are hidden together, so the list never stays open without its
    ''' input box.
    ''' </summary>
    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus

        txtRefList.Visible = False
        RefList.Visible = False

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Centres the form on the primary screen's working area. For example, a width of 1920 and
        ' a form width of 800 give x = 560, whichever screen the form was on.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))

    End Sub
End Class
