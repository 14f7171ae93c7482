' Builds the approval-configuration screen and fills its grid from the UserApprovalConfig table.
' The Load handler sizes and colours the form, fills the pick lists, and defines, sizes and hides
' the grid columns. It then writes one grid row per stored record, turning numeric codes and
' semicolon-separated user codes into display text. MasterVchApprovalType decides the mode
' throughout: 1 lists master types (Accounts, Items), and 2 lists voucher types, some of which
' depend on inventory configuration flags. Hidden columns keep the raw codes and condition fields
' beside the visible text. Two focus handlers switch the selection colour so a highlighted cell
' only shows while the grid has focus.
Imports System.Data.SqlClient

Partial Public Class MasterVchApproval
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Everything happens in this handler: column layout must be finished before the query loop,
    ''' because the loop writes cells by the Grd_Tag_ column indexes.
    ''' </summary>
    Private Sub MasterVchApproval_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim I As Integer

        KpBackScreen1.frm = Me
        ' The form fills the screen width, and its height is the screen height less 112, placed 22
        ' pixels from the top; a 768-pixel screen gives a 656-pixel form.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.lblTitle.Text = "Master Approval Configuration"

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(220, 250, 250)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(220, 250, 250)
        Me.BackColor = Color.FromArgb(220, 250, 250)

        ' The Y and N choices are added without clearing the list first, unlike ListType below.
        lstYN.ListBox1.Items.Add("Y")
        lstYN.ListBox1.Items.Add("N")

        ' ListType is cleared and then filled by mode; any MasterVchApprovalType other than 1 or 2
        ' leaves it empty.
        ListType.ListBox1.Items.Clear()

        If MasterVchApprovalType = 1 Then
            ListType.ListBox1.Items.Add("Accounts")
            ListType.ListBox1.Items.Add("Items")
        End If

        If MasterVchApprovalType = 2 Then
            ' Optional voucher types appear only when their inventory configuration flag is on;
            ' the fixed entries are always listed.
            If GlobalConstant.ConfInventoryVij.EnableSalePurcQuotation Then
                ListType.ListBox1.Items.Add("Sale Quotation")
            End If
            If GlobalConstant.ConfInventoryVij.EnableSalePurOrder Then
                ListType.ListBox1.Items.Add("Sale Order")
            End If
            ListType.ListBox1.Items.Add("Delivery Note")
            ListType.ListBox1.Items.Add("Sales")
            ListType.ListBox1.Items.Add("Sale Return")
            If GlobalConstant.ConfInventoryVij.EnablePurcQuotation Then
                ListType.ListBox1.Items.Add("Purchase Quotation")
            End If
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder Then
                ListType.ListBox1.Items.Add("Purchase Order")
            End If
            ListType.ListBox1.Items.Add("Material Receipt Note")
            ListType.ListBox1.Items.Add("Purchase")
            ListType.ListBox1.Items.Add("Purchase Return")
            ListType.ListBox1.Items.Add("Receipt")
            ListType.ListBox1.Items.Add("Payment")
            ListType.ListBox1.Items.Add("Journal")
            ListType.ListBox1.Items.Add("Contra")
            ListType.ListBox1.Items.Add("Debit Note")
            ListType.ListBox1.Items.Add("Credit Note")
            ListType.ListBox1.Items.Add("Stock Transfer")
            ListType.ListBox1.Items.Add("Stock Journal")
            If GlobalConstant.ConfInventoryVij.EnableIndent Then
                ListType.ListBox1.Items.Add("Indent")
            End If
            ' Work Order needs both the work-order flag and the manufacturing flag to be on.
            If GlobalConstant.ConfInventoryVij.EnableWorkOrder And GlobalConstant.ConfInventoryVij.EnableManufactureFeatures Then
                ListType.ListBox1.Items.Add("Work Order")
            End If
        End If

        ' All and Selected correspond to V7 values 0 and 1 in the record loop below.
        ListCondition.ListBox1.Items.Add("All")
        ListCondition.ListBox1.Items.Add("Selected")

        'KpGridW1-----------------------------------------------------------------

        KpGridW1.Grid.ColumnHeadersHeight = 40

        ' The Grd_Tag_ constants are used as column indexes, so ColumnCount must be larger than
        ' the biggest of them, or the Columns(...) lookups below throw.
        KpGridW1.Grid.ColumnCount = Grd_Tag_ColumnCount
        If MasterVchApprovalType = 1 Then
            ' The first column's header follows the mode; for any other mode it keeps its default
            ' name.
            KpGridW1.Grid.Columns(Grd_Tag_MasterVchType).Name = "Master Type"
        End If
        If MasterVchApprovalType = 2 Then
            KpGridW1.Grid.Columns(Grd_Tag_MasterVchType).Name = "Voucher Type"
        End If
        KpGridW1.Grid.Columns(Grd_Tag_VoucherSeries).Name = "Voucher Series"
        KpGridW1.Grid.Columns(Grd_Tag_Config).Name = "Condition"
        KpGridW1.Grid.Columns(Grd_Tag_Config1).Name = "Condition1"
        KpGridW1.Grid.Columns(Grd_Tag_VerReq).Name = "Verification Required"
        KpGridW1.Grid.Columns(Grd_Tag_VerUser).Name = "User For Verification"
        KpGridW1.Grid.Columns(Grd_Tag_VerUserCode).Name = "Verification UserCode"
        KpGridW1.Grid.Columns(Grd_Tag_ApprReq).Name = "Approval Required"
        KpGridW1.Grid.Columns(Grd_Tag_ApprUser).Name = "User For Approval"
        KpGridW1.Grid.Columns(Grd_Tag_ApprUserCode).Name = "Approval UserCode"
        KpGridW1.Grid.Columns(Grd_Tag_AllowTran).Name = "Allow Transaction"
        KpGridW1.Grid.Columns(Grd_Tag_AllowPrinting).Name = "Allow Printing"
        KpGridW1.Grid.Columns(Grd_Tag_PostUnAppVch).Name = "Post Unapproved Vch"
        KpGridW1.Grid.Columns(Grd_Tag_AllowCondition).Name = "Allow Condition"
        KpGridW1.Grid.Columns(Grd_Tag_Condition1).Name = "Condition1"
        KpGridW1.Grid.Columns(Grd_Tag_Condition1Having1).Name = "Condition1Having1"
        KpGridW1.Grid.Columns(Grd_Tag_Condition1Having2).Name = "Condition1Having2"
        KpGridW1.Grid.Columns(Grd_Tag_JoinYN).Name = "JoinYN"
        KpGridW1.Grid.Columns(Grd_Tag_ORAnd).Name = "ORAnd"
        KpGridW1.Grid.Columns(Grd_Tag_Condition2).Name = "Condition2"
        KpGridW1.Grid.Columns(Grd_Tag_Condition2Having1).Name = "Condition2Having1"
        KpGridW1.Grid.Columns(Grd_Tag_Condition2Having2).Name = "Condition2Having2"


        ''''to DeActivate all columns for sorting
        For I = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
        Next


        ' Y/N flag columns are centred, and text columns such as names, series and condition are
        ' left-aligned.
        KpGridW1.Grid.Columns(Grd_Tag_MasterVchType).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_VoucherSeries).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_Config).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_Config1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_VerReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(Grd_Tag_VerUser).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_VerUserCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_ApprReq).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(Grd_Tag_ApprUser).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_ApprUserCode).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(Grd_Tag_AllowTran).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(Grd_Tag_AllowPrinting).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(Grd_Tag_PostUnAppVch).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(Grd_Tag_AllowCondition).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Widths are set only for the columns that can be visible; the condition columns keep the
        ' default width.
        KpGridW1.Grid.Columns(Grd_Tag_MasterVchType).Width = 150
        KpGridW1.Grid.Columns(Grd_Tag_VoucherSeries).Width = 150
        KpGridW1.Grid.Columns(Grd_Tag_VerUser).Width = 200
        KpGridW1.Grid.Columns(Grd_Tag_ApprUser).Width = 200
        KpGridW1.Grid.Columns(Grd_Tag_VerUserCode).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_ApprUserCode).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_Config).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_Config1).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_VerReq).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_ApprReq).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_AllowTran).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_AllowPrinting).Width = 100
        KpGridW1.Grid.Columns(Grd_Tag_PostUnAppVch).Width = 120
        KpGridW1.Grid.Columns(Grd_Tag_AllowCondition).Width = 100
        ' Mode 1 hides the series, printing, post-unapproved and allow-condition columns. Mode 2
        ' hides the Condition and Allow Transaction columns instead.
        If MasterVchApprovalType = 1 Then
            KpGridW1.Grid.Columns(Grd_Tag_VoucherSeries).Visible = False
            KpGridW1.Grid.Columns(Grd_Tag_AllowPrinting).Visible = False
            KpGridW1.Grid.Columns(Grd_Tag_PostUnAppVch).Visible = False
            KpGridW1.Grid.Columns(Grd_Tag_AllowCondition).Visible = False
        ElseIf MasterVchApprovalType = 2 Then
            KpGridW1.Grid.Columns(Grd_Tag_Config).Visible = False
            KpGridW1.Grid.Columns(Grd_Tag_AllowTran).Visible = False
        End If
        ' These columns are hidden in both modes; they hold raw codes and condition values that
        ' the loop below copies straight from the record.
        KpGridW1.Grid.Columns(Grd_Tag_Config1).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_VerUserCode).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_ApprUserCode).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition1).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition1Having1).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition1Having2).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_JoinYN).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_ORAnd).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition2).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition2Having1).Visible = False
        KpGridW1.Grid.Columns(Grd_Tag_Condition2Having2).Visible = False


        ' The grid starts with 100 empty rows for entry; the record loop adds rows one at a time
        ' if there are more records than that.
        KpGridW1.Grid.RowCount = 100
        ' DoEvents lets the form process pending messages, such as repainting, before the
        ' row-numbering loop and the query.
        Application.DoEvents()

        ' Row headers show 1-based numbers, so the row at index 0 is labelled 1.
        For Each Sno As DataGridViewRow In KpGridW1.Grid.Rows
            Sno.HeaderCell.Value = String.Format("{0}", Sno.Index + 1)
        Next
        ' A white selection colour hides the highlight until the grid gets focus; the CellGotFocus
        ' handler switches it to silver.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        Application.DoEvents()

        Dim Rs As New ADODB.Recordset
        ' Only records whose V1 equals the current mode are read, ordered by V2. The mode number
        ' is concatenated into the SQL text as an integer.
        Dim Str As String = "select * from UserApprovalConfig where  V1=" & MasterVchApprovalType & "  order by v2"
        Dim I1 As Integer = 0
        Rs = C_EQ.RunSqlQueryReturn(Str, I1)
        I = 0
        ' With no records, the grid keeps its 100 blank numbered rows.
        If Rs.RecordCount > 0 Then
            While Not Rs.EOF
                ' This grows the grid one row at a time. For example, the 101st record has I =
                ' 100, which sets RowCount to 101 and labels that row 101.
                If I >= KpGridW1.Grid.RowCount Then
                    KpGridW1.Grid.RowCount = I + 1
                    KpGridW1.Grid.Rows(I).HeaderCell.Value = String.Format("{0}", I + 1)
                End If
                ' The meaning of V3 depends on V1. In mode 1, a V3 of 2 means Accounts, while in
                ' mode 2 the same 2 means Purchase. A code that matches no branch leaves the type
                ' cell blank.
                If Rs.Fields("V1").Value = 1 Then
                    If Rs.Fields("V3").Value = 2 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Accounts"
                    End If
                    If Rs.Fields("V3").Value = 6 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Items"
                    End If
                Else
                    If Rs.Fields("V3").Value = 26 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Sale Quotation"
                    End If
                    If Rs.Fields("V3").Value = 12 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Sale Order"
                    End If
                    If Rs.Fields("V3").Value = 11 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Delivery Note"
                    End If
                    If Rs.Fields("V3").Value = 9 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Sales"
                    End If
                    If Rs.Fields("V3").Value = 3 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Sale Return"
                    End If
                    If Rs.Fields("V3").Value = 27 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Purchase Quotation"
                    End If
                    If Rs.Fields("V3").Value = 13 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Purchase Order"
                    End If
                    If Rs.Fields("V3").Value = 4 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Material Receipt Note"
                    End If
                    If Rs.Fields("V3").Value = 2 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Purchase"
                    End If
                    If Rs.Fields("V3").Value = 10 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Purchase Return"
                    End If
                    If Rs.Fields("V3").Value = 14 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Receipt"
                    End If
                    If Rs.Fields("V3").Value = 19 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Payment"
                    End If
                    If Rs.Fields("V3").Value = 16 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Journal"
                    End If
                    If Rs.Fields("V3").Value = 15 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Contra"
                    End If
                    If Rs.Fields("V3").Value = 17 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Debit Note"
                    End If
                    If Rs.Fields("V3").Value = 18 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Credit Note"
                    End If
                    If Rs.Fields("V3").Value = 5 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Stock Transfer"
                    End If
                    If Rs.Fields("V3").Value = 8 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Stock Journal"
                    End If
                    If Rs.Fields("V3").Value = 31 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Indent"
                    End If
                    If Rs.Fields("V3").Value = 30 Then
                        KpGridW1.Grid.Rows(I).Cells(Grd_Tag_MasterVchType).Value = "Work Order"
                    End If
                End If
                ' The V4, V5 and V6 flags pass through MasterTrueFalse2YesNo before they reach the
                ' verification, approval and transaction cells.
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_VerReq).Value = MasterTrueFalse2YesNo(Rs.Fields("V4").Value)
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_ApprReq).Value = MasterTrueFalse2YesNo(Rs.Fields("V5").Value)
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_AllowTran).Value = MasterTrueFalse2YesNo(Rs.Fields("V6").Value)
                ' V7 of 0 shows All and 1 shows Selected; any other value leaves the Condition
                ' cell blank.
                If Rs.Fields("V7").Value = 0 Then
                    KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Config).Value = "All"
                End If
                If Rs.Fields("V7").Value = 1 Then
                    KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Config).Value = "Selected"
                End If
                ' A V8 of 0 means no particular series. Any other value is a master code that
                ' C_MS.MasterCode2Name resolves to the series name.
                If Rs.Fields("V8").Value = 0 Then
                    KpGridW1.Grid.Rows(I).Cells(Grd_Tag_VoucherSeries).Value = "--All Series--"
                Else
                    KpGridW1.Grid.Rows(I).Cells(Grd_Tag_VoucherSeries).Value = C_MS.MasterCode2Name(Rs.Fields("V8").Value)
                End If
                ' The V9 to V11 flags are converted the same way as V4 to V6, for printing,
                ' posting unapproved vouchers and allowing conditions.
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_AllowPrinting).Value = MasterTrueFalse2YesNo(Rs.Fields("V9").Value)
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_PostUnAppVch).Value = MasterTrueFalse2YesNo(Rs.Fields("V10").Value)
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_AllowCondition).Value = MasterTrueFalse2YesNo(Rs.Fields("V11").Value)
                ' V12 to V19 are copied unchanged into the hidden condition columns; none of them
                ' is shown to the user.
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition1).Value = Rs.Fields("V12").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition1Having1).Value = Rs.Fields("V13").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition1Having2).Value = Rs.Fields("V14").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_JoinYN).Value = Rs.Fields("V15").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_ORAnd).Value = Rs.Fields("V16").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition2).Value = Rs.Fields("V17").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition2Having1).Value = Rs.Fields("V18").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Condition2Having2).Value = Rs.Fields("V19").Value
                Dim Str0 As String = ""
                Dim Str1 As String = ""
                ' T4 and T5 hold user codes separated by semicolons. The loops stop at UBound - 1,
                ' so they expect each code to be followed by a semicolon. For example, "5;9;"
                ' splits into {"5","9",""} with UBound 2, so indexes 0 and 1 are converted, giving
                ' "name-of-5;name-of-9;". Without the trailing semicolon, "5;9" would convert only
                ' "5".
                Dim Arr() As String = Split(Rs.Fields("T4").Value, ";")
                Dim Arr1() As String = Split(Rs.Fields("T5").Value, ";")
                ' Each code is resolved through C_MS.UserCode2Name, and the results are joined
                ' with a trailing semicolon to match the stored format.
                For I11 As Integer = 0 To UBound(Arr) - 1
                    Str0 = Str0 & C_MS.UserCode2Name(Arr(I11)) & ";"
                Next
                For I11 As Integer = 0 To UBound(Arr1) - 1
                    Str1 = Str1 & C_MS.UserCode2Name(Arr1(I11)) & ";"
                Next
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_VerUser).Value = Str0
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_ApprUser).Value = Str1

                ' The raw T3, T4 and T5 strings go into hidden columns, so the codes stay next to
                ' the readable names shown in the visible user columns.
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_Config1).Value = Rs.Fields("T3").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_VerUserCode).Value = Rs.Fields("T4").Value
                KpGridW1.Grid.Rows(I).Cells(Grd_Tag_ApprUserCode).Value = Rs.Fields("T5").Value

                ' The row index and the recordset advance together, so record n (counting from 0)
                ' always lands in grid row n.
                I = I + 1
                Rs.MoveNext()
            End While
        End If

    End Sub

    ''' <summary>
    ''' While the grid has focus, the selected cell is highlighted in silver.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub

    ''' <summary>
    ''' Setting the colour back to white makes the selection look unselected once focus leaves the
    ''' grid, the same state that Load sets up.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub


End Class
