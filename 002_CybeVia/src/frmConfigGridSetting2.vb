''' <summary>
''' Lets the user edit the grid layout stored for one series in the GridSetting table, plus the
''' names of the master item lines. On load, frmConfigGridSetting2_Load fills the two pick lists and
''' calls SetupGrid_Trans. That method fills KpGridV1 from udtMasterItemDes and fills KpGridW1
''' (caption, Yes/No visibility, width, field type) and DataGridTrans from the series' GridSetting
''' rows. Row m of KpGridW1 and row m of DataGridTrans come from the same record, and DataGridTrans
''' keeps that record's GridID in the row Tag. The Enter and key-press handlers open ListYesNo or
''' ListPriceOn over the Visible and Field Type cells. cmdSave_Click, reached by the button or F2,
''' writes the line names back, builds udtudtGridSets row by row and calls UpdateGridConfig.
''' </summary>
Public Class frmConfigGridSetting2
    ''' <summary>
    ''' Series whose GridSetting rows SetupGrid_Trans loads with its query, and which cmdSave_Click
    ''' stamps on every saved row and passes to UpdateGridConfig. It must be set before the form
    ''' loads, because the query runs from the Load handler.
    ''' </summary>
    Public tmpSeriesCode As Long

    Public tmpItemDisc As Boolean
    Public tmpItemMarkup As Boolean
    Public tmpItemParameter As Boolean
    Public tmpItemLevelMC As Boolean
    Public tmpItemDescrption As Boolean
    Public tmpItemAddFld As Boolean
    Public tmpItemMRP As Boolean
    Public tmpItemGroup As Boolean

    Public tmpItemDis_Acc As Long 'for store change master account code"
    Public tmpItemMark_Acc As Long 'for store change master account code"

    ''' <summary>
    ''' Column positions within KpGridV1, one per tagged column. The initial values are a fixed
    ''' numbering from 0 to 80, and T1 replaces each one whose tag it finds among the first
    ''' tmpGrdIndex columns. A tag that is not found keeps its starting number.
    ''' </summary>
    Dim GrdTag_ItmName As Integer = 0
    Dim GrdTag_AccountPost As Integer = 1
    Dim GrdTag_PriceCategory As Integer = 2
    Dim GrdTag_ItemGRP As Integer = 3
    Dim GrdTag_MC As Integer = 4
    Dim GrdTag_ItemAddFld1 As Integer = 5
    Dim GrdTag_ItemAddFld2 As Integer = 6
    Dim GrdTag_ItemAddFld3 As Integer = 7
    Dim GrdTag_ItemMRP As Integer = 8
    Dim GrdTag_Qty As Integer = 9
    Dim GrdTag_Unit As Integer = 10
    Dim GrdTag_FreeMU As Integer = 11
    Dim GrdTag_ListPriceMU As Integer = 12
    Dim GrdTag_ConFAU As Integer = 13
    Dim GrdTag_ConFTypeAU As Integer = 14
    Dim GrdTag_AltQty As Integer = 15
    Dim GrdTag_AltUnit As Integer = 16
    Dim GrdTag_FreeAU As Integer = 17
    Dim GrdTag_ListPriceAU As Integer = 18
    Dim GrdTag_ConFSU As Integer = 19
    Dim GrdTag_ConFTypeSU As Integer = 20
    Dim GrdTag_SubQty As Integer = 21
    Dim GrdTag_SubUnit As Integer = 22
    Dim GrdTag_FreeSU As Integer = 23
    Dim GrdTag_ListPriceSU As Integer = 24
    Dim GrdTag_ListPriceAllUnit As Integer = 25
    Dim GrdTag_RatePerUnit As Integer = 26
    Dim GrdTag_BCN As Integer = 27
    Dim GrdTag_Para1 As Integer = 28
    Dim GrdTag_Para2 As Integer = 29
    Dim GrdTag_Para3 As Integer = 30
    Dim GrdTag_Para4 As Integer = 31
    Dim GrdTag_Para5 As Integer = 32
    Dim GrdTag_Discount1 As Integer = 33
    Dim GrdTag_DisAmt1 As Integer = 34
    Dim GrdTag_Discount2 As Integer = 35
    Dim GrdTag_DisAmt2 As Integer = 36
    Dim GrdTag_Discount3 As Integer = 37
    Dim GrdTag_DisAmt3 As Integer = 38
    Dim GrdTag_Discount4 As Integer = 39
    Dim GrdTag_DisAmt4 As Integer = 40
    Dim GrdTag_Discount5 As Integer = 41
    Dim GrdTag_DisAmt5 As Integer = 42
    Dim GrdTag_TotalDis As Integer = 43
    Dim GrdTag_AfterDiscount As Integer = 44
    Dim GrdTag_Markup1 As Integer = 45
    Dim GrdTag_MarkAmt1 As Integer = 46
    Dim GrdTag_Markup2 As Integer = 47
    Dim GrdTag_MarkAmt2 As Integer = 48
    Dim GrdTag_Markup3 As Integer = 49
    Dim GrdTag_MarkAmt3 As Integer = 50
    Dim GrdTag_Markup4 As Integer = 51
    Dim GrdTag_MarkAmt4 As Integer = 52
    Dim GrdTag_Markup5 As Integer = 53
    Dim GrdTag_MarkAmt5 As Integer = 54
    Dim GrdTag_TotalMrk As Integer = 55
    Dim GrdTag_PerUnitSelection As Integer = 56
    Dim GrdTag_NetPriceAllUnit As Integer = 57
    Dim GrdTag_NetPriceMU As Integer = 58
    Dim GrdTag_NetPriceAU As Integer = 59
    Dim GrdTag_NetPriceSU As Integer = 60
    Dim GrdTag_AmtBeforTax As Integer = 61
    Dim GrdTag_IGSTPer As Integer = 62
    Dim GrdTag_IGSTAmt As Integer = 63
    Dim GrdTag_CessIGSTPer As Integer = 64
    Dim GrdTag_CessIGSTAmt As Integer = 65
    Dim GrdTag_ACessIGSTPer As Integer = 66
    Dim GrdTag_ACessIGSTAmt As Integer = 67
    Dim GrdTag_CGSTPer As Integer = 68
    Dim GrdTag_CGSTAmt As Integer = 69
    Dim GrdTag_SGSTPer As Integer = 70
    Dim GrdTag_SGSTAmt As Integer = 71
    Dim GrdTag_TaxPer As Integer = 72
    Dim GrdTag_TaxType As Integer = 73
    Dim GrdTag_TaxAmt As Integer = 74
    Dim GrdTag_NetAmt As Integer = 75

    Dim GrdTag_HSNCode As Integer = 76
    Dim GrdTag_NotionalPer As Integer = 77
    Dim GrdTag_NotionalAmt As Integer = 78
    Dim GrdTag_DisStructure As Integer = 79
    Dim GrdTag_MarkStructure As Integer = 80

    ''' <summary>
    ''' Number of leading KpGridV1 columns that T1 and grdCal scan. Both index Columns(i) directly,
    ''' so the grid must have at least this many columns when they run.
    ''' </summary>
    Dim tmpGrdIndex As Integer = 81
    Dim tmpGrdMaxVisible As Integer = 4

    ''' <summary>
    ''' The Load and Save click handlers are attached here with AddHandler rather than a Handles
    ''' clause. Removing these lines leaves the form with no setup on load and a Save button that
    ''' does nothing, while F2 still saves through the key handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmConfigGridSetting2_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub frmConfigGridSetting2_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Puts keyboard focus in the line-name grid each time the form becomes active, including
        ' when it returns from the confirmation dialog.
        Call KpGridV1.Focus()

    End Sub

    Private Sub frmConfigGridSetting2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape asks for confirmation before closing, and F2 runs the same save path as the Save
        ' button.
        If e.KeyCode = Keys.Escape Then
            ' Reset to 0 before the dialog opens, so a 1 left over from an earlier prompt cannot
            ' close the form. The form closes only when the dialog leaves the flag at 1.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' The shared default dialog instance is disposed after each use, so its image, title
            ' and message are set again before every ShowDialog.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If
        End If

        If e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Builds both grids. KpGridV1 gets one line name per row, DataGridTrans gets the select and
    ''' field-type columns, and KpGridW1 gets the four editable columns. The GridSetting rows of
    ''' tmpSeriesCode are then read in SrNo order into KpGridW1 and DataGridTrans, row for row. Save
    ''' relies on that row order matching between the two grids.
    ''' </summary>
    Private Sub SetupGrid_Trans()

        Application.DoEvents()
        ' KpGridW1 starts with 20 rows, and the header numbers set below are 1 to 20. If the query
        ' later returns records, the row count changes to the record count and each header is
        ' replaced by the record's caption.
        KpGridW1.Grid.RowCount = Val(20)
        Application.DoEvents()
        Dim r As DataGridViewRow

        For Each r In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next

        ' The column count of KpGridV1 is not set here, so columns 0 and 1 must already exist. The
        ' styling is applied only when the grid has rows.
        If KpGridV1.Grid.RowCount > 0 Then
            KpGridV1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            KpGridV1.Grd_TextChr(0) = 25
            KpGridV1.Grid.Columns(0).Width = 295
            KpGridV1.Grid.Columns(0).Name = "Define Line Names"

            KpGridV1.Grid.Columns(1).Width = 100
            KpGridV1.Grid.Columns(1).Name = "Pick Item"
            KpGridV1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End If

        ' Row i takes entry i of udtMasterItemDes, so the number of rows decides how many entries
        ' are read.
        For i = 0 To KpGridV1.Grid.RowCount - 1
            KpGridV1.Grid.Rows(i).Cells(0).Value = GlobalConstant.udtMasterItemDes(i)

            If KpGridV1.Grid.Rows(i).Cells(0).Value = "" Then
                KpGridV1.Grid.Rows(i).Cells(0).Value = "Line " & i + 1
            End If

            ' An empty Pick Item cell defaults to "N".
            If KpGridV1.Grid.Rows(i).Cells(1).Value = "" Then
                KpGridV1.Grid.Rows(i).Cells(1).Value = "N"
            End If
        Next

        ' Both DataGridTrans columns are added on every call, so this setup expects to run once
        ' per form instance, which the Load handler provides.
        Dim RowCheck As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        RowCheck.HeaderText = "Select Items"
        Dim RowNumber As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        RowNumber.HeaderText = "Field Type"
        DataGridTrans.Columns.Add(RowCheck)
        DataGridTrans.Columns.Add(RowNumber)

        DataGridTrans.Font = New Font("Tahoma", 9, FontStyle.Bold)
        DataGridTrans.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.DefaultCellStyle.SelectionBackColor = Color.Silver
        DataGridTrans.DefaultCellStyle.SelectionForeColor = Color.Black


        ' Default of 20 rows for DataGridTrans. The count is replaced by the record count only
        ' when the series has stored rows, so a series with none shows 20 empty rows in both
        ' grids.
        DataGridTrans.RowCount = 20
        Dim m As Integer = 0
        Dim RsTemp As New ADODB.Recordset
        RsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim StrTempData As String

        ' The series code is a Long, so the WHERE clause is built from its numeric text. Ordering
        ' by SrNo fixes the order of the rows, which is the same order cmdSave_Click uses when it
        ' assigns Srno again.
        RsTemp = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from GridSetting where [SeriesCode] = " & tmpSeriesCode & "  order by SrNo", 1)

        If RsTemp.RecordCount > 0 Then
            DataGridTrans.RowCount = RsTemp.RecordCount
        End If

        If RsTemp.RecordCount > 0 Then
            KpGridW1.Grid.RowCount = RsTemp.RecordCount
        End If
        ' These four columns (Caption, Visible, Width, Field Type) are the layout cmdSave_Click
        ' reads back by index 0 to 3. Moving or inserting a column here would change what gets
        ' saved.
        KpGridW1.Grid.RowHeadersWidth = 300
        KpGridW1.Grid.ColumnCount = 4

        KpGridW1.Grid.Columns(0).Width = 300
        KpGridW1.Grid.Columns(0).Name = "Caption"

        KpGridW1.Grid.Columns(1).Width = 50
        KpGridW1.Grid.Columns(1).Name = "Visible"

        KpGridW1.Grid.Columns(2).Width = 120
        KpGridW1.Grid.Columns(2).Name = "Width"

        KpGridW1.Grid.Columns(3).Width = 100
        KpGridW1.Grid.Columns(3).Name = "Field Type"

        KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        KpGridW1.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' m is the shared row index, so record m fills row m of KpGridW1 and row m of
        ' DataGridTrans. The row counts set above equal the record count whenever there is at
        ' least one record, so m stays in range.
        While Not RsTemp.EOF

            KpGridW1.Grid.Rows(m).HeaderCell.Value = RsTemp.Fields("Caption").Value
            KpGridW1.Grid.Rows(m).Cells(0).Value = RsTemp.Fields("Caption").Value
            ' KpGridW1 shows visibility as Yes/No text through MasterTrueFalse2YesNo. The
            ' ListYesNo picker offers the same text, and MasterYesNo2TrueFalse converts it back on
            ' save.
            KpGridW1.Grid.Rows(m).Cells(1).Value = GlobalConstant.MasterTrueFalse2YesNo(RsTemp.Fields("Visible").Value)
            KpGridW1.Grid.Rows(m).Cells(2).Value = RsTemp.Fields("width").Value
            ' FldType code 0 shows as Fixed, 1 as Semi-Variable and 2 as Variable. Any other code
            ' leaves the cell blank, and cmdSave_Click later stores a blank cell as Fixed.
            If RsTemp.Fields("FldType").Value = 0 Then
                KpGridW1.Grid.Rows(m).Cells(3).Value = "Fixed"
            End If

            If RsTemp.Fields("FldType").Value = 2 Then
                KpGridW1.Grid.Rows(m).Cells(3).Value = "Variable"
            End If

            If RsTemp.Fields("FldType").Value = 1 Then
                KpGridW1.Grid.Rows(m).Cells(3).Value = "Semi-Variable"
            End If

            DataGridTrans.Rows(m).HeaderCell.Value = RsTemp.Fields("Caption").Value
            ' GridID is kept in the row Tag of DataGridTrans. cmdSave_Click reads it back by row
            ' index as GrdTagNameID for row m of KpGridW1.
            DataGridTrans.Rows(m).Tag = RsTemp.Fields("GridID").Value
            ' The checkbox column receives the stored Visible value unconverted, unlike the Yes/No
            ' text in KpGridW1.
            DataGridTrans.Rows(m).Cells(0).Value = RsTemp.Fields("Visible").Value

            If RsTemp.Fields("FldType").Value = 0 Then
                DataGridTrans.Rows(m).Cells(1).Value = "Fixed"
            End If

            If RsTemp.Fields("FldType").Value = 2 Then
                DataGridTrans.Rows(m).Cells(1).Value = "Variable"
            End If

            If RsTemp.Fields("FldType").Value = 1 Then
                DataGridTrans.Rows(m).Cells(1).Value = "Semi-Variable"
            End If

            m += 1
            RsTemp.MoveNext()
        End While
        ' The recordset is closed once both grids are filled. Nothing after this point reads from
        ' it.
        RsTemp.Close()

        With DataGridTrans
            .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).Width = 150

            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).Width = 150
        End With
        DataGridTrans.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(195, 195, 195)
        DataGridTrans.DefaultCellStyle.SelectionForeColor = Color.Black

        DataGridTrans.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DataGridTrans.RowHeadersDefaultCellStyle.ForeColor = Color.Black


        DataGridTrans.Columns(1).Visible = True


    End Sub

    ''' <summary>
    ''' Finds each tagged column of KpGridV1 by comparing its Tag text with the field's name. When a
    ''' tag matches, T1 stores that column's index in the field with the same name. For example, a
    ''' column at index 12 tagged "GrdTag_Qty" sets GrdTag_Qty to 12. If two columns carry the same
    ''' tag, the later index wins.
    ''' </summary>
    Private Sub T1()
        ' Each iteration tests every tag, so a column whose tag matches none of them changes
        ' nothing.
        For i = 0 To tmpGrdIndex - 1

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItmName" Then
                GrdTag_ItmName = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemGRP" Then
                GrdTag_ItemGRP = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MC" Then
                GrdTag_MC = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld1" Then
                GrdTag_ItemAddFld1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld2" Then
                GrdTag_ItemAddFld2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemAddFld3" Then
                GrdTag_ItemAddFld3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ItemMRP" Then
                GrdTag_ItemMRP = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Qty" Then
                GrdTag_Qty = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Unit" Then
                GrdTag_Unit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeMU" Then
                GrdTag_FreeMU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltQty" Then
                GrdTag_AltQty = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AltUnit" Then
                GrdTag_AltUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeAU" Then
                GrdTag_FreeAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFAU" Then
                GrdTag_ConFAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeAU" Then
                GrdTag_ConFTypeAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubQty" Then
                GrdTag_SubQty = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SubUnit" Then
                GrdTag_SubUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_FreeSU" Then
                GrdTag_FreeSU = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFSU" Then
                GrdTag_ConFSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ConFTypeSU" Then
                GrdTag_ConFTypeSU = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAllUnit" Then
                GrdTag_ListPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_RatePerUnit" Then
                GrdTag_RatePerUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceMU" Then
                GrdTag_ListPriceMU = KpGridV1.Grid.Columns(i).Index
            End If


            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceAU" Then
                GrdTag_ListPriceAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ListPriceSU" Then
                GrdTag_ListPriceSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_BCN" Then
                GrdTag_BCN = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para1" Then
                GrdTag_Para1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para2" Then
                GrdTag_Para2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para3" Then
                GrdTag_Para3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para4" Then
                GrdTag_Para4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Para5" Then
                GrdTag_Para5 = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PriceCategory" Then
                GrdTag_PriceCategory = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount1" Then
                GrdTag_Discount1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt1" Then
                GrdTag_DisAmt1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount2" Then
                GrdTag_Discount2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt2" Then
                GrdTag_DisAmt2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount3" Then
                GrdTag_Discount3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt3" Then
                GrdTag_DisAmt3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount4" Then
                GrdTag_Discount4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt4" Then
                GrdTag_DisAmt4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Discount5" Then
                GrdTag_Discount5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisAmt5" Then
                GrdTag_DisAmt5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalDis" Then
                GrdTag_TotalDis = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AfterDiscount" Then
                GrdTag_AfterDiscount = KpGridV1.Grid.Columns(i).Index
            End If


            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup1" Then
                GrdTag_Markup1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt1" Then
                GrdTag_MarkAmt1 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup2" Then
                GrdTag_Markup2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt2" Then
                GrdTag_MarkAmt2 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup3" Then
                GrdTag_Markup3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt3" Then
                GrdTag_MarkAmt3 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup4" Then
                GrdTag_Markup4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt4" Then
                GrdTag_MarkAmt4 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_Markup5" Then
                GrdTag_Markup5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkAmt5" Then
                GrdTag_MarkAmt5 = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TotalMrk" Then
                GrdTag_TotalMrk = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAllUnit" Then
                GrdTag_NetPriceAllUnit = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_PerUnitSelection" Then
                GrdTag_PerUnitSelection = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceMU" Then
                GrdTag_NetPriceMU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceAU" Then
                GrdTag_NetPriceAU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetPriceSU" Then
                GrdTag_NetPriceSU = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AmtBeforTax" Then
                GrdTag_AmtBeforTax = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTPer" Then
                GrdTag_IGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_IGSTAmt" Then
                GrdTag_IGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxPer" Then
                GrdTag_TaxPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTPer" Then
                GrdTag_CessIGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CessIGSTAmt" Then
                GrdTag_CessIGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTPer" Then
                GrdTag_ACessIGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_ACessIGSTAmt" Then
                GrdTag_ACessIGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTPer" Then
                GrdTag_CGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_CGSTAmt" Then
                GrdTag_CGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTPer" Then
                GrdTag_SGSTPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_SGSTAmt" Then
                GrdTag_SGSTAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxType" Then
                GrdTag_TaxType = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_TaxAmt" Then
                GrdTag_TaxAmt = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NetAmt" Then
                GrdTag_NetAmt = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_HSNCode" Then
                GrdTag_HSNCode = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_AccountPost" Then
                GrdTag_AccountPost = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalPer" Then
                GrdTag_NotionalPer = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_NotionalAmt" Then
                GrdTag_NotionalAmt = KpGridV1.Grid.Columns(i).Index
            End If

            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_DisStructure" Then
                GrdTag_DisStructure = KpGridV1.Grid.Columns(i).Index
            End If
            If KpGridV1.Grid.Columns(i).Tag = "GrdTag_MarkStructure" Then
                GrdTag_MarkStructure = KpGridV1.Grid.Columns(i).Index
            End If

        Next
    End Sub


    ''' <summary>
    ''' Adds up the widths of the visible columns among the first tmpGrdIndex columns of KpGridV1
    ''' and shows the total in lblGrd. For example, two visible columns 295 and 100 wide show 395.
    ''' Hidden columns add nothing.
    ''' </summary>
    Private Sub grdCal()
        'Calculate Grid With
        lblGrd.Text = 0
        ' lblGrd.Text acts as the running total. Each pass converts it with CDbl, adds one column
        ' width and writes it back as text.
        For i = 0 To tmpGrdIndex - 1
            If KpGridV1.Grid.Columns(i).Visible = True Then
                If KpGridV1.Grid.Columns(i).Visible = True Then
                    lblGrd.Text = CDbl(lblGrd.Text) + KpGridV1.Grid.Columns(i).Width
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text and yields 0 when there is none. "120px" sets the
    ''' width to 120, and an empty box sets it to 0.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged
        KpGridW1.Width = Val(TextBox2.Text)
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Handles Enter inside KpGridW1. An empty Visible or Field Type cell opens its picker over the
    ''' cell. Otherwise the cursor moves to the next visible cell to the right, or to column 0 of
    ''' the next row after the last visible cell. Any other key returns at once.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Col As Integer
        Dim Col1 As Integer
        Dim l As Integer

        ' Col starts at the current column and changes only when the loop below finds a visible
        ' cell further right. Col still equal to the current column therefore means the current
        ' cell is the last visible one in the row.
        Col = KpGridW1.Grid.CurrentCell.ColumnIndex
        Col1 = Col

        ' l is the loop variable and stays in use after the loop. On Exit For it holds the found
        ' column. Otherwise it ends at ColumnCount, but the move to Cells(l) below happens only
        ' when a column was found.
        For l = (KpGridW1.Grid.CurrentCell.ColumnIndex) + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(l).Visible = True Then
                Col = l
                Exit For
            End If
        Next

        ' Column 1 (Visible) opens ListYesNo only when the cell is empty. A cell that already
        ' holds a value falls through to the normal move to the next cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then

            ' The picker is placed over the cell by adding the cell's display rectangle inside the
            ' grid to KpGridW1's own position on the form, and it takes the cell's width.
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            Application.DoEvents()

            ListYesNo.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = ""
            ' The cleared text box and the queued space keystroke, together with
            ' EnterKey_NotValid, belong to the picker controls' own handling of input. e.Handled
            ' keeps this Enter from also moving the grid cursor.
            ListYesNo.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
            e.Handled = True
            Exit Sub
        End If


        ' Column 3 (Field Type) opens ListPriceOn under the same rule, using the Fixed, Variable
        ' and Semi-Variable list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = 0 Then

            ListPriceOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPriceOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPriceOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

            Application.DoEvents()

            ListPriceOn.Visible = True
            Application.DoEvents()
            Application.DoEvents()
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1
            System.Windows.Forms.SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
            e.Handled = True
            Exit Sub
        End If


        ' And binds tighter than Or, so the test reads (current column is not Col and not 75) or
        ' Col is over 75. With the four columns SetupGrid_Trans creates, the 75 tests never apply.
        ' The cursor therefore moves right when a visible cell was found, and otherwise goes to
        ' the next row, except on the last row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> Col And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or Col > 75 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(l)
        ElseIf KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' A typed character in the Visible or Field Type column opens that column's picker and starts
    ''' its text box with the character, so typing "V" in column 3 begins a search from "V".
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then Exit Sub

        ' Tab (9) and Enter (13) are left to the grid and the RowColEnter handler.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then Exit Sub


        ' The item count tests whether the list was filled by the Load handler (two entries here,
        ' three in ListPriceOn), so the picker opens only after loading.
        If ListYesNo.ListBox1.Items.Count > 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            ListYesNo.TextBox1.Text = ""
            ListYesNo.TextBox1.SelectionStart = 1

            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


            ListYesNo.Visible = True
            ListYesNo.Focus()
            ' The typed character replaces the cleared text, and SelectionStart 1 places the caret
            ' after it so further typing extends it.
            ListYesNo.TextBox1.Text = e.KeyChar
            ListYesNo.TextBox1.SelectionStart = 1

        End If

        If ListPriceOn.ListBox1.Items.Count > 1 And KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
            ListPriceOn.TextBox1.Text = ""
            ListPriceOn.TextBox1.SelectionStart = 1

            ListPriceOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListPriceOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListPriceOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width


            ListPriceOn.Visible = True
            ListPriceOn.Focus()
            ListPriceOn.TextBox1.Text = e.KeyChar
            ListPriceOn.TextBox1.SelectionStart = 1

        End If


    End Sub

    ''' <summary>
    ''' On Enter, the picker's current list selection is written into the grid cell that was current
    ''' when the picker opened. The picker is then hidden and focus returns to the grid.
    ''' </summary>
    Private Sub ListPriceOn_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListPriceOn.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ' The text box is set from the list first and the cell then takes the text box value,
            ' so both show the same choice.
            ListPriceOn.TextBox1.Text = ListPriceOn.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListPriceOn.TextBox1.Text

            ListPriceOn.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If

    End Sub

    Private Sub ListYesNo_Load(sender As Object, e As System.EventArgs) Handles ListYesNo.Load

    End Sub

    Private Sub ListPriceOn_Load(sender As Object, e As System.EventArgs) Handles ListPriceOn.Load

    End Sub

    ''' <summary>
    ''' Same as the price picker: Enter writes the selected list text into the current KpGridW1
    ''' cell, hides the picker and refocuses the grid before the colour step below.
    ''' </summary>
    Private Sub ListYesNo_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown

        If e.KeyCode = Keys.Enter Then
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.TextBox1.Text

            ListYesNo.Visible = False
            KpGridW1.Focus()

            ' When the pick is "N", the width and field type cells of the row are drawn in white
            ' text. The cursor then jumps to column 0 of the next row, if there is one, so those two
            ' cells are skipped.
            If ListYesNo.TextBox1.Text = "N" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.ForeColor = Color.White

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.ForeColor = Color.White

                e.SuppressKeyPress = True

                If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                End If
                Application.DoEvents()
            Else
                ' Color.Empty removes the per-cell override, so the Width and Field Type cells
                ' return to the grid's normal text colour after an earlier white pick.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Style.ForeColor = Color.Empty
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Style.ForeColor = Color.Empty
            End If


        End If


    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
    End Sub

    ''' <summary>
    ''' Fills the two pick lists before the grids are built. The key-press handler opens a picker
    ''' only while its list holds more than one item, so these lists must be filled first.
    ''' </summary>
    Private Sub frmConfigGridSetting2_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each list is cleared before AddRange, so loading the form again does not duplicate
        ' entries.
        ListYesNo.ListBox1.Items.Clear()
        ListYesNo.ListBox1.Items.AddRange(New Object() {"Yes", "No"})
        ListPriceOn.ListBox1.Items.Clear()
        ListPriceOn.ListBox1.Items.AddRange(New Object() {"Fixed", "Variable", "Semi-Variable"})
        SetupGrid_Trans()
    End Sub

    ' Writes the line names back to udtMasterItemDes and each KpGridW1 row (caption, visible, width,
    ' field type) back to the GridSetting record of the series whose GridID DataGridTrans row m carries.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Cleared before the prompt, so only a non-zero answer from the dialog lets the save go
        ' on.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Save this Grid Setting ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' Declining leaves every grid and udtMasterItemDes unchanged, and the form stays open.
        If YesNoClick = 0 Then Exit Sub
        ' The copy stops at the shorter of the grid and the array. For example, 20 grid rows
        ' against an array with UBound 14 copy rows 0 to 14, and the extra rows are not written
        ' back.
        For i = 0 To Math.Min(KpGridV1.Grid.RowCount, UBound(GlobalConstant.udtMasterItemDes) + 1) - 1
            ' Appending "" turns a Nothing cell into an empty string, so a cleared name is stored
            ' as "".
            GlobalConstant.udtMasterItemDes(i) = KpGridV1.Grid.Rows(i).Cells(0).Value & ""
        Next
        ' The array is resized to exactly one entry per KpGridW1 row. Entries from any earlier
        ' save are discarded and rebuilt below.
        ReDim udtudtGridSets(KpGridW1.Grid.RowCount - 1)
        For m = 0 To KpGridW1.Grid.RowCount - 1
            Dim R As DataGridViewRow = KpGridW1.Grid.Rows(m)
            ' Srno is the zero-based row position at save time, so the stored order follows the
            ' order of rows in the grid.
            udtudtGridSets(m).Srno = m
            udtudtGridSets(m).SeriesCode = tmpSeriesCode
            ' The GridID comes from the DataGridTrans row at the same index. A KpGridW1 row with
            ' no partner row gets an empty ID rather than an out-of-range error.
            udtudtGridSets(m).GrdTagNameID = If(m < DataGridTrans.RowCount, DataGridTrans.Rows(m).Tag & "", "")
            udtudtGridSets(m).Caption = R.Cells(0).Value & ""
            ' The Yes/No text is converted back through MasterYesNo2TrueFalse, and & "" passes an
            ' empty string rather than Nothing for a blank cell.
            udtudtGridSets(m).Visible = GlobalConstant.MasterYesNo2TrueFalse(R.Cells(1).Value & "")
            ' Val reads the leading number of the cell text, so "120" saves 120 and a blank or
            ' non-numeric cell saves 0.
            udtudtGridSets(m).Width = Val(R.Cells(2).Value & "")
            ' Only the exact texts Variable and Semi-Variable are matched. A blank cell, or any
            ' other text, is saved as Fixed.
            Select Case R.Cells(3).Value & ""
                Case "Variable" : udtudtGridSets(m).FieldType = Grid_FieldType.Variable
                Case "Semi-Variable" : udtudtGridSets(m).FieldType = Grid_FieldType.SemiVariable
                Case Else : udtudtGridSets(m).FieldType = Grid_FieldType.Fixed
            End Select
        Next
        ' udtudtGridSets is fully built before UpdateGridConfig is called with the series code,
        ' and the form closes once that call returns.
        UpdateGridConfig(tmpSeriesCode)
        Me.Close()
    End Sub
End Class
