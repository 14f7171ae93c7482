' Loads the saved Excel import layout for the master chosen in ListMaster and sets which
' default-value pickers the form shows. The shared variable tempimportfilenum selects the import
' kind. That choice fixes the Type filter on ImportExcelFormat and the number passed with the
' master name to C_MS.MasterName2Code. The matching rows fill the caption/field grid and the path,
' row-range and sheet boxes, and their flag columns decide which parent group and unit boxes start
' filled. After loading, the handler sets OpnBalType and OpnBalType2 from the grid. It then fixes
' control visibility in three ordered passes, and each pass can undo the previous one, so the
' final state comes from the last pass that touches a control.
Imports ADODB
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Font
Imports CybeVia.NewGlobalConstant
Imports CybeVia.GlobalConstant
Imports CybeVia.ExtractDocument
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports CybeVia.ClsReportGeneration
Imports CybeVia.PdfGeneration

Partial Public Class frmImportExcelAccount
    Inherits System.Windows.Forms.Form

#Region "Item Master Grade Change"

    ''' <summary>
    ''' Runs on every text change of ListMaster. BlankGrid is called before any grid row is written,
    ''' so each change starts from whatever state BlankGrid leaves rather than layering onto the
    ''' previous master's rows.
    ''' </summary>
    Private Sub ListMaster_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListMaster.Text_Change
        Dim strsql As String
        strsql = ""

        Call BlankGrid()
        ' Each branch differs only in the Type value in the query, the number passed to
        ' MasterName2Code, and which flag columns it reads. A tempimportfilenum outside 1 to 7
        ' loads nothing and goes straight to the shared steps below.
        If tempimportfilenum = 1 Then

            ' The master code is concatenated straight into the SQL text, and "order by srno"
            ' keeps the grid rows in their saved sequence.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1 from ImportExcelFormat  where Type= " & 3 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1200, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            ' Record i is written to grid row i, so the grid must already have at least
            ' RecordCount rows. Path, StartingRow, EndingRow and SheetNo are rewritten on every
            ' pass, so if the records hold different values the last record's values remain.
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value
                    ' B1 decides whether a saved parent group applies. For example, B1 "0" hides
                    ' and clears the picker, while B1 "1" shows it with that record's ParentGroup.
                    ' Like the boxes above, the last record read decides.
                    If Val(Rs.Fields("B1").Value) = 0 Then
                        Label1.Visible = False
                        TxtParentGrp.Visible = False
                        TxtParentGrp.TextBox1.Text = ""
                    Else
                        Label1.Visible = True
                        TxtParentGrp.Visible = True
                        TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value
                    End If
                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
                TxtParentGrp.TextBox1.Text = ""
                TxtParentGrp.Visible = True
            End If
            ' The recordset is closed in every branch before the shared steps run.
            Rs.Close()
        ElseIf tempimportfilenum = 2 Then ' Item Master
            ' The item layout also reads T1 to T3 as default unit names and B2 to B4 as the flags
            ' that enable each one.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1,T1,T2,T3,B2,B3,B4 from ImportExcelFormat  where Type= " & 4 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1201, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value

                    If Val(Rs.Fields("B1").Value) = 0 Then
                        Label1.Visible = False
                        TxtParentGrp.Visible = False
                        TxtParentGrp.TextBox1.Text = ""
                    Else
                        Label1.Visible = True
                        TxtParentGrp.Visible = True
                        TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value
                    End If


                    ' B2 pairs with T1 for the main unit. Its label and box are hidden and cleared
                    ' when the flag is zero.
                    If Val(Rs.Fields("B2").Value) = 0 Then
                        Label8.Visible = False
                        txtUnit.Visible = False
                        txtUnit.TextBox1.Text = ""
                    Else
                        Label8.Visible = True
                        txtUnit.Visible = True
                        txtUnit.TextBox1.Text = Rs.Fields("T1").Value
                    End If

                    ' The alternate unit (B3 with T2) is filled only when ConfInventoryVij.AltUnit
                    ' is True. With a nonzero flag and AltUnit off, the controls keep whatever
                    ' state they had before this record.
                    If Val(Rs.Fields("B3").Value) = 0 Then
                        lblAltU.Visible = False
                        txtAltUnit.Visible = False
                        txtAltUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.AltUnit = True Then
                            txtAltUnit.Visible = True
                            lblAltU.Visible = True
                            txtAltUnit.TextBox1.Text = Rs.Fields("T2").Value
                        End If
                    End If

                    ' The sub unit follows the same pattern with B4, T3 and
                    ' ConfInventoryVij.SubUnit.
                    If Val(Rs.Fields("B4").Value) = 0 Then
                        lblSubU.Visible = False
                        txtSubUnit.Visible = False
                        txtSubUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.SubUnit = True Then
                            lblSubU.Visible = True
                            txtSubUnit.Visible = True
                            txtSubUnit.TextBox1.Text = Rs.Fields("T3").Value
                        End If
                    End If

                    Rs.MoveNext()
                Next
            Else
                ' With no saved layout, the unit boxes are cleared and shown. The alternate and
                ' sub unit boxes are touched only when their ConfInventoryVij switch is on.
                TxtPath.TextBox1.Text = ""
                TxtParentGrp.Visible = True

                txtUnit.Visible = True
                If ConfInventoryVij.AltUnit = True Then
                    txtAltUnit.Visible = True
                    txtAltUnit.TextBox1.Text = ""
                End If
                If ConfInventoryVij.SubUnit = True Then
                    txtSubUnit.Visible = True
                    txtSubUnit.TextBox1.Text = ""
                End If
                TxtParentGrp.TextBox1.Text = ""
                txtUnit.TextBox1.Text = ""
            End If
            Rs.Close()
        ElseIf tempimportfilenum = 6 Then ' Serviceable Grade
            ' This branch uses the same columns and Type 4 as the item branch but a different
            ' MasterName2Code argument. The parent group is shown and filled from ParentGroup
            ' without any B1 test.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1,T1,T2,T3,B2,B3,B4 from ImportExcelFormat  where Type= " & 4 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1805, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value

                    Label1.Visible = True
                    TxtParentGrp.Visible = True
                    TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value


                    If Val(Rs.Fields("B2").Value) = 0 Then
                        Label8.Visible = False
                        txtUnit.Visible = False
                        txtUnit.TextBox1.Text = ""
                    Else
                        Label8.Visible = True
                        txtUnit.Visible = True
                        txtUnit.TextBox1.Text = Rs.Fields("T1").Value
                    End If

                    If Val(Rs.Fields("B3").Value) = 0 Then
                        lblAltU.Visible = False
                        txtAltUnit.Visible = False
                        txtAltUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.AltUnit = True Then
                            txtAltUnit.Visible = True
                            lblAltU.Visible = True
                            txtAltUnit.TextBox1.Text = Rs.Fields("T2").Value
                        End If
                    End If

                    If Val(Rs.Fields("B4").Value) = 0 Then
                        lblSubU.Visible = False
                        txtSubUnit.Visible = False
                        txtSubUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.SubUnit = True Then
                            lblSubU.Visible = True
                            txtSubUnit.Visible = True
                            txtSubUnit.TextBox1.Text = Rs.Fields("T3").Value
                        End If
                    End If

                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
                ' Unlike the item branch, an empty result hides the parent group box here. The
                ' shared visibility steps below still override this.
                TxtParentGrp.Visible = False
                txtUnit.Visible = True
                If ConfInventoryVij.AltUnit = True Then
                    txtAltUnit.Visible = True
                    txtAltUnit.TextBox1.Text = ""
                End If
                If ConfInventoryVij.SubUnit = True Then
                    txtSubUnit.Visible = True
                    txtSubUnit.TextBox1.Text = ""
                End If
                TxtParentGrp.TextBox1.Text = ""
                txtUnit.TextBox1.Text = ""
            End If
            Rs.Close()
        ElseIf tempimportfilenum = 7 Then ' Units Number
            ' This branch matches the one above, with its own MasterName2Code argument. The parent
            ' group is again filled without a B1 test.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1,T1,T2,T3,B2,B3,B4 from ImportExcelFormat  where Type= " & 4 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1806, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value

                    Label1.Visible = True
                    TxtParentGrp.Visible = True
                    TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value


                    If Val(Rs.Fields("B2").Value) = 0 Then
                        Label8.Visible = False
                        txtUnit.Visible = False
                        txtUnit.TextBox1.Text = ""
                    Else
                        Label8.Visible = True
                        txtUnit.Visible = True
                        txtUnit.TextBox1.Text = Rs.Fields("T1").Value
                    End If

                    If Val(Rs.Fields("B3").Value) = 0 Then
                        lblAltU.Visible = False
                        txtAltUnit.Visible = False
                        txtAltUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.AltUnit = True Then
                            txtAltUnit.Visible = True
                            lblAltU.Visible = True
                            txtAltUnit.TextBox1.Text = Rs.Fields("T2").Value
                        End If
                    End If

                    If Val(Rs.Fields("B4").Value) = 0 Then
                        lblSubU.Visible = False
                        txtSubUnit.Visible = False
                        txtSubUnit.TextBox1.Text = ""
                    Else
                        If ConfInventoryVij.SubUnit = True Then
                            lblSubU.Visible = True
                            txtSubUnit.Visible = True
                            txtSubUnit.TextBox1.Text = Rs.Fields("T3").Value
                        End If
                    End If

                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
                TxtParentGrp.Visible = False
                txtUnit.Visible = True
                If ConfInventoryVij.AltUnit = True Then
                    txtAltUnit.Visible = True
                    txtAltUnit.TextBox1.Text = ""
                End If
                If ConfInventoryVij.SubUnit = True Then
                    txtSubUnit.Visible = True
                    txtSubUnit.TextBox1.Text = ""
                End If
                TxtParentGrp.TextBox1.Text = ""
                txtUnit.TextBox1.Text = ""
            End If


            Rs.Close()
        ElseIf tempimportfilenum = 3 Then ' Account Master
            ' Account layouts are stored under Type 5 and use only the B1 flag, so no unit
            ' defaults are read.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1 from ImportExcelFormat  where Type= " & 5 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1801, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value
                    If Val(Rs.Fields("B1").Value) = 0 Then
                        Label1.Visible = False
                        TxtParentGrp.Visible = False
                        TxtParentGrp.TextBox1.Text = ""
                    Else
                        Label1.Visible = True
                        TxtParentGrp.Visible = True
                        TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value
                    End If

                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
                TxtParentGrp.TextBox1.Text = ""
                TxtParentGrp.Visible = True
            End If
            Rs.Close()
        ElseIf tempimportfilenum = 4 Then 'Employee Master
            ' Employee layouts use Type 6 and the same B1 rule as accounts.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1 from ImportExcelFormat  where Type= " & 6 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1802, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value

                    If Val(Rs.Fields("B1").Value) = 0 Then
                        Label1.Visible = False
                        TxtParentGrp.Visible = False
                        TxtParentGrp.TextBox1.Text = ""
                    Else
                        Label1.Visible = True
                        TxtParentGrp.Visible = True
                        TxtParentGrp.TextBox1.Text = Rs.Fields("ParentGroup").Value
                    End If
                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
                TxtParentGrp.TextBox1.Text = ""
                TxtParentGrp.Visible = True
            End If
            Rs.Close()
        ElseIf tempimportfilenum = 5 Then 'Bom Details
            ' BOM layouts use Type 7 and read no flags, so the parent group box is never filled
            ' from the record. It is shown after the recordset closes whatever the result.
            strsql = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,ParentGroup,B1 from ImportExcelFormat  where Type= " & 7 & " and  MasterCode = " & C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1803, 0) & " order by srno "
            Dim Rs As New ADODB.Recordset
            Rs = C_EQ.RunSqlQueryReturn(strsql, 1)
            If Rs.RecordCount > 0 Then
                For i = 0 To Rs.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = Rs.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = Rs.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = Rs.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = Rs.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = Rs.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = Rs.Fields("SheetNo").Value
                    Rs.MoveNext()
                Next
            Else
                TxtPath.TextBox1.Text = ""
            End If
            Rs.Close()
            TxtParentGrp.Visible = True
        End If
        ' OpnBalType is reset before the scan, so it is True only when the current grid has an
        ' Opening_Balance_Type row. OpnBalType2 then holds that row's Excel field, and if the
        ' caption appears twice the later row wins. This scan covers every grid row, including
        ' blank ones past the mapped block.
        OpnBalType = False
        OpnBalType2 = ""
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Opening_Balance_Type" Then
                OpnBalType = True
                OpnBalType2 = KpGridW1.Grid.Rows(i).Cells(1).Value
            End If
        Next
        ' This starts the shared visibility pass. It forces the parent group and Label1 visible
        ' and hides the account group picker and Label12, overriding whatever the branches above
        ' set.
        TxtParentGrp.Visible = True
        Label1.Visible = True
        Label12.Visible = False
        AccParentGrp.Visible = False

        ' Kinds 2, 6 and 7 show the main unit box and Label8. The alternate and sub unit boxes and
        ' labels appear only when ConfInventoryVij allows them.
        If tempimportfilenum = 2 Or tempimportfilenum = 6 Or tempimportfilenum = 7 Then

            txtUnit.Visible = True
            If ConfInventoryVij.AltUnit = True Then
                txtAltUnit.Visible = True
                lblAltU.Visible = True
            End If
            If ConfInventoryVij.SubUnit = True Then
                txtSubUnit.Visible = True
                lblSubU.Visible = True
            End If
            Label8.Visible = True
        ElseIf tempimportfilenum = 1 Or tempimportfilenum = 3 Or tempimportfilenum = 4 Then
            txtUnit.Visible = False
            txtAltUnit.Visible = False
            txtSubUnit.Visible = False
            Label8.Visible = False
            lblAltU.Visible = False
            lblSubU.Visible = False
        ElseIf tempimportfilenum = 5 Then
            TxtParentGrp.Visible = True

            Label1.Visible = True
            txtUnit.Visible = False
            txtAltUnit.Visible = False
            txtSubUnit.Visible = False
            Label8.Visible = False
            lblAltU.Visible = False
            lblSubU.Visible = False
        End If

        ' The last pass stops at the first row whose caption is empty, since Len of Nothing or ""
        ' is 0. Mapped captions must therefore be contiguous from row 0. For example, with
        ' captions in rows 0 to 2 and row 3 blank, rows 4 onward are never checked.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit Sub
            End If
            ' A caption that is mapped to an Excel column hides the matching default picker.
            ' Within this loop a control is only ever hidden, except for the Item_Name case for
            ' kind 7 below.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Group" Then
                TxtParentGrp.Visible = False
            End If

            ' The Location caption hides the parent group picker only for kind 5. For other kinds
            ' it has no effect.
            If tempimportfilenum = 5 And KpGridW1.Grid.Rows(i).Cells(0).Value = "Location" Then
                TxtParentGrp.Visible = False
            End If

            ' Main_Unit hides the main unit box. Both Alternate_Unit and Alt_Unit spellings hide
            ' the alternate box.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Main_Unit" Then
                txtUnit.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Alternate_Unit" Or KpGridW1.Grid.Rows(i).Cells(0).Value = "Alt_Unit" Then
                txtAltUnit.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Sub_Unit" Then
                txtSubUnit.Visible = False
            End If


            ' Labels are hidden in separate checks on the same captions. A label's state can
            ' therefore differ from its box only where the checks differ, such as Under_Group
            ' below, which hides the box but leaves Label1 alone.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Group" Then
                Label1.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Main_Unit" Then
                Label8.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Alternate_Unit" Or KpGridW1.Grid.Rows(i).Cells(0).Value = "Alt_Unit" Then
                lblAltU.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Sub_Unit" Then
                lblSubU.Visible = False
            End If
            ' Under_Group hides only TxtParentGrp. Label1 stays as set earlier unless a Group row
            ' also exists.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Under_Group" Then
                TxtParentGrp.Visible = False
            End If
            ' For kind 7, row order decides the parent picker. If Group or Under_Group comes
            ' before Item_Name, the Item_Name row shows the picker again as an item-group list. If
            ' it comes after, that later row hides the picker again.
            If tempimportfilenum = 7 Then
                If KpGridW1.Grid.Rows(i).Cells(0).Value = "Item_Name" Then

                    ' ListLoadType and the label text are changed on the controls themselves, and
                    ' this handler does not set them back for other kinds or masters.
                    TxtParentGrp.ListLoadType = ListLoadType.ItemGrp
                    Label1.Text = "Item Group"
                    Label1.Visible = True
                    TxtParentGrp.Visible = True
                End If
                ' The account group picker is defaulted to the name for master code 116. It and
                ' Label12 are hidden before the grid scan, so they show only for this mapping.
                If KpGridW1.Grid.Rows(i).Cells(0).Value = "Party_Name" Then

                    AccParentGrp.ListLoadType = ListLoadType.AccountGrp
                    Label12.Text = "Account Group"
                    Label12.Visible = True
                    AccParentGrp.Visible = True
                    AccParentGrp.ListBox1.Text = C_MS.MasterCode2Name(116)
                    AccParentGrp.TextBox1.Text = C_MS.MasterCode2Name(116)
                End If

            End If


        Next
    End Sub

#End Region
End Class
