Partial Public Class frmImportExcelAccount
    Inherits Form

    ' Rows StartingRow to EndingRow (0 = until the first row whose first mapped column is blank) of the
    ' sheet in KpTextBox3, each read as caption -> cell text through the grid's caption/column pairs.
    Private Function ExcelRows() As List(Of Dictionary(Of String, String))
        Dim Rows As New List(Of Dictionary(Of String, String)), Map As New Dictionary(Of String, String)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            If Len(KpGridW1.Grid.Rows(i).Cells(1).Value) > 0 Then Map(Trim(KpGridW1.Grid.Rows(i).Cells(0).Value)) = Trim(KpGridW1.Grid.Rows(i).Cells(1).Value)
        Next
        If Map.Count = 0 Then Return Rows
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Wbk As Microsoft.Office.Interop.Excel.Workbook = App.Workbooks.Open(Trim(TxtPath.TextBox1.Text))
        Dim Sht As Microsoft.Office.Interop.Excel.Worksheet = Wbk.Worksheets(Trim(KpTextBox3.TextBox1.Text))
        Dim First As String = Map.Values.First(), LastRow As Long = Val(KpTextBox2.TextBox1.Text)
        Dim R As Long = Val(KpTextBox1.TextBox1.Text)
        Do While (LastRow > 0 AndAlso R <= LastRow) OrElse (LastRow = 0 AndAlso Len(Trim(CStr(If(Sht.Range(First & R).Value, "")))) > 0)
            Dim Row As New Dictionary(Of String, String)
            For Each K In Map.Keys
                Row(K) = Trim(CStr(If(Sht.Range(Map(K) & R).Value, "")))
            Next
            Rows.Add(Row)
            R += 1
        Loop
        App.Quit()
        Return Rows
    End Function

    Private Shared Function Fld(Row As Dictionary(Of String, String), ParamArray Captions() As String) As String
        For Each C In Captions
            If Row.ContainsKey(C) AndAlso Len(Row(C)) > 0 Then Return Row(C)
        Next
        Return ""
    End Function

    Private Sub ImportDone(Count As Integer)
        My.Forms.frmMsgOk.MsgImg.Image = My.Resources.smile
        My.Forms.frmMsgOk.lblTitle.Text = "Import"
        My.Forms.frmMsgOk.lblMsg.Text = Count & " Row(s) Imported."
        My.Forms.frmMsgOk.ShowDialog(Me)
        My.Forms.frmMsgOk.Dispose()
    End Sub

    ' Accounts: the name under its group ("Group"/"Under_Group" column, else the group picker), created
    ' when missing; names already in the masters are skipped.
    Private Sub ImportAccountMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Account_Name", "Party_Name")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 2, 0) <> 0 Then Continue For
            Dim Grp As String = Fld(Row, "Group", "Under_Group")
            If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            If Grp <> "" AndAlso C_MS.MasterName2Code(Grp, 1, 0) = 0 Then CreateAccGrp(Grp)
            CreateAccMaster(Nm, Grp) : N += 1
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportItemMasterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Item_Name", "Name")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 6, 0) <> 0 Then Continue For
            Dim Grp As String = Fld(Row, "Group", "Under_Group") : If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            Dim MU As String = Fld(Row, "Main_Unit") : If MU = "" Then MU = txtUnit.TextBox1.Text
            Dim AU As String = Fld(Row, "Alternate_Unit", "Alt_Unit") : If AU = "" Then AU = If(txtAltUnit.TextBox1.Text <> "", txtAltUnit.TextBox1.Text, MU)
            Dim SU As String = Fld(Row, "Sub_Unit") : If SU = "" Then SU = If(txtSubUnit.TextBox1.Text <> "", txtSubUnit.TextBox1.Text, AU)
            If Grp <> "" AndAlso C_MS.MasterName2Code(Grp, 5, 0) = 0 Then CreateItmGrp(Grp)
            For Each U In {MU, AU, SU}
                If U <> "" AndAlso C_MS.MasterName2Code(U, 8, 0) = 0 Then CreateUnit(U)
            Next
            CreateItemMaster(Nm, Grp, MU, AU, SU, Val(Fld(Row, "Main_Qty")), Val(Fld(Row, "Alt_Qty")), Val(Fld(Row, "Sub_Qty"))) : N += 1
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportAccountGrpMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Group_Name", "Group")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 1, 0) <> 0 Then Continue For
            CreateAccGrp(Nm) : N += 1
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportItemGrpMasterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Group_Name", "Group")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 5, 0) <> 0 Then Continue For
            CreateItmGrp(Nm) : N += 1
        Next
        ImportDone(N)
    End Sub

    ' Predefined parameters, numbered in sheet order, under the item group of the row or the picker.
    Private Sub ImportItemParameterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Parameter", "Parameter_Name", "Name")
            If Nm = "" Then Continue For
            Dim Grp As String = Fld(Row, "Group", "Location") : If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            N += 1
            AddPredefineParameter(Nm, N, Fld(Row, "HSN_Code", "HSNCode", "HSN"), C_MS.MasterName2Code(Grp, 5, 0))
        Next
        ImportDone(N)
    End Sub
End Class
