' Builds a short text summary of a master record from up to three configured detail fields, and
' separately places a KPListBoxInfo on a form. ListView_Info uses the account settings
' (ConfAccMasterOpnFldVij) when MasterType is 2 and the item settings (ConfItmMasterOpnFldVij)
' when it is 6. For each configured field it calls ListView_Info_InfoDetails. That function turns
' the field's display label into a query on Master1 for the row whose code is MasterCode, and
' returns the first column padded to the field's width. The padded pieces are joined with single
' spaces, so each piece takes at least its configured width. ControlInfo does not depend on the
' other two methods.
Imports ADODB

Module UserControlInfo

    ''' <summary>
    ''' Each call creates a new KPListBoxInfo at the given Top/Left on form f. Nothing here removes
    ''' one added by an earlier call. The ByRef arguments are only read, never written back.
    ''' </summary>
    Sub ControlInfo(ByRef f As Form, ByRef ControlTop As Integer, ByRef ControlLeft As Integer)

        Dim ListViewInfoClass As New KPListBoxInfo
        ListViewInfoClass.Top = ControlTop
        ListViewInfoClass.Left = ControlLeft
        ' Parent is set before BringToFront because BringToFront only reorders a control among its
        ' parent's controls, so it would not lift the instance above the form's other controls if
        ' called first.
        ListViewInfoClass.Parent = f
        ListViewInfoClass.BringToFront()

    End Sub

    ''' <summary>
    ''' Returns "" when the matching enable flag is off, when MasterType is neither 2 nor 6, or when
    ''' the configured field count is not 1, 2 or 3. Otherwise it returns the space-joined padded
    ''' values of the first N configured fields, in order Field1, Field2, Field3.
    ''' </summary>
    Function ListView_Info(ByRef MasterCode As Long, ByRef MasterType As Long) As String

        ListView_Info = ""
        Dim InfoText As String
        Dim Height As Integer
        Dim Height1 As Integer
        InfoText = ""
        ' InfoText collects the display text of the configured details.
        If ConfAccMasterOpnFldVij.ConfigMasterAccEnableAdditionField = True And MasterType = 2 Then
            Height = 50
            ' The three count checks are separate Ifs on the same value, so exactly one runs for a
            ' count of 1 to 3. Each one rebuilds InfoText from Field1 rather than appending to an
            ' earlier result.
            If ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 1 Then
                ' If the single field has no value, ListView_Info_InfoDetails returns Nothing, so
                ' InfoText and the function result become Nothing rather than "".
                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField1, ConfAccMasterOpnFldVij.ConfigMasterAccField1Width)

            End If
            If ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 2 Then

                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField1, ConfAccMasterOpnFldVij.ConfigMasterAccField1Width)
                ' String + treats Nothing as empty, so a missing field still leaves its separator.
                ' For example, Field1 "Ravi" with width 6 and a missing Field2 gives "Ravi   "
                ' (four letters, two pad spaces, one separator).
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField2, ConfAccMasterOpnFldVij.ConfigMasterAccField2Width)


            End If
            If ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 3 Then

                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField1, ConfAccMasterOpnFldVij.ConfigMasterAccField1Width)
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField2, ConfAccMasterOpnFldVij.ConfigMasterAccField2Width)
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfAccMasterOpnFldVij.ConfigMasterAccField3, ConfAccMasterOpnFldVij.ConfigMasterAccField3Width)

            End If
        End If
        ' The account and item blocks both assign InfoText, but a single MasterType can satisfy
        ' at most one of them.
        If ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField = True And MasterType = 6 Then
            Height1 = 50
            ' Same rules as the account block, but with the item settings, which apply only when
            ' MasterType is 6.
            If ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 1 Then

                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField1, ConfItmMasterOpnFldVij.ConfigMasterItmField1Width)

            End If
            If ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 2 Then

                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField1, ConfItmMasterOpnFldVij.ConfigMasterItmField1Width)
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField2, ConfItmMasterOpnFldVij.ConfigMasterItmField2Width)


            End If
            If ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 3 Then

                InfoText = ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField1, ConfItmMasterOpnFldVij.ConfigMasterItmField1Width)
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField2, ConfItmMasterOpnFldVij.ConfigMasterItmField2Width)
                InfoText = InfoText + " " + ListView_Info_InfoDetails(MasterCode, MasterType, ConfItmMasterOpnFldVij.ConfigMasterItmField3, ConfItmMasterOpnFldVij.ConfigMasterItmField3Width)
            End If
        End If

        ' Both blocks assign only InfoText, so its initial "" is returned when neither block
        ' applies.
        ListView_Info = InfoText
    End Function
    ''' <summary>
    ''' Looks up one detail of the Master1 row whose code is MasterCode. FieldTypeName must equal
    ''' one of the labels below. The first column of the first returned row is converted to text and
    ''' right-padded with spaces to FieldTypeWidth. The function returns Nothing when the label is
    ''' unknown, no row comes back, or the value is DBNull.
    ''' </summary>
    Function ListView_Info_InfoDetails(ByRef MasterCode As Long, ByRef MasterType As Long, ByRef FieldTypeName As String, ByRef FieldTypeWidth As Integer) As String

        Dim rsData As ADODB.Recordset
        rsData = New ADODB.Recordset
        rsData.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim strSqlQuery As String
        strSqlQuery = ""
        ' The same label always maps to the same column whether the caller is in the account or
        ' item branch. Only which labels the configuration offers differs between the two.
        Select Case FieldTypeName
            Case "Mobile No."
                strSqlQuery = "select T18 from Master1 where code = " & MasterCode
            Case "Group"
                ' Group resolves the name of the parent row: the subquery reads ParentGrp from the
                ' record, and the outer query returns that row's Name.
                strSqlQuery = "select [Name] from Master1 as M where M.code =  (select ParentGrp from Master1 where code = " & MasterCode & " )"
            Case "Name or Alias"
                ' Two columns are selected here, but only Fields(0), the Name, is ever read below,
                ' so Alias never reaches the result.
                strSqlQuery = "select [Name],[Alias] from Master1 where code = " & MasterCode
            Case "Print Name"
                strSqlQuery = "select [PrintName] from Master1 where code = " & MasterCode
            Case "Address Line1"
                strSqlQuery = "select T2 from Master1 where code = " & MasterCode
            Case "Address Line2"
                strSqlQuery = "select T3 from Master1 where code = " & MasterCode
            Case "Address Line3"
                strSqlQuery = "select T4 from Master1 where code = " & MasterCode
            Case "Address Line4"
                strSqlQuery = "select T5 from Master1 where code = " & MasterCode
            Case "City"
                ' City, Bank Name and Tax Category follow a link the same way: the inner query
                ' reads V18, V37 or V40 from the record, and the outer query returns the Name of
                ' the row that value points to.
                strSqlQuery = "select [name] from Master1 where code in(Select V18 from master1 where code= " & MasterCode & ")"
            Case "Date Of Birth"
                strSqlQuery = "select T90 from Master1 where code= " & MasterCode & ""
            Case "Date Of Anniversary"
                strSqlQuery = "select T91 from Master1 where  code= " & MasterCode & ""
            Case "GST Number"
                strSqlQuery = "select T10 from Master1 where  code= " & MasterCode & ""
            Case "PAN Number"
                strSqlQuery = "select T12 from Master1 where  code= " & MasterCode & ""
            Case "Adhar Number"
                ' T1 is also the column used for "Description 1". Likewise T2 to T4 serve both
                ' address lines and descriptions, and T5 serves both "Address Line4" and "HSN
                ' Code".
                strSqlQuery = "select T1 from Master1 where  code= " & MasterCode & ""
            Case "Bank Name"
                strSqlQuery = "select Name from Master1 where Code in(Select V37 from master1 where  code= " & MasterCode & ")"
            Case "Current Balance"
                ' v24 is also read for "Purchase Price Sub Unit". SQL Server treats column names
                ' without regard to case by default, so both labels normally yield the same value.
                strSqlQuery = "select v24 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field1"
                strSqlQuery = "select t51 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field2"
                strSqlQuery = "select t52 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field3"
                strSqlQuery = "select t53 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field4"
                strSqlQuery = "select t54 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field5"
                strSqlQuery = "select t55 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field6"
                strSqlQuery = "select t56 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field7"
                strSqlQuery = "select t57 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field8"
                strSqlQuery = "select t58 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field9"
                strSqlQuery = "select t59 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field10"
                strSqlQuery = "select t60 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field11"
                strSqlQuery = "select t61 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field12"
                strSqlQuery = "select t62 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field13"
                strSqlQuery = "select t63 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field14"
                strSqlQuery = "select t64 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field15"
                strSqlQuery = "select t65 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field16"
                strSqlQuery = "select t66 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field17"
                strSqlQuery = "select t67 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field18"
                strSqlQuery = "select t68 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field19"
                strSqlQuery = "select t69 from Master1 where  code= " & MasterCode & ""
            Case "Optional Field20"
                strSqlQuery = "select t70 from Master1 where  code= " & MasterCode & ""
            Case "Tax Category"
                strSqlQuery = "select Name from Master1 where Code in(Select V40 from master1 where  code= " & MasterCode & ")"
            Case "HSN Code"
                strSqlQuery = "select T5 from Master1 where  code= " & MasterCode & ""
            Case "Current Stock Main Unit"
                strSqlQuery = "select V2 from Master1 where  code= " & MasterCode & ""
            Case "Current Stock Alt Unit"
                strSqlQuery = "select V7 from Master1 where  code= " & MasterCode & ""
            Case "Current Stock Sub Unit"
                strSqlQuery = "select V11 from Master1 where  code= " & MasterCode & ""
            Case "Sale Price Main Unit"
                strSqlQuery = "select V19 from Master1 where  code= " & MasterCode & ""
            Case "Sale Price Alt Unit"
                strSqlQuery = "select V20 from Master1 where  code= " & MasterCode & ""
            Case "Sale Price Sub Unit"
                strSqlQuery = "select V21 from Master1 where  code= " & MasterCode & ""
            Case "Purchase Price Main Unit"
                strSqlQuery = "select V22 from Master1 where  code= " & MasterCode & ""
            Case "Purchase Price Alt Unit"
                strSqlQuery = "select V23 from Master1 where  code= " & MasterCode & ""
            Case "Purchase Price Sub Unit"
                strSqlQuery = "select V24 from Master1 where  code= " & MasterCode & ""
            Case "MRP Main Unit"
                strSqlQuery = "select V25 from Master1 where  code= " & MasterCode & ""
            Case "MRP Alt Unit"
                strSqlQuery = "select V26 from Master1 where  code= " & MasterCode & ""
            Case "MRP Sub Unit"
                strSqlQuery = "select V27 from Master1 where  code= " & MasterCode & ""
            Case "Min Sale Price Main Unit"
                strSqlQuery = "select V28 from Master1 where  code= " & MasterCode & ""
            Case "Min Sale Price Alt Unit"
                strSqlQuery = "select V29 from Master1 where  code= " & MasterCode & ""
            Case "Min Sale Price Sub Unit"
                strSqlQuery = "select V30 from Master1 where  code= " & MasterCode & ""
            Case "Description 1"
                strSqlQuery = "select T1 from Master1 where  code= " & MasterCode & ""
            Case "Description 2"
                strSqlQuery = "select T2 from Master1 where  code= " & MasterCode & ""
            Case "Description 3"
                strSqlQuery = "select T3 from Master1 where  code= " & MasterCode & ""
            Case "Description 4"
                strSqlQuery = "select T4 from Master1 where  code= " & MasterCode & ""
            Case "Description 5"
                strSqlQuery = "select T71 from Master1 where  code= " & MasterCode & ""
            Case "Description 6"
                strSqlQuery = "select T72 from Master1 where  code= " & MasterCode & ""
            Case "Description 7"
                strSqlQuery = "select T73 from Master1 where  code= " & MasterCode & ""
            Case "Description 8"
                strSqlQuery = "select T74 from Master1 where  code= " & MasterCode & ""
            Case "Description 9"
                strSqlQuery = "select T75 from Master1 where  code= " & MasterCode & ""
            Case "Description 10"
                strSqlQuery = "select T76 from Master1 where  code= " & MasterCode & ""

        End Select


        ' An unknown label leaves the query empty, so no database call is made and the function
        ' returns Nothing.
        If (strSqlQuery <> "") Then
            rsData = C_EQ.RunSqlQueryReturn(strSqlQuery, 1)
            ' Only the first row and first column are used. A code that matches no row gives
            ' RecordCount 0 and leaves the result as Nothing.
            If rsData.RecordCount > 0 Then
                If Not IsDBNull(rsData.Fields(0).Value) Then
                    ' PadRight only lengthens and never truncates. "Delhi" with width 8 becomes
                    ' "Delhi   ", while a 12-character value with width 8 stays 12 characters
                    ' long. A negative width makes PadRight throw ArgumentOutOfRangeException.
                    ListView_Info_InfoDetails = CStr(rsData.Fields(0).Value).PadRight(FieldTypeWidth, " ")
                End If
            End If
            ' The recordset is closed on every path that ran a query, including when no row or a
            ' DBNull value was found.
            rsData.Close()
        End If
    End Function

End Module
