' Edits the price-list rows stored in the MutiPriceList table for one SalePurType and one date,
' with the rows shown in a grid. SetGrid builds 162 columns whose labels and visibility depend on
' ParameterInItem, ItemSaleMultiplePrice and ItemAppliedOn, but loading, saving and deleting read
' and write only the first six columns. Leaving txtDate reloads that date's rows. A key press in a
' cell opens an overlay text box (txtPriceName or txtMarkup) over the cell, and Enter copies its
' text back into the cell. Saving deletes the stored rows for the type and date and then reinserts
' the grid rows; quit and delete ask for confirmation through frmMsgYesNo, which reports the
' answer in CompInfo.YesNoClick.
Imports ADODB

Public Class frmMPriceListMaster
    ''' <summary>
    ''' Written into the MasterCode column of every inserted row; the delete and load queries do not
    ''' filter on it.
    ''' </summary>
    Public MasterCode As Long
    ''' <summary>
    ''' Used in the WHERE clause of every delete and load, and written on every insert, so each type
    ''' keeps its own rows for a date.
    ''' </summary>
    Public SalePurType As Integer
    Public EnableDateWiseItemPricing As Boolean
    Dim ConfInv2 As MasterStuctures.udtConfigInventory
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Dim ConfAcct As MasterStuctures.udtConfigAccount
    ''' <summary>
    ''' In SetGrid, True labels columns 1 to 5 "Para 1" to "Para 5"; False hides them.
    ''' </summary>
    Public ParameterInItem As Boolean
    ''' <summary>
    ''' In SetGrid, True takes the price-line labels from Config and shows the sale
    ''' MRP/discount/markup columns; False takes the labels from GridSetting and shows the purchase
    ''' ones.
    ''' </summary>
    Public ItemSaleMultiplePrice As Boolean
    ''' <summary>
    ''' Chooses which unit column of each price line SetGrid labels: 0 is MU, 1 is AU, 2 is SU and 3
    ''' is all three. Any other value never advances the column counter, so columns 6 to 155 all end
    ''' up hidden.
    ''' </summary>
    Public ItemAppliedOn As Integer
    Private GrdTag_DateFrom As Integer = 0
    Private GrdTag_Para1 As Integer = 1
    Private GrdTag_Para2 As Integer = 2
    Private GrdTag_Para3 As Integer = 3
    Private GrdTag_Para4 As Integer = 4
    Private GrdTag_Para5 As Integer = 5
    Private GrdTag_SalePriceMU1 As Integer = 6
    Private GrdTag_SalePriceAU1 As Integer = 7
    Private GrdTag_SalePriceSU1 As Integer = 8
    Private GrdTag_SalePriceMU2 As Integer = 9
    Private GrdTag_SalePriceAU2 As Integer = 10
    Private GrdTag_SalePriceSU2 As Integer = 11
    Private GrdTag_SalePriceMU3 As Integer = 12
    Private GrdTag_SalePriceAU3 As Integer = 13
    Private GrdTag_SalePriceSU3 As Integer = 14
    Private GrdTag_SalePriceMU4 As Integer = 15
    Private GrdTag_SalePriceAU4 As Integer = 16
    Private GrdTag_SalePriceSU4 As Integer = 17
    Private GrdTag_SalePriceMU5 As Integer = 18
    Private GrdTag_SalePriceAU5 As Integer = 19
    Private GrdTag_SalePriceSU5 As Integer = 20
    Private GrdTag_SalePriceMU6 As Integer = 21
    Private GrdTag_SalePriceAU6 As Integer = 22
    Private GrdTag_SalePriceSU6 As Integer = 23
    Private GrdTag_SalePriceMU7 As Integer = 24
    Private GrdTag_SalePriceAU7 As Integer = 25
    Private GrdTag_SalePriceSU7 As Integer = 26
    Private GrdTag_SalePriceMU8 As Integer = 27
    Private GrdTag_SalePriceAU8 As Integer = 28
    Private GrdTag_SalePriceSU8 As Integer = 29
    Private GrdTag_SalePriceMU9 As Integer = 30
    Private GrdTag_SalePriceAU9 As Integer = 31
    Private GrdTag_SalePriceSU9 As Integer = 32
    Private GrdTag_SalePriceMU10 As Integer = 33
    Private GrdTag_SalePriceAU10 As Integer = 34
    Private GrdTag_SalePriceSU10 As Integer = 35
    Private GrdTag_SalePriceMU11 As Integer = 36
    Private GrdTag_SalePriceAU11 As Integer = 37
    Private GrdTag_SalePriceSU11 As Integer = 38
    Private GrdTag_SalePriceMU12 As Integer = 39
    Private GrdTag_SalePriceAU12 As Integer = 40
    Private GrdTag_SalePriceSU12 As Integer = 41
    Private GrdTag_SalePriceMU13 As Integer = 42
    Private GrdTag_SalePriceAU13 As Integer = 43
    Private GrdTag_SalePriceSU13 As Integer = 44
    Private GrdTag_SalePriceMU14 As Integer = 45
    Private GrdTag_SalePriceAU14 As Integer = 46
    Private GrdTag_SalePriceSU14 As Integer = 47
    Private GrdTag_SalePriceMU15 As Integer = 48
    Private GrdTag_SalePriceAU15 As Integer = 49
    Private GrdTag_SalePriceSU15 As Integer = 50
    Private GrdTag_SalePriceMU16 As Integer = 51
    Private GrdTag_SalePriceAU16 As Integer = 52
    Private GrdTag_SalePriceSU16 As Integer = 53
    Private GrdTag_SalePriceMU17 As Integer = 54
    Private GrdTag_SalePriceAU17 As Integer = 55
    Private GrdTag_SalePriceSU17 As Integer = 56
    Private GrdTag_SalePriceMU18 As Integer = 57
    Private GrdTag_SalePriceAU18 As Integer = 58
    Private GrdTag_SalePriceSU18 As Integer = 59
    Private GrdTag_SalePriceMU19 As Integer = 60
    Private GrdTag_SalePriceAU19 As Integer = 61
    Private GrdTag_SalePriceSU19 As Integer = 62
    Private GrdTag_SalePriceMU20 As Integer = 63
    Private GrdTag_SalePriceAU20 As Integer = 64
    Private GrdTag_SalePriceSU20 As Integer = 65
    Private GrdTag_SalePriceMU21 As Integer = 66
    Private GrdTag_SalePriceAU21 As Integer = 67
    Private GrdTag_SalePriceSU21 As Integer = 68
    Private GrdTag_SalePriceMU22 As Integer = 69
    Private GrdTag_SalePriceAU22 As Integer = 70
    Private GrdTag_SalePriceSU22 As Integer = 71
    Private GrdTag_SalePriceMU23 As Integer = 72
    Private GrdTag_SalePriceAU23 As Integer = 73
    Private GrdTag_SalePriceSU23 As Integer = 74
    Private GrdTag_SalePriceMU24 As Integer = 75
    Private GrdTag_SalePriceAU24 As Integer = 76
    Private GrdTag_SalePriceSU24 As Integer = 77
    Private GrdTag_SalePriceMU25 As Integer = 78
    Private GrdTag_SalePriceAU25 As Integer = 79
    Private GrdTag_SalePriceSU25 As Integer = 80
    Private GrdTag_PurPriceMU1 As Integer = 81
    Private GrdTag_PurPriceAU1 As Integer = 82
    Private GrdTag_PurPriceSU1 As Integer = 83
    Private GrdTag_PurPriceMU2 As Integer = 84
    Private GrdTag_PurPriceAU2 As Integer = 85
    Private GrdTag_PurPriceSU2 As Integer = 86
    Private GrdTag_PurPriceMU3 As Integer = 87
    Private GrdTag_PurPriceAU3 As Integer = 88
    Private GrdTag_PurPriceSU3 As Integer = 89
    Private GrdTag_PurPriceMU4 As Integer = 90
    Private GrdTag_PurPriceAU4 As Integer = 91
    Private GrdTag_PurPriceSU4 As Integer = 92
    Private GrdTag_PurPriceMU5 As Integer = 93
    Private GrdTag_PurPriceAU5 As Integer = 94
    Private GrdTag_PurPriceSU5 As Integer = 95
    Private GrdTag_PurPriceMU6 As Integer = 96
    Private GrdTag_PurPriceAU6 As Integer = 97
    Private GrdTag_PurPriceSU6 As Integer = 98
    Private GrdTag_PurPriceMU7 As Integer = 99
    Private GrdTag_PurPriceAU7 As Integer = 100
    Private GrdTag_PurPriceSU7 As Integer = 101
    Private GrdTag_PurPriceMU8 As Integer = 102
    Private GrdTag_PurPriceAU8 As Integer = 103
    Private GrdTag_PurPriceSU8 As Integer = 104
    Private GrdTag_PurPriceMU9 As Integer = 105
    Private GrdTag_PurPriceAU9 As Integer = 106
    Private GrdTag_PurPriceSU9 As Integer = 107
    Private GrdTag_PurPriceMU10 As Integer = 108
    Private GrdTag_PurPriceAU10 As Integer = 109
    Private GrdTag_PurPriceSU10 As Integer = 110
    Private GrdTag_PurPriceMU11 As Integer = 111
    Private GrdTag_PurPriceAU11 As Integer = 112
    Private GrdTag_PurPriceSU11 As Integer = 113
    Private GrdTag_PurPriceMU12 As Integer = 114
    Private GrdTag_PurPriceAU12 As Integer = 115
    Private GrdTag_PurPriceSU12 As Integer = 116
    Private GrdTag_PurPriceMU13 As Integer = 117
    Private GrdTag_PurPriceAU13 As Integer = 118
    Private GrdTag_PurPriceSU13 As Integer = 119
    Private GrdTag_PurPriceMU14 As Integer = 120
    Private GrdTag_PurPriceAU14 As Integer = 121
    Private GrdTag_PurPriceSU14 As Integer = 122
    Private GrdTag_PurPriceMU15 As Integer = 123
    Private GrdTag_PurPriceAU15 As Integer = 124
    Private GrdTag_PurPriceSU15 As Integer = 125
    Private GrdTag_PurPriceMU16 As Integer = 126
    Private GrdTag_PurPriceAU16 As Integer = 127
    Private GrdTag_PurPriceSU16 As Integer = 128
    Private GrdTag_PurPriceMU17 As Integer = 129
    Private GrdTag_PurPriceAU17 As Integer = 130
    Private GrdTag_PurPriceSU17 As Integer = 131
    Private GrdTag_PurPriceMU18 As Integer = 132
    Private GrdTag_PurPriceAU18 As Integer = 133
    Private GrdTag_PurPriceSU18 As Integer = 134
    Private GrdTag_PurPriceMU19 As Integer = 135
    Private GrdTag_PurPriceAU19 As Integer = 136
    Private GrdTag_PurPriceSU19 As Integer = 137
    Private GrdTag_PurPriceMU20 As Integer = 138
    Private GrdTag_PurPriceAU20 As Integer = 139
    Private GrdTag_PurPriceSU20 As Integer = 140
    Private GrdTag_PurPriceMU21 As Integer = 141
    Private GrdTag_PurPriceAU21 As Integer = 142
    Private GrdTag_PurPriceSU21 As Integer = 143
    Private GrdTag_PurPriceMU22 As Integer = 144
    Private GrdTag_PurPriceAU22 As Integer = 145
    Private GrdTag_PurPriceSU22 As Integer = 146
    Private GrdTag_PurPriceMU23 As Integer = 147
    Private GrdTag_PurPriceAU23 As Integer = 148
    Private GrdTag_PurPriceSU23 As Integer = 149
    Private GrdTag_PurPriceMU24 As Integer = 150
    Private GrdTag_PurPriceAU24 As Integer = 151
    Private GrdTag_PurPriceSU24 As Integer = 152
    Private GrdTag_PurPriceMU25 As Integer = 153
    Private GrdTag_PurPriceAU25 As Integer = 154
    Private GrdTag_PurPriceSU25 As Integer = 155
    Private GrdTag_SaleMRP As Integer = 156
    Private GrdTag_SaleDiscount As Integer = 157
    Private GrdTag_SaleMarkup As Integer = 158
    Private GrdTag_PurMRP As Integer = 159
    Private GrdTag_PurDiscount As Integer = 160
    Private GrdTag_PurMarkup As Integer = 161
    ''' <summary>
    ''' One past the last index, 161, which makes it the column count that SetGrid assigns.
    ''' </summary>
    Private GrdTag_TotalColCount As Integer = 162 'TotalColCount + 1

    Public Sub New()
        InitializeComponent()
        ' Added after InitializeComponent because the control KpGridW1 must exist before a handler
        ' can attach to it.
        AddHandler Me.Load, AddressOf frmMPriceListMaster_Load
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
    End Sub

    Private Sub frmMPriceListMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            ' Reset to 0 before the dialog opens, so only a yes given in this dialog closes the
            ' form and a stale 1 from an earlier prompt cannot.
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            ' The default instance is disposed after each prompt, so every reference to
            ' frmMsgYesNo starts with a fresh form.
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Me.Close()
            End If
        ElseIf (e.KeyCode = Windows.Forms.Keys.S And e.Alt) Or e.KeyCode = Windows.Forms.Keys.F2 Then
            Call Me.cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Windows.Forms.Keys.F8 Or e.KeyCode = Windows.Forms.Keys.Delete Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Delete"
            frmMsgYesNo.lblMsg.Text = "Do You Want To Delete the price list for date " & txtDate.TextBox1.Text & " ? "
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Dim _RsTmpChk As ADODB.Recordset
                _RsTmpChk = New ADODB.Recordset
                ' Removes every row with this SalePurType and the typed date, whatever their
                ' MasterCode. The date goes in as a #dd-MMM-yyyy# literal, and CDate throws if
                ' txtDate does not hold a valid date.
                _RsTmpChk = C_EQ.RunTmpSqlQueryExecute("delete from MutiPriceList where SalePurType = " & SalePurType & " and AppDate = #" & Format(CDate(txtDate.TextBox1.Text), "dd-MMM-yyyy") & "#", 1)
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Price List Deleted"
                frmMsgOk.lblMsg.Text = "Price List Deleted Successfully."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The form closes after the delete, so the grid rows are not left on screen to be
                ' saved again.
                Me.Close()
            End If
        Else
        End If
    End Sub

    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId
        ' The check is a late-bound comparison on the sender's Text, so only the exact caption
        ' "[F8] - Delete" acts and every other shortcut is ignored.
        If sender.text = "[F8] - Delete" Then
            CompInfo.YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Delete"
            frmMsgYesNo.lblMsg.Text = "Do You Want To Delete ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If CompInfo.YesNoClick = 1 Then
                Dim _RsTmpChk As ADODB.Recordset
                _RsTmpChk = New ADODB.Recordset
                ' Runs the same delete as the F8 key, but shows no success message.
                _RsTmpChk = C_EQ.RunTmpSqlQueryExecute("delete from MutiPriceList where SalePurType = " & SalePurType & " and AppDate = #" & Format(CDate(txtDate.TextBox1.Text), "dd-MMM-yyyy") & "#", 1)
                Me.Close()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Saving replaces the whole list for the type and date: the old rows are deleted first, then
    ''' each filled grid row is inserted.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim _RsTmpChk As ADODB.Recordset
        _RsTmpChk = New ADODB.Recordset
        ' The delete runs first so that rows removed from the grid are not kept and saving the
        ' same date twice does not duplicate rows. Nothing in this method wraps the delete and the
        ' inserts together, so a failed insert leaves the delete and the earlier inserts in
        ' effect.
        _RsTmpChk = C_EQ.RunTmpSqlQueryExecute("delete from MutiPriceList where SalePurType = " & SalePurType & " and AppDate = #" & Format(CDate(txtDate.TextBox1.Text), "dd-MMM-yyyy") & "#", 1)
        Dim i As Integer
        Dim xsql As String
        ' GrdID numbers the saved rows 1, 2, 3… in grid order.
        i = 1
        For A = 0 To KpGridW1.Grid.RowCount - 1
            ' Saving stops at the first row whose first cell is empty. For example, with codes in
            ' rows 1, 2 and 4, only two rows are saved, with GrdID 1 and 2.
            If Len(KpGridW1.Grid.Rows(A).Cells(0).Value) = 0 Then Exit For
            xsql = " INSERT INTO MutiPriceList ([GrdID],[MasterCode],[AppDate] ,[SalePurType],[PriceListCode]   ,[Price] ,[MRP] ,[CompDis] ,[CompMark] ,[Notional] )   "
            xsql = xsql & "  VALUES ( "
            ' This value is converted by C_MS.getLongDate, while the delete and load queries
            ' format the same text as a #dd-MMM-yyyy# literal.
            xsql = xsql & " " & i & "," & MasterCode & ", " & C_MS.getLongDate(txtDate.TextBox1.Text) & ", " & SalePurType & " ,'"

            ' Cells 0 to 5 map in order to PriceListCode, Price, MRP, CompDis, CompMark and
            ' Notional. Every value is sent as a quoted text literal through SqlText.
            xsql = xsql & SqlText(KpGridW1.Grid.Rows(A).Cells(0).Value) & "' ,'" & SqlText(KpGridW1.Grid.Rows(A).Cells(1).Value) & "' ,'" & SqlText(KpGridW1.Grid.Rows(A).Cells(2).Value) & "' ,'" & SqlText(KpGridW1.Grid.Rows(A).Cells(3).Value) & "' ,'" & SqlText(KpGridW1.Grid.Rows(A).Cells(4).Value) & "' ,'" & SqlText(KpGridW1.Grid.Rows(A).Cells(5).Value) & "'"
            xsql = xsql & " ) "
            i = i + 1
            _RsTmpChk = C_EQ.RunTmpSqlQueryExecute(xsql, 1)
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Turns Nothing into an empty string and doubles each single quote so that a value can sit
    ''' inside a quoted SQL literal; "A'B" becomes "A''B".
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Replace("" & Value, "'", "''")
    End Function

    ''' <summary>
    ''' Shapes the grid for the current flags. It writes only column names, widths, alignment and
    ''' visibility, and it resets the row count to 999.
    ''' </summary>
    Private Sub SetGrid()
        Dim i As Integer
        Dim j As Integer
        Dim tmpString As String
        ' j points to the next price column to use. It starts at 6, the first price column, in
        ' both branches.
        j = 6
        KpGridW1.Grid.ColumnCount = GrdTag_TotalColCount
        KpGridW1.Grid.Columns(GrdTag_DateFrom).Name = "Applied From"
        If ParameterInItem = True Then
            KpGridW1.Grid.Columns(GrdTag_Para1).Name = "Para 1"
            KpGridW1.Grid.Columns(GrdTag_Para2).Name = "Para 2"
            KpGridW1.Grid.Columns(GrdTag_Para3).Name = "Para 3"
            KpGridW1.Grid.Columns(GrdTag_Para4).Name = "Para 4"
            KpGridW1.Grid.Columns(GrdTag_Para5).Name = "Para 5"
        Else
            KpGridW1.Grid.Columns(GrdTag_Para1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Para2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Para3).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Para4).Visible = False
            KpGridW1.Grid.Columns(GrdTag_Para5).Visible = False
        End If

        tmpString = ""

        Dim pRs As ADODB.Recordset
        If ItemSaleMultiplePrice = True Then
            pRs = C_EQ.RunSqlQueryExecute(" select  T2,T3,T4,T5,T6,T7,T8,T9,T10,T11,T12,T13,T14,T15,T16,T17,T18,T19,T20,T21,T22,T23,T24,T25,T26  from Config   where MasterType = 5 and MasterCode = 6   ", 1, 0, "")
            ' Each pass uses three consecutive columns, whatever ItemAppliedOn is (when it is 0 to
            ' 3). The line count comes from the global inventory configuration.
            For i = 0 To GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceLines - 1
                tmpString = CStr(pRs.Fields(i).Value)
                ' With ItemAppliedOn = 1 and two lines, column 6 is hidden, 7 becomes "label(AU)",
                ' 8 is hidden, then 9 is hidden, 10 is AU and 11 is hidden, leaving j at 12.
                If ItemAppliedOn = 0 Then
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(MU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                ElseIf ItemAppliedOn = 1 Then
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(AU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                ElseIf ItemAppliedOn = 2 Then
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(SU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                ElseIf ItemAppliedOn = 3 Then
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(MU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(AU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(SU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                End If
            Next i
            ' Hides every price column not used above. With four lines, j ends at 18, so columns
            ' 18 to 155 are hidden, which includes all purchase columns.
            For i = j To 155
                KpGridW1.Grid.Columns(i).Visible = False
            Next
            ' In this mode the sale MRP/discount/markup columns are labelled and the purchase ones
            ' are hidden.
            KpGridW1.Grid.Columns(156).Name = "MRP Price"
            KpGridW1.Grid.Columns(157).Name = "C.Discount"
            KpGridW1.Grid.Columns(158).Name = "C.Markup"
            KpGridW1.Grid.Columns(159).Visible = False
            KpGridW1.Grid.Columns(160).Visible = False
            KpGridW1.Grid.Columns(161).Visible = False
        Else
            ' Columns 6 to 30 are hidden here. The loop below also starts from j = 6 and changes
            ' only names and alignment, never visibility.
            For i = 6 To 30
                KpGridW1.Grid.Columns(i).Visible = False
            Next
            ' The purchase labels come from the GridSetting row with MasterType 5 and MasterCode
            ' 6, and field i labels line i + 1.
            pRs = C_EQ.RunSqlQueryExecute(" select  T27,T28,T29,T30,T31,T32,T33,T34,T35,T36,T37,T38,T39,T40,T41,T42,T43,T44,T45,T46,T47,T48,T49,T50  from GridSetting   where  MasterType = 5 and MasterCode = 6     ", 1, 0, "")
            For i = 0 To GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceLines - 1
                tmpString = CStr(pRs.Fields(i).Value)
                If ItemAppliedOn = 0 Then
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(MU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                ElseIf ItemAppliedOn = 1 Then
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(AU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                ElseIf ItemAppliedOn = 2 Then
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Visible = False
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(SU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                ElseIf ItemAppliedOn = 3 Then
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(MU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(AU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                    KpGridW1.Grid.Columns(j).Name = tmpString & "(SU)"
                    KpGridW1.Grid.Columns(j).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    j = j + 1
                End If
            Next i
            ' As in the sale branch, every price column from j to 155 is hidden.
            For i = j To 155
                KpGridW1.Grid.Columns(i).Visible = False
            Next
            ' In this mode the sale trio is hidden and the purchase MRP/discount/markup columns
            ' are labelled.
            KpGridW1.Grid.Columns(156).Visible = False
            KpGridW1.Grid.Columns(157).Visible = False
            KpGridW1.Grid.Columns(158).Visible = False
            KpGridW1.Grid.Columns(159).Name = "MRP Price"
            KpGridW1.Grid.Columns(160).Name = "C.Discount"
            KpGridW1.Grid.Columns(161).Name = "C.Markup"
        End If
        ' Sorting is turned off so that clicking a header cannot reorder rows. Saving depends on
        ' row order and stops at the first blank row.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridW1.Grid.Columns(0).Width = 150
        KpGridW1.Grid.Columns(1).Width = 150
        KpGridW1.Grid.Columns(2).Width = 150
        KpGridW1.Grid.Columns(3).Width = 150
        KpGridW1.Grid.Columns(4).Width = 150
        KpGridW1.Grid.Columns(5).Width = 150
        ' A fixed 999 rows, which caps how many entries can be saved.
        KpGridW1.Grid.RowCount = 999

        ' Lets pending UI messages run so the grid is laid out before its row headers are filled.
        System.Windows.Forms.Application.DoEvents()
        'Sno Heading Code
        For Each gridRow As DataGridViewRow In KpGridW1.Grid.Rows
            ' Each row header shows a 1-based serial number, 1 to 999.
            gridRow.HeaderCell.Value = String.Format("{0}", gridRow.Index + 1)
        Next
        ' Selection stays white while no cell has focus; the CellGotFocus handler switches it to
        ' silver.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
        System.Windows.Forms.Application.DoEvents()

        Exit Sub
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' Shows the selection highlight only while a grid cell has focus; the CellLostFocus
        ' handler below turns it back to white.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Starts cell editing on a key press. Tab (9) does nothing, Escape (27) and Enter (13) leave,
    ''' and column 0 opens no editor. Columns 1, 2 and 5 open txtPriceName, and columns 3 and 4 open
    ''' txtMarkup.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If Asc(e.KeyChar) = 9 Then
        ElseIf Asc(e.KeyChar) = 27 Or Asc(e.KeyChar) = 13 Then
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            Exit Sub
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
            txtPriceName.TextBox1.Text = ""
            txtPriceName.TextBox1.SelectionStart = 1
            ' The cell rectangle is measured relative to the inner grid, so the position of
            ' KpGridW1 is added to place the overlay over the cell on the form.
            txtPriceName.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtPriceName.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtPriceName.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtPriceName.Visible = True
            txtPriceName.Focus()
            ' The overlay starts with the key that was pressed, so the first keystroke is not
            ' lost. SelectionStart = 1 then puts the caret after that character so typing
            ' continues.
            txtPriceName.TextBox1.Text = e.KeyChar
            txtPriceName.TextBox1.SelectionStart = 1
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Then
            txtMarkup.TextBox1.Text = ""
            txtMarkup.TextBox1.SelectionStart = 1
            txtMarkup.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtMarkup.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtMarkup.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtMarkup.Visible = True
            txtMarkup.Focus()
            txtMarkup.TextBox1.Text = e.KeyChar
            txtMarkup.TextBox1.SelectionStart = 1
        Else
        End If
    End Sub

    Private Sub txtPriceName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPriceName.Text_KeyDown
        Dim i As Integer
        Dim pos As Integer
        pos = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                pos = i
                Exit For
            End If
        Next
        ' On Enter, the text goes through CDbl and is formatted to ItemPriceDecimal places, so
        ' text that is not a number throws here. Any other key leaves the overlay open.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(CDbl(txtPriceName.TextBox1.Text), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Hiding the overlay and focusing KpGridW1 returns keyboard input to the grid for the
            ' next cell.
            txtPriceName.Visible = False
            KpGridW1.Focus()
        Else
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtDate_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
    End Sub

    ''' <summary>
    ''' Unlike the price overlay, this one stores its text exactly as typed, with no numeric
    ''' conversion. Columns 3 and 4 can therefore hold any text, which SqlText later quotes.
    ''' </summary>
    Private Sub txtMarkup_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMarkup.Text_KeyDown
        Dim i As Integer
        Dim pos As Integer
        pos = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                pos = i
                Exit For
            End If
        Next
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            txtMarkup.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtMarkup.TextBox1.Text
            KpGridW1.Focus()
            ' Cleared so the overlay holds no old text when it next opens.
            txtMarkup.TextBox1.Text = ""
            System.Windows.Forms.Application.DoEvents()
            ' e.KeyCode is always Enter at this point, so the test only asks whether the current
            ' row is the last one (index 998 of 999). Either branch leaves focus on the grid.
            If e.KeyCode = Windows.Forms.Keys.Enter And KpGridW1.Grid.RowCount - 1 = KpGridW1.Grid.CurrentRow.Index Then
                Exit Sub
            Else
                KpGridW1.Focus()
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid whenever the date is validated, using the same SalePurType and date filter
    ''' as the delete.
    ''' </summary>
    Private Sub txtDate_Text_Validate(ByVal sender As Object) Handles txtDate.Text_Validate
        Dim _RsTmpChk As ADODB.Recordset
        _RsTmpChk = New Recordset
        _RsTmpChk = C_EQ.RunTmpSqlQueryReturn(" select * from MutiPriceList  where  SalePurType = " & SalePurType & " and  AppDate = #" & Format(CDate(txtDate.TextBox1.Text), "dd-MMM-yyyy") & "#", 1)
        Dim i As Integer
        ' Only columns 1 to 5 of the filled rows are blanked, up to the first row with an empty
        ' code. Column 0 keeps its old value.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            KpGridW1.Grid.Rows(i).Cells(1).Value = ""
            KpGridW1.Grid.Rows(i).Cells(2).Value = ""
            KpGridW1.Grid.Rows(i).Cells(3).Value = ""
            KpGridW1.Grid.Rows(i).Cells(4).Value = ""
            KpGridW1.Grid.Rows(i).Cells(5).Value = ""
        Next
        i = 0
        ' Records are placed from row 0 in the order the recordset returns them. For example, if 5
        ' rows were shown and 3 records load, rows 0 to 2 get new data and rows 3 and 4 keep their
        ' old codes with blank values, so a later save writes those two rows as well.
        Do While _RsTmpChk.EOF = False
            KpGridW1.Grid.Rows(i).Cells(0).Value = _RsTmpChk.Fields("PriceListCode").Value
            ' Price and MRP go through CDbl and are formatted to ItemPriceDecimal places. CompDis,
            ' CompMark and Notional are copied as stored.
            KpGridW1.Grid.Rows(i).Cells(1).Value = KPCurrencyFormat(CDbl(_RsTmpChk.Fields("Price").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(2).Value = KPCurrencyFormat(CDbl(_RsTmpChk.Fields("MRP").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(3).Value = _RsTmpChk.Fields("CompDis").Value
            KpGridW1.Grid.Rows(i).Cells(4).Value = _RsTmpChk.Fields("CompMark").Value
            KpGridW1.Grid.Rows(i).Cells(5).Value = _RsTmpChk.Fields("Notional").Value
            i = i + 1
            _RsTmpChk.MoveNext()
        Loop
    End Sub

End Class
