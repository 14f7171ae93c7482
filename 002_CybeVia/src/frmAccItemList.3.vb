' Fills the form's MastList list view with a master list of items or of accounts, shown as a grid
' with one row per record. Each loader first clears the list. It then reads the column headers
' from accitemlistconfig in srno order, reads Master1 rows of one mastertype in name order, and
' builds one ListViewItem per row whose entries line up with the columns by index. The header text
' is the only link between a column and the data it shows, so the stored fieldname values decide
' what each column holds. Both loaders set KpBackScreen1's title and progress bar, query through
' C_EQ.RunSqlQueryReturn and turn stored codes into names with C_MS.MasterCode2Name.
Imports ADODB
Partial Public Class frmAccItemList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the item master list (Master1 mastertype 6) with the columns configured for type 6.
    ''' Unlike LoadAccMaster, it maps each known header to a fixed field or decoded value instead of
    ''' looking the header up as a column name.
    ''' </summary>
    Private Sub LoadItemMaster()
        ' The title label is shared with LoadAccMaster, so whichever loader ran last sets the
        ' title.
        KpBackScreen1.lblTitle.Text = " Item  Master List"
        ' Columns are cleared before items and rebuilt from the configuration below. A repeat call
        ' therefore never keeps headers or rows from an earlier load.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        ' Counts rows from 1, so the progress value is the share of rows done including the
        ' current one.
        Dim intCount As Integer = 1

        ' The same recordset variable is reused for the config query and the data query. It is
        ' closed in between.
        Dim TmpRs As New ADODB.Recordset
        TmpRs = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=2 and type=6 order by srno", 1)

        ' An empty configuration skips the loop, leaves MastList with no columns, and later makes
        ' the row loop exit at once.
        If TmpRs.RecordCount > 0 Then
            While (TmpRs.EOF = False)
                ' The Double ratio is converted to the Integer Value property with rounding. With
                ' 3 rows: 1/3*100 = 33.33 gives 33, 2/3*100 = 66.67 gives 67, and 3/3*100 gives
                ' 100, so the bar ends full.
                KpBackScreen1.ProgBar.Value = (intCount / TmpRs.RecordCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                intCount += 1
                ' The header text is the stored fieldname itself, and every column is 150 pixels
                ' wide. The If chain below matches on this exact text.
                MastList.Columns.Add(TmpRs.Fields!FieldName.Value, 150, HorizontalAlignment.Left)
                TmpRs.MoveNext()
            End While
        End If

        ' Hidden between the two queries so the bar restarts from the data rows' own count.
        KpBackScreen1.ProgBar.Visible = False

        ' Holds 181 strings, indexes 0 to 180. Entry n is the text for column n, and the whole
        ' array becomes one row, so the configuration can hold at most 181 columns.
        Dim arrdata(180) As String
        Dim lvitem As ListViewItem


        ' Details view is needed for the columns and subitems to show at all. Grid lines and
        ' full-row selection only affect how the rows look.
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        ' Restarts the progress counter for the Master1 rows.
        intCount = 1
        TmpRs.Close()
        ' The scalar subquery looks up the Master1 row whose code equals this item's V40 and
        ' returns its V5 as taxtype. This is what the Tax_Type_Name column shows. An item with no
        ' match gets a null taxtype.
        TmpRs = C_EQ.RunSqlQueryReturn("SELECT (select v5 from master1 where code=m1.v40) as taxtype,* FROM Master1 as m1 where mastertype=6 order by name", 1)
        Dim n As Integer = 0
        If TmpRs.RecordCount > 0 Then
            While (TmpRs.EOF = False)
                n = 0
                KpBackScreen1.ProgBar.Value = (intCount / TmpRs.RecordCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                intCount += 1
                ' Without columns there is nothing to fill, so the first row ends the loop and no
                ' items are added.
                If MastList.Columns.Count = 0 Then
                    Exit While
                End If

                ' Clears entries 0 to 179 before each row. Branches whose stored code matches none
                ' of their tests write nothing, and the Else branch writes nothing either. Without
                ' this reset those cells would show the previous item's text.
                For p As Integer = 0 To 179
                    arrdata(p) = ""
                Next

                ' Fills arrdata left to right, so entry n lines up with column n. Every branch
                ' must advance n, or this loop never ends. A header text that matches no branch
                ' falls to the Else, and that leaves only that column blank on every row.
                While n <> MastList.Columns.Count

                    ' Headers are matched by exact string equality against the fieldname stored in
                    ' accitemlistconfig. The spellings tested here, such as
                    ' "Converstion_Factor_Sub", "Minimum_Aliternate_Price" and
                    ' "Purchase_Price_Allternate", must match the stored values exactly. Changing
                    ' either side alone empties that column.
                    If MastList.Columns(n).Text = "Name" Then
                        ' Name, Alias and PrintName are copied as stored. Under_Group and several
                        ' later columns instead pass a code field through MasterCode2Name.
                        arrdata(n) = TmpRs.Fields!Name.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Alias" Then
                        arrdata(n) = TmpRs.Fields!Alias.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Print_Name" Then
                        arrdata(n) = TmpRs.Fields!PrintName.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Under_Group" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!ParentGrp.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Alternate_Unit" Then
                        ' V4 holds the alternate unit as a master code. The unit pair columns
                        ' below combine it with V1 (main unit) and V8 (sub unit).
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V4.Value)
                        n = n + 1


                    ElseIf MastList.Columns(n).Text = "Applied_On_Sub_Price" Then
                        arrdata(n) = TmpRs.Fields!V4.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Category1" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V46.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Category2" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V47.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Conversion_Factor_Alternate" Then
                        ' FormatNumber with 2 gives two decimal places with digit grouping from
                        ' the regional settings. For example, 1234.5 shows as 1,234.50 under US
                        ' settings.
                        arrdata(n) = FormatNumber(TmpRs.Fields!V5.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Conversion_Type_Alternate" Then
                        ' V6 picks the order of the unit pair. With V4 naming Box and V1 naming
                        ' Pcs, V6 = 0 gives "Box/Pcs". Any other V6 gives "Pcs/Box".
                        If (TmpRs.Fields!V6.Value = 0) Then
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V4.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V1.Value)
                        Else
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V1.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V4.Value)
                        End If
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Converstion_Factor_Packing" Then
                        ' Packing values V12, V13 and V15 are copied without number formatting,
                        ' unlike the other price columns.
                        arrdata(n) = TmpRs.Fields!V13.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Converstion_Factor_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V9.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Converstion_Type_Sub" Then
                        ' V10 selects one of four pairings of sub (V8), alternate (V4) and main
                        ' (V1) units. For example, V10 = 2 gives "sub/main". A V10 outside 0 to 3
                        ' matches no test, so the cell keeps the blank from the reset.
                        If (TmpRs.Fields!V10.Value = 0) Then
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V8.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V4.Value)
                        End If
                        If (TmpRs.Fields!V10.Value = 1) Then
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V4.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V8.Value)
                        End If
                        If (TmpRs.Fields!V10.Value = 2) Then
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V8.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V1.Value)
                        End If
                        If (TmpRs.Fields!V10.Value = 3) Then
                            arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V1.Value) & "/" & C_MS.MasterCode2Name(TmpRs.Fields!V8.Value)
                        End If
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description1" Then
                        ' Description1 to Description4 read T1 to T4. Description5 to
                        ' Description10 read T71 to T76, so Description10 comes from T76.
                        arrdata(n) = TmpRs.Fields!T1.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description10" Then
                        arrdata(n) = TmpRs.Fields!T76.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description2" Then
                        arrdata(n) = TmpRs.Fields!T2.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description3" Then
                        arrdata(n) = TmpRs.Fields!T3.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description4" Then
                        arrdata(n) = TmpRs.Fields!T4.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description5" Then
                        arrdata(n) = TmpRs.Fields!T71.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description6" Then
                        arrdata(n) = TmpRs.Fields!T72.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description7" Then
                        arrdata(n) = TmpRs.Fields!T73.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description8" Then
                        arrdata(n) = TmpRs.Fields!T74.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Description9" Then
                        arrdata(n) = TmpRs.Fields!T75.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Expiry_Days" Then
                        ' Expiry_Days, Freeze_MC (B16) and HSN_GST_Code (T5) are shown as stored.
                        arrdata(n) = TmpRs.Fields!V60.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Freeze_MC" Then
                        arrdata(n) = TmpRs.Fields!B16.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "HSN_GST_Code" Then
                        arrdata(n) = TmpRs.Fields!T5.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Main_Unit" Then
                        ' Main_Unit, MC_Name and the account, vendor, discount and markup name
                        ' columns all hold master codes and show the name MasterCode2Name returns.
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V1.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "MC_Name" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V36.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Minimum_Aliternate_Price" Then
                        ' Minimum prices are V28 (main), V29 (alternate) and V30 (sub). MRP
                        ' follows the same order in V25, V26 and V27, and opening balances use V3,
                        ' V7 and V11.
                        arrdata(n) = FormatNumber(TmpRs.Fields!V29.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Minimum_Main_Price" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V28.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Minimum_Sub_Price" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V30.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "MRP_Alternate" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V26.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "MRP_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V25.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "MRP_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V27.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Note1" Then
                        arrdata(n) = TmpRs.Fields!T77.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Note2" Then
                        arrdata(n) = TmpRs.Fields!T78.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Opening_Balance_Alternate" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V7.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Opening_Balance_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V3.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Opening_Balance_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V11.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Opening_Stock_Value_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V2.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field1" Then
                        ' Option_FieldK reads T(50+K), so Option_Field1 is T51 and Option_Field20
                        ' is T70. The tests follow text order (1, 10, 11, …, 2, 20, 3), which has
                        ' no effect because each match is exact.
                        arrdata(n) = TmpRs.Fields!T51.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field10" Then
                        arrdata(n) = TmpRs.Fields!T60.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field11" Then
                        arrdata(n) = TmpRs.Fields!T61.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field12" Then
                        arrdata(n) = TmpRs.Fields!T62.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field13" Then
                        arrdata(n) = TmpRs.Fields!T63.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field14" Then
                        arrdata(n) = TmpRs.Fields!T64.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field15" Then
                        arrdata(n) = TmpRs.Fields!T65.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field16" Then
                        arrdata(n) = TmpRs.Fields!T66.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field17" Then
                        arrdata(n) = TmpRs.Fields!T67.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field18" Then
                        arrdata(n) = TmpRs.Fields!T68.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field19" Then
                        arrdata(n) = TmpRs.Fields!T69.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field2" Then
                        arrdata(n) = TmpRs.Fields!T52.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field20" Then
                        arrdata(n) = TmpRs.Fields!T70.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field3" Then
                        arrdata(n) = TmpRs.Fields!T53.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field4" Then
                        arrdata(n) = TmpRs.Fields!T54.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field5" Then
                        arrdata(n) = TmpRs.Fields!T55.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field6" Then
                        arrdata(n) = TmpRs.Fields!T56.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field7" Then
                        arrdata(n) = TmpRs.Fields!T57.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field8" Then
                        arrdata(n) = TmpRs.Fields!T58.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Option_Field9" Then
                        arrdata(n) = TmpRs.Fields!T59.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Packing_Unit" Then
                        arrdata(n) = TmpRs.Fields!V12.Value
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Pick_Item_Info" Then
                        ' Only V53 values 0, 1 and 2 have a label. Any other value leaves the cell
                        ' blank.
                        If (TmpRs.Fields!V53.Value = 0) Then arrdata(n) = "Not Required"
                        If (TmpRs.Fields!V53.Value = 1) Then arrdata(n) = "From Item Description"
                        If (TmpRs.Fields!V53.Value = 2) Then arrdata(n) = "From Item Add. Feild"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Account_Name" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V35.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Applied_On_Price" Then
                        ' For this and the other unit selectors (V16, V38, V39), 0 means main
                        ' unit, 1 alternate and 2 sub. Other values stay blank.
                        If (TmpRs.Fields!V17.Value = 0) Then arrdata(n) = "Main Unit"
                        If (TmpRs.Fields!V17.Value = 1) Then arrdata(n) = "Alt. Unit"
                        If (TmpRs.Fields!V17.Value = 2) Then arrdata(n) = "Sub. Unit"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Compound_Discount" Then
                        arrdata(n) = TmpRs.Fields!T7.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Compound_Markup" Then
                        arrdata(n) = TmpRs.Fields!T9.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Default_Unit" Then
                        If (TmpRs.Fields!V39.Value = 0) Then arrdata(n) = "Main Unit"
                        If (TmpRs.Fields!V39.Value = 1) Then arrdata(n) = "Alt. Unit"
                        If (TmpRs.Fields!V39.Value = 2) Then arrdata(n) = "Sub. Unit"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Discount" Then
                        arrdata(n) = TmpRs.Fields!V42.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Markup" Then
                        arrdata(n) = TmpRs.Fields!V44.Value
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Purchase_Notional_Value" Then
                        ' The notional values and the commission columns go through
                        ' KPCurrencyFormat with 2 as its second argument, not through
                        ' FormatNumber.
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!V58.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Price_Allternate" Then
                        ' Purchase prices are V22 (main), V23 (alternate) and V24 (sub). Sale
                        ' prices use V19, V20 and V21.
                        arrdata(n) = FormatNumber(TmpRs.Fields!V23.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Price_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V22.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Price_Packing" Then
                        arrdata(n) = TmpRs.Fields!V15.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Price_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V24.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Specify_Discount" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V50.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Purchase_Specify_Markup" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V52.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Account_Name" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V34.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Applied_On_Price" Then
                        If (TmpRs.Fields!V16.Value = 0) Then arrdata(n) = "Main Unit"
                        If (TmpRs.Fields!V16.Value = 1) Then arrdata(n) = "Alt. Unit"
                        If (TmpRs.Fields!V16.Value = 2) Then arrdata(n) = "Sub. Unit"

                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Compound_Discount" Then
                        arrdata(n) = TmpRs.Fields!T6.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Compound_Markup" Then
                        arrdata(n) = TmpRs.Fields!T8.Value
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Sale_Default_Unit" Then
                        If (TmpRs.Fields!V38.Value = 0) Then arrdata(n) = "Main Unit"
                        If (TmpRs.Fields!V38.Value = 1) Then arrdata(n) = "Alt. Unit"
                        If (TmpRs.Fields!V38.Value = 2) Then arrdata(n) = "Sub. Unit"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Discount" Then
                        arrdata(n) = TmpRs.Fields!V41.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Markup" Then
                        arrdata(n) = TmpRs.Fields!V43.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Notional_Value" Then
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!V57.Value, 2)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Sale_Price_Alternate" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V20.Value, 2)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Sale_Price_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V19.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Price_Packing" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V14.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Price_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V21.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Specify_Discount" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V49.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sale_Specify_Markup" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V51.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Applied_On1" Then
                        ' The three SaleMan_Applied_On columns read V64, V65 and V66, and only 0
                        ' and 1 are labelled.
                        If (TmpRs.Fields!V64.Value = 0) Then arrdata(n) = "Tax Include Amount"
                        If (TmpRs.Fields!V64.Value = 1) Then arrdata(n) = "Taxable Amount"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Applied_On2" Then
                        If (TmpRs.Fields!V65.Value = 0) Then arrdata(n) = "Tax Include Amount"
                        If (TmpRs.Fields!V65.Value = 1) Then arrdata(n) = "Taxable Amount"
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Applied_On3" Then
                        If (TmpRs.Fields!V66.Value = 0) Then arrdata(n) = "Tax Include Amount"
                        If (TmpRs.Fields!V66.Value = 1) Then arrdata(n) = "Taxable Amount"
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "SaleMan_Commission" Then
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!V55.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Saleman_Commission1" Then
                        ' These three commissions come from text fields T79 to T81 but are
                        ' formatted like the numeric SaleMan_Commission in V55.
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!T79.Value, 2)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Saleman_Commission2" Then
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!T80.Value, 2)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Saleman_Commission3" Then
                        arrdata(n) = KPCurrencyFormat(TmpRs.Fields!T81.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Mode" Then
                        ' V54 (and V67 to V69 for the numbered modes) runs from 0 to 4. 0 is a
                        ' percentage, 1 a lump sum, and 2 to 4 a rate per main, alternate or sub
                        ' quantity. Values above 4 stay blank.
                        If (TmpRs.Fields!V54.Value = 0) Then arrdata(n) = "Percentage"
                        If (TmpRs.Fields!V54.Value = 1) Then arrdata(n) = "Lumpsum Amt"
                        If (TmpRs.Fields!V54.Value = 2) Then arrdata(n) = "Per Main Qty."
                        If (TmpRs.Fields!V54.Value = 3) Then arrdata(n) = "Per Alt Qty."
                        If (TmpRs.Fields!V54.Value = 4) Then arrdata(n) = "Per Sub Qty."
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "SaleMan_Mode1" Then
                        If (TmpRs.Fields!V67.Value = 0) Then arrdata(n) = "Percentage"
                        If (TmpRs.Fields!V67.Value = 1) Then arrdata(n) = "Lumpsum Amt"
                        If (TmpRs.Fields!V67.Value = 2) Then arrdata(n) = "Per Main Qty."
                        If (TmpRs.Fields!V67.Value = 3) Then arrdata(n) = "Per Alt Qty."
                        If (TmpRs.Fields!V67.Value = 4) Then arrdata(n) = "Per Sub Qty."
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Mode2" Then
                        If (TmpRs.Fields!V68.Value = 0) Then arrdata(n) = "Percentage"
                        If (TmpRs.Fields!V68.Value = 1) Then arrdata(n) = "Lumpsum Amt"
                        If (TmpRs.Fields!V68.Value = 2) Then arrdata(n) = "Per Main Qty."
                        If (TmpRs.Fields!V68.Value = 3) Then arrdata(n) = "Per Alt Qty."
                        If (TmpRs.Fields!V68.Value = 4) Then arrdata(n) = "Per Sub Qty."
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "SaleMan_Mode3" Then
                        If (TmpRs.Fields!V69.Value = 0) Then arrdata(n) = "Percentage"
                        If (TmpRs.Fields!V69.Value = 1) Then arrdata(n) = "Lumpsum Amt"
                        If (TmpRs.Fields!V69.Value = 2) Then arrdata(n) = "Per Main Qty."
                        If (TmpRs.Fields!V69.Value = 3) Then arrdata(n) = "Per Alt Qty."
                        If (TmpRs.Fields!V69.Value = 4) Then arrdata(n) = "Per Sub Qty."
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Name1" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V61.Value)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "SaleMan_Name2" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V62.Value)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "SaleMan_Name3" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V63.Value)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Self_Price_Alternate" Then
                        ' Self_Price_Alternate is copied as stored, while Self_Price_Main and
                        ' Self_Price_Sub are formatted to two decimals.
                        arrdata(n) = TmpRs.Fields!V32.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Self_Price_Main" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V31.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Self_Price_Sub" Then
                        arrdata(n) = FormatNumber(TmpRs.Fields!V33.Value, 2)
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Stock_Valuation" Then
                        ' V56 is compared with the StkValuation_ constants in order, and the first
                        ' equal one sets the label. A value equal to none of them leaves the cell
                        ' blank.
                        If (TmpRs.Fields!V56.Value = StkValuation_FIFO) Then
                            arrdata(n) = "FIFO"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_LIFO) Then
                            arrdata(n) = "LIFO"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Last_Purchase) Then
                            arrdata(n) = "Last Purchase"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Last_Qty_In) Then
                            arrdata(n) = "Last Qty. In"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Last_Sale) Then
                            arrdata(n) = "Last Sale"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Self_Evaluation) Then
                            arrdata(n) = "Self Evaluation"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Weighted_Average) Then
                            arrdata(n) = "Weighted Average"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Avg_PriceQty_In) Then
                            arrdata(n) = "Avg. Price(Qty. In)"
                        ElseIf (TmpRs.Fields!V56.Value = StkValuation_Avg_PriceInvoice) Then
                            arrdata(n) = "Avg. Price(Invoice)"
                        End If
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Sub_Unit" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V8.Value)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Tax_Category" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V40.Value)
                        n = n + 1
                    ElseIf MastList.Columns(n).Text = "Tax_Type_Name" Then
                        ' taxtype is the alias of the subquery column in the data query. Renaming
                        ' one without the other breaks this column.
                        arrdata(n) = TmpRs.Fields!taxtype.Value
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Type_Of_Item" Then
                        ' Only 0 (General) and 4 (Bundle/Pack) have labels. Any other V45 value
                        ' shows an empty cell.
                        If (TmpRs.Fields!V45.Value = 0) Then
                            arrdata(n) = "General"
                        ElseIf (TmpRs.Fields!V45.Value = 4) Then
                            arrdata(n) = "Bundle/Pack"
                        End If
                        n = n + 1

                    ElseIf MastList.Columns(n).Text = "Vendor_Name" Then
                        arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!V37.Value)
                        n = n + 1

                    Else
                        ' Advancing n here keeps an unknown header from stalling the loop. The
                        ' cell keeps the empty string set by the reset.
                        n = n + 1
                    End If

                End While

                ' The first array entry becomes the item's own text, under column 0, and the rest
                ' become subitems in order. Entries past the last column are not shown.
                lvitem = New ListViewItem(arrdata)
                MastList.Items.Add(lvitem)
                TmpRs.MoveNext()
            End While
        End If

        ' Closes the data recordset once every row is added, or after the early exit when there
        ' are no columns.
        TmpRs.Close()
        KpBackScreen1.ProgBar.Visible = False
        ' Lets pending window messages run so the refilled list and the hidden bar are painted
        ' before control returns.
        Application.DoEvents()

    End Sub

    ' The account master list, built as LoadItemMaster builds the item one: the columns configured for type 2
    ' (accitemlistconfig list 2) in srno order, one row per account (Master1 type 2) in name order. Name, Alias,
    ' Print_Name and Under_Group read as for items; another column shows the Master1 field of its name.
    Private Sub LoadAccMaster()
        KpBackScreen1.lblTitle.Text = " Account  Master List"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        ' Type 2 in accitemlistconfig picks the account columns, just as type 6 picks the item
        ' columns above.
        Dim TmpRs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("select fieldname from accitemlistconfig where list=2 and type=2 order by srno", 1)
        Do While Not TmpRs.EOF
            MastList.Columns.Add(TmpRs.Fields!FieldName.Value, 150, HorizontalAlignment.Left)
            TmpRs.MoveNext()
        Loop
        ' With no configured columns the Master1 query is never run and the list stays empty.
        If MastList.Columns.Count = 0 Then Exit Sub
        TmpRs = C_EQ.RunSqlQueryReturn("SELECT * FROM Master1 where mastertype=2 order by name", 1)
        Dim intCount As Integer = 1
        Do While Not TmpRs.EOF
            ' The guard keeps the progress value from being computed from a count of 0 or from the
            ' -1 that ADO reports when it cannot count the rows. In those cases the bar keeps its
            ' previous value.
            If TmpRs.RecordCount > 0 Then KpBackScreen1.ProgBar.Value = (intCount / TmpRs.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            intCount += 1
            ' Declared inside the loop, so each row gets a new array sized to the column count. A
            ' cell left unset here is Nothing, which the ListViewItem shows as an empty cell. No
            ' reset loop is needed.
            Dim arrdata(MastList.Columns.Count - 1) As String
            For n As Integer = 0 To MastList.Columns.Count - 1
                Select Case MastList.Columns(n).Text
                    ' Appending "" turns a DBNull field into an empty string instead of failing
                    ' the conversion.
                    Case "Name" : arrdata(n) = TmpRs.Fields!Name.Value & ""
                    Case "Alias" : arrdata(n) = TmpRs.Fields!Alias.Value & ""
                    Case "Print_Name" : arrdata(n) = TmpRs.Fields!PrintName.Value & ""
                    Case "Under_Group" : arrdata(n) = C_MS.MasterCode2Name(TmpRs.Fields!ParentGrp.Value)
                    Case Else
                        Try
                            ' Any other header is used as a Master1 column name. For example, a
                            ' header "V5" would show that field as stored, with no formatting or
                            ' code lookup. A header naming no such column makes Fields throw, and
                            ' the catch blanks that one cell so the rest of the row and list still
                            ' load.
                            arrdata(n) = TmpRs.Fields(MastList.Columns(n).Text).Value & ""
                        Catch ex As Exception
                            arrdata(n) = ""
                        End Try
                End Select
            Next
            ' As in LoadItemMaster, entry 0 becomes the item text and the rest its subitems, one
            ' per column.
            MastList.Items.Add(New ListViewItem(arrdata))
            TmpRs.MoveNext()
        Loop
        ' Unlike LoadItemMaster, this loader does not close the recordset before hiding the bar.
        KpBackScreen1.ProgBar.Visible = False
        ' Lets the list and title repaint before the caller continues.
        Application.DoEvents()
    End Sub

End Class
