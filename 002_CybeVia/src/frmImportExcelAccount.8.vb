' Holds helpers for the Excel account import that create account, item and process master records
' and read next serial numbers from the database. Each Create method returns early on a blank or
' whitespace name. Otherwise it fills a new GlobalConstant.MasterDetails with the trimmed name as
' both Name and PrintName, codes resolved by C_MS.MasterName2Code, and fixed field values. It then
' hands the record to SaveAllMaster with a per-kind number (2, 6 or 206) and CurrentUser. The
' numbering helpers run SQL through C_EQ and fall back to 1 when no usable row comes back.
Partial Public Class frmImportExcelAccount
    Inherits Form

    Private Sub CreateAccMaster(AccountName As String, AccountGrp As String)
        If Len(Trim(AccountName)) = 0 Then Exit Sub
        Dim theMasterDetails As New GlobalConstant.MasterDetails
        theMasterDetails.AliasName = ""
        theMasterDetails.Name = Trim(AccountName)
        theMasterDetails.PrintName = Trim(AccountName)
        ' In VB a string compared with Nothing also matches an empty string, so a missing or blank
        ' group falls back to the fixed parent code 116 rather than a lookup.
        If AccountGrp = Nothing Or Len(Trim(AccountGrp)) = 0 Then
            theMasterDetails.ParentGrp = 116
        Else
            Dim GrpCode As Long = 0
            theMasterDetails.ParentGrp = C_MS.MasterName2Code(AccountGrp, 1, GrpCode)
        End If
        Dim CNTCode As Long = 0
        ' The company's country is resolved once with lookup kind 55 and copied into V15, V20 and
        ' V23, so all four fields hold the same code.
        theMasterDetails.V2 = C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.Country, 55, CNTCode)
        theMasterDetails.V15 = theMasterDetails.V2
        theMasterDetails.V20 = theMasterDetails.V2
        theMasterDetails.V23 = theMasterDetails.V2
        Dim StCode As Long = 0
        ' The company's state is resolved the same way with kind 56 and copied into V14, V19 and
        ' V22.
        theMasterDetails.V10 = C_MS.MasterName2Code(NewGlobalConstant.CompanyInfoIxdatix.State, 56, StCode)
        theMasterDetails.V14 = theMasterDetails.V10
        theMasterDetails.V19 = theMasterDetails.V10
        theMasterDetails.V22 = theMasterDetails.V10
        theMasterDetails.V6 = 1
        theMasterDetails.V8 = 1
        theMasterDetails.V11 = 25
        theMasterDetails.V18 = 1284
        theMasterDetails.V21 = 1284
        theMasterDetails.V25 = 14 ' PLACE SUPPLY
        theMasterDetails.V29 = 1
        theMasterDetails.V30 = 403
        theMasterDetails.V33 = -1
        theMasterDetails.V34 = 1281
        theMasterDetails.V35 = 1281
        theMasterDetails.V36 = 2

        theMasterDetails.V52 = -1
        theMasterDetails.V53 = -1

        theMasterDetails.V60 = 3
        theMasterDetails.V61 = 3
        theMasterDetails.V62 = 3
        theMasterDetails.V63 = 3
        theMasterDetails.V65 = 3
        ' The financial-year start is stored as dd-MM-yyyy text and reused for T91 and T93, while
        ' T92 is left empty.
        theMasterDetails.T90 = Format(NewGlobalConstant.CompanyInfoIxdatix.FYBegin, "dd-MM-yyyy").ToString
        theMasterDetails.T91 = theMasterDetails.T90
        theMasterDetails.T92 = ""
        theMasterDetails.T93 = theMasterDetails.T90

        theMasterDetails.G2 = 1
        SaveAllMaster(theMasterDetails, 2, CurrentUser)
    End Sub
    Private Sub CreateItemMaster(ItemName As String, ItemGrp As String, MU As String, AU As String, SU As String, Main_Qty As Double, Alt_Qty As Double, Sub_Qty As Double)
        If Len(Trim(ItemName)) = 0 Then Exit Sub
        Dim theMasterDetails As New GlobalConstant.MasterDetails
        theMasterDetails.AliasName = ""
        theMasterDetails.Name = Trim(ItemName)
        theMasterDetails.PrintName = Trim(ItemName)
        Dim GrpCode As Long = 0
        theMasterDetails.ParentGrp = C_MS.MasterName2Code(ItemGrp, 5, GrpCode)
        Dim MUCode As Long = 0
        theMasterDetails.V1 = C_MS.MasterName2Code(MU, 8, MUCode)
        Dim AUCode As Long = 0
        theMasterDetails.V4 = C_MS.MasterName2Code(AU, 8, AUCode)
        ' V5 is the ratio of alternate to main quantity. For example, Main_Qty 10 and Alt_Qty 120
        ' give 12. When the two units match, or Main_Qty is not positive, it is 1, which also
        ' avoids dividing by zero.
        If MU = AU Then
            theMasterDetails.V5 = 1
        Else
            If Main_Qty > 0 Then theMasterDetails.V5 = (Alt_Qty / Main_Qty) Else theMasterDetails.V5 = 1
        End If

        ' When the alternate and sub units are the same but differ from the main unit, V9 reuses
        ' V5. Otherwise it is Alt_Qty / Sub_Qty, so Alt_Qty 120 and Sub_Qty 4 give 30, with 1 when
        ' Sub_Qty is not positive.
        If MU <> AU And AU = SU Then
            theMasterDetails.V9 = theMasterDetails.V5
        Else
            If Sub_Qty > 0 Then theMasterDetails.V9 = (Alt_Qty / Sub_Qty) Else theMasterDetails.V9 = 1
        End If
        Dim SUCode As Long = 0
        theMasterDetails.V8 = C_MS.MasterName2Code(SU, 8, SUCode)

        theMasterDetails.V34 = 4
        theMasterDetails.V35 = 5
        theMasterDetails.V36 = 201
        theMasterDetails.V40 = 403
        theMasterDetails.V46 = 1283
        theMasterDetails.V47 = 1283

        theMasterDetails.T6 = "0.00"
        theMasterDetails.T7 = "0.00"
        theMasterDetails.T8 = "0.00"
        theMasterDetails.T9 = "0.00"
        theMasterDetails.T79 = "0"
        theMasterDetails.T80 = "0"
        theMasterDetails.T81 = "0"
        theMasterDetails.T82 = "-1"
        theMasterDetails.T83 = "-1"
        theMasterDetails.T84 = "0"

        theMasterDetails.B6 = 0.0
        theMasterDetails.B18 = -1
        theMasterDetails.G2 = 1
        SaveAllMaster(theMasterDetails, 6, CurrentUser)
    End Sub
    Private Sub CreateProcessMaster(ProcessName As String)
        If Len(Trim(ProcessName)) = 0 Then Exit Sub
        Dim theMasterDetails As New GlobalConstant.MasterDetails
        theMasterDetails.AliasName = ""
        theMasterDetails.Name = Trim(ProcessName)
        theMasterDetails.PrintName = Trim(ProcessName)
        theMasterDetails.ParentGrp = 1446
        theMasterDetails.V1 = 1
        theMasterDetails.V3 = 201
        theMasterDetails.V4 = 1451
        SaveAllMaster(theMasterDetails, 206, CurrentUser)
    End Sub
    ''' <summary>
    ''' Returns one more than the highest RefCode in OpenJobCardRef. An empty table makes MAX return
    ''' NULL, which leaves the result at 1.
    ''' </summary>
    Private Function GetMaxRefcode() As Long
        Dim sSql As String
        sSql = "select max(RefCode) as vcode from OpenJobCardRef "
        Dim RS As ADODB.Recordset = New ADODB.Recordset
        RS = C_EQ.RunSqlQueryReturn(sSql, 1)
        GetMaxRefcode = 1
        If RS.RecordCount > 0 Then
            If Not (IsDBNull(RS.Fields("vcode").Value)) Then
                GetMaxRefcode = RS.Fields("vcode").Value + 1
            End If
        End If
    End Function
    Private Sub AddPredefineParameter(Parameter As String, srno As Integer, HSNNo As String, grp As Long)
        If Len(Trim(Parameter)) = 0 Then Exit Sub
        ' Any rows already stored under the code from ParaMaxCode are deleted before the insert,
        ' so repeated calls replace rather than duplicate. A zero code skips the delete.
        Dim MasterCode As Long = C_MS.ParaMaxCode()
        If MasterCode <> 0 Then C_EQ.RunSqlQueryExecute("Delete from  PreDefineParameter where MasterCode = " & MasterCode, 1, 0, "")
        ' Single quotes in the parameter text and HSN number are doubled so they stay inside the
        ' SQL string literals.
        C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & MasterCode & "," & srno & "," & grp & ",'" & Replace(Parameter, "'", "''") & "',''," & False & " ,0," & False & ",0,'" & Replace(HSNNo, "'", "''") & "')", 1, 0, "")
    End Sub
    Private Function ParameterMaxNo(ItemCode As Long) As Integer
        ParameterMaxNo = 1
        Dim RS As ADODB.Recordset = New ADODB.Recordset
        ' Takes the highest Srno among the item's rows with vchcode 0 and adds one, so an existing
        ' 3 yields 4. With no rows the result stays 1.
        RS = C_EQ.RunSqlQueryReturn("select top 1 Srno from ItemParameterDetails where ItemCode=" & ItemCode & " and vchcode=0 order by Srno desc", 1)
        If RS.RecordCount > 0 Then ParameterMaxNo = RS.Fields("Srno").Value + 1
    End Function

    Private Sub frmImportExcelAccount_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged

    End Sub
End Class
