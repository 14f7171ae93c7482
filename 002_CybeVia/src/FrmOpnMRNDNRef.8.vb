' Writes opening reference rows into VchItemRef from the grid on this form. GenerateVchItemRef
' walks the grid rows, gets a fresh RefCode from GetMaxRefcode for each row, collects column/value
' pairs in a Galaxy list and joins them into one INSERT that C_EQ runs. Grid cells hold master
' names, which C_MS.MasterName2Code turns into codes; its numeric argument picks the master list.
' CmdDown locks the header controls and moves focus to the grid, and CmdUP unlocks them. The type
' selector and KpListBox1 handlers keep the dependent controls (Label6, KpListDefault1,
' KpListBox2) in step with the current choice.
Imports ADODB
Partial Public Class FrmOpnMRNDNRef
    Inherits System.Windows.Forms.Form

#Region "Grid Tags"

#End Region

    ''' <summary>
    ''' Inserts one VchItemRef row per grid row, reading header values (voucher number, date,
    ''' VchType) and per-row cells. Because the check on the MC cell uses Exit Sub, rows below the
    ''' first row with an empty MC cell are never written.
    ''' </summary>
    Private Sub GenerateVchItemRef()
        Dim MaxRefCode As Long = 1
        Dim I As Int32
        With KpGridW1.Grid
            For I = 0 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_MC).Value = Nothing Then Exit Sub

                Dim KpGalaxy As New List(Of Galaxy)

                Dim c As Int32

                MaxRefCode = 1
                ' RefCode is queried again for every row, after the previous row's INSERT has run,
                ' so rows get consecutive codes: with an existing maximum of 40, three grid rows
                ' receive 41, 42 and 43. The assignment of 1 just above is always overwritten
                ' here.
                MaxRefCode = GetMaxRefcode()

                KpGalaxy.Add(New Galaxy("RefCode", KP_DoubleValue(CStr(MaxRefCode))))
                ' VchType 1301 stores RecType 23; any other voucher type stores RecType 6.
                ' AdjRecType is 23 in both branches.
                If VchType = 1301 Then
                    KpGalaxy.Add(New Galaxy("RecType", KP_DoubleValue(23)))
                    KpGalaxy.Add(New Galaxy("AdjRecType", KP_DoubleValue(23)))
                Else
                    KpGalaxy.Add(New Galaxy("RecType", KP_DoubleValue(6)))
                    KpGalaxy.Add(New Galaxy("AdjRecType", KP_DoubleValue(23)))
                End If

                KpGalaxy.Add(New Galaxy("ItemSrNo", KP_DoubleValue(1)))
                KpGalaxy.Add(New Galaxy("Method", KP_DoubleValue(1)))
                KpGalaxy.Add(New Galaxy("VchCode", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("VchNo", KP_StringValue(txtHeadVchno.TextBox1.Text)))
                KpGalaxy.Add(New Galaxy("VchType", KP_DoubleValue(VchType)))
                ' Each name is converted to its code in the master list chosen by the second
                ' argument. The result is stored through KP_DoubleValue like the other numeric
                ' columns.
                KpGalaxy.Add(New Galaxy("PartyCode", KP_DoubleValue(C_MS.MasterName2Code(.Rows(I).Cells(GrdTag_Party).Value, 2, Nothing))))
                KpGalaxy.Add(New Galaxy("ItemCode", KP_DoubleValue(C_MS.MasterName2Code(.Rows(I).Cells(GrdTag_ItemName).Value, 6, Nothing))))
                KpGalaxy.Add(New Galaxy("MCCode", KP_DoubleValue(C_MS.MasterName2Code(.Rows(I).Cells(GrdTag_MC).Value, 11, Nothing))))
                KpGalaxy.Add(New Galaxy("BinCode", KP_DoubleValue(C_MS.MasterName2Code(.Rows(I).Cells(GrdTag_Bin).Value, 130, Nothing))))

                'RefGrp
                KpGalaxy.Add(New Galaxy("RefGrp", KP_DoubleValue(0)))

                'SrNo
                KpGalaxy.Add(New Galaxy("SrNo", KP_DoubleValue(I + 1)))

                ' Dated, MfgDate and OpnDated all take the header date from txtDate1, while
                ' DueDate comes from the row's own cell.
                KpGalaxy.Add(New Galaxy("Dated", KP_DateQry(txtDate1.TextBox1.Text)))
                KpGalaxy.Add(New Galaxy("DueDate", KP_DateQry(.Rows(I).Cells(GrdTag_DueDate).Value)))

                KpGalaxy.Add(New Galaxy("RefNo", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_RefNo).Value)))

                KpGalaxy.Add(New Galaxy("Para1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value)))
                KpGalaxy.Add(New Galaxy("Para2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value)))
                KpGalaxy.Add(New Galaxy("Para3", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value)))
                KpGalaxy.Add(New Galaxy("Para4", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value)))
                KpGalaxy.Add(New Galaxy("Para5", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value)))

                KpGalaxy.Add(New Galaxy("MainQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MQ).Value)))
                KpGalaxy.Add(New Galaxy("AltQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AQ).Value)))
                KpGalaxy.Add(New Galaxy("SubQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SQ).Value)))

                KpGalaxy.Add(New Galaxy("Amount", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_Amt).Value)))

                KpGalaxy.Add(New Galaxy("MfgDate", KP_DateQry(txtDate1.TextBox1.Text)))
                KpGalaxy.Add(New Galaxy("Narration", KP_StringValue("")))


                KpGalaxy.Add(New Galaxy("OpenVch", KP_DoubleValue(0)))
                ' The minimum and maximum for each quantity kind are both set to the row's
                ' quantity, so each allowed range is a single value equal to MainQty, AltQty or
                ' SubQty.
                KpGalaxy.Add(New Galaxy("MinMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MQ).Value)))
                KpGalaxy.Add(New Galaxy("MaxMainQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MQ).Value)))
                KpGalaxy.Add(New Galaxy("MinAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AQ).Value)))
                KpGalaxy.Add(New Galaxy("MaxAltQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AQ).Value)))
                KpGalaxy.Add(New Galaxy("MinSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SQ).Value)))
                KpGalaxy.Add(New Galaxy("MaxSubQty", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SQ).Value)))

                KpGalaxy.Add(New Galaxy("OpenPartyType", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("OpenPartyAppOn", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("OpenPartyGrp", KP_DoubleValue(0)))

                KpGalaxy.Add(New Galaxy("OpenItemType", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("OpenItemAppOn", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("OpenItemGrp", KP_DoubleValue(0)))

                ' All price limits, the markup and the percent fields are written as zero.
                KpGalaxy.Add(New Galaxy("MinMainPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MaxMainPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MinAltPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MaxAltPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MinSubPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MaxSubPrice", KP_DoubleValue(0)))

                KpGalaxy.Add(New Galaxy("OpnDated", KP_DateQry(txtDate1.TextBox1.Text)))
                KpGalaxy.Add(New Galaxy("ParaItemSrno", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("MarkupPrice", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("QtyType", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("AppliedOn", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("PercentValue", KP_DoubleValue(0)))

                KpGalaxy.Add(New Galaxy("V1", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("v2", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("v3", KP_DoubleValue(0)))
                ' v4 carries the code of the row's Process cell, looked up in master list 206. The
                ' other numeric spare columns are zero.
                KpGalaxy.Add(New Galaxy("v4", KP_DoubleValue(C_MS.MasterName2Code(.Rows(I).Cells(GrdTag_Process).Value, 206, Nothing))))
                KpGalaxy.Add(New Galaxy("v5", KP_DoubleValue(0)))
                KpGalaxy.Add(New Galaxy("v6", KP_DoubleValue(0)))

                ' The text columns T1 to T5 carry BCN, lot number, track id, an empty string and
                ' job card number, in that order.
                KpGalaxy.Add(New Galaxy("T1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_BCN).Value)))
                KpGalaxy.Add(New Galaxy("T2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value)))
                KpGalaxy.Add(New Galaxy("T3", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackId).Value)))
                KpGalaxy.Add(New Galaxy("T4", KP_StringValue("")))
                KpGalaxy.Add(New Galaxy("T5", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_JobCardNo).Value)))

                KpGalaxy.Add(New Galaxy("NepaliDate", KP_StringValue("")))
                KpGalaxy.Add(New Galaxy("NepaliFY", KP_StringValue("")))

                ' Both loops walk the same list in the same order, so the i-th column name lines
                ' up with the i-th value. ColumnValue is appended exactly as the KP_ helper
                ' produced it, so any quoting or date formatting comes from that helper.
                Dim Qry As String = " INSERT INTO VchItemRef ("
                For c = 0 To KpGalaxy.Count - 1
                    If c > 0 Then Qry += ","
                    Qry += KpGalaxy(c).ColumnName
                Next
                Qry += ") values ( "
                For c = 0 To KpGalaxy.Count - 1
                    If c > 0 Then Qry += ","
                    Qry += KpGalaxy(c).ColumnValue
                Next
                Qry += " )"
                ' Each row is executed as its own statement, right after it is built.
                C_EQ.RunSqlQueryExecute(Qry, 1, Nothing, "")
            Next
        End With
    End Sub

    ''' <summary>
    ''' Returns one more than the largest RefCode in VchItemRef, for example 41 when the maximum is
    ''' 40. On an empty table MAX yields NULL, so the DBNull check leaves the result at 1.
    ''' </summary>
    Private Function GetMaxRefcode() As Long
        Dim qry As String
        Dim rs As ADODB.Recordset
        qry = "select max(RefCode) as vcode from VchItemRef "
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(qry, 1)

        GetMaxRefcode = 1
        If rs.RecordCount > 0 Then
            If IsDBNull(rs.Fields("vcode").Value) = False Then
                GetMaxRefcode = rs.Fields("vcode").Value + 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Same pattern as GetMaxRefcode, but it reads RefCode from VchJobDetails, so the two numbering
    ''' sequences are independent.
    ''' </summary>
    Private Function GetMaxRefcode2() As Long
        Dim qry As String
        Dim rs As ADODB.Recordset
        qry = "select max(RefCode) as vcode from VchJobDetails "
        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(qry, 1)

        GetMaxRefcode2 = 1
        If rs.RecordCount > 0 Then
            If IsDBNull(rs.Fields("vcode").Value) = False Then
                GetMaxRefcode2 = rs.Fields("vcode").Value + 1
            End If
        End If
    End Function

    ''' <summary>
    ''' Reports whether any VchItemRef row already has this RefNo. Single quotes are doubled before
    ''' the value is placed inside the SQL literal, so A'1 is sent as 'A''1'.
    ''' </summary>
    Private Function DuplicateRefNO(ByVal Refno As String) As Boolean
        Dim qry As String
        Dim rs As ADODB.Recordset
        qry = "select * from VchItemRef where refno='" & Replace(Refno, "'", "''") & "'"

        rs = New ADODB.Recordset
        rs = C_EQ.RunSqlQueryReturn(qry, 1)
        DuplicateRefNO = False
        If rs.RecordCount > 0 Then
            DuplicateRefNO = True
        End If
    End Function

    Private Sub txtType2_Load(sender As Object, e As EventArgs) Handles txtType2.Load

    End Sub

    ''' <summary>
    ''' The text is compared exactly with "RGP - Returnable Goods". That type disables Label6 and
    ''' hides KpListDefault1; any other text enables and shows them again.
    ''' </summary>
    Private Sub txtType2_Text_Change(sender As Object, e As EventArgs) Handles txtType2.Text_Change
        If txtType2.TextBox1.Text = "RGP - Returnable Goods" Then
            Label6.Enabled = False
            KpListDefault1.Visible = False
        Else
            Label6.Enabled = True
            KpListDefault1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On Enter, the highlighted list entry is copied into the text box first, then the same RGP
    ''' toggle as in Text_Change is applied to the new text.
    ''' </summary>
    Private Sub txtType2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtType2.TextBox1.Text = txtType2.ListBox1.Text
            If txtType2.TextBox1.Text = "RGP - Returnable Goods" Then
                Label6.Enabled = False
                KpListDefault1.Visible = False
            Else
                Label6.Enabled = True
                KpListDefault1.Visible = True
            End If
        End If
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    Private Sub KpListBox1_Load(sender As Object, e As EventArgs) Handles KpListBox1.Load

    End Sub

    ''' <summary>
    ''' On Enter, the chosen MC name is committed to the text box. KpListBox2 is then limited to
    ''' that MC's code (master list 11) and prefilled with the name of the MC's default bin.
    ''' </summary>
    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            KpListBox1.TextBox1.Text = KpListBox1.ListBox1.Text
            KpListBox2.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 11)
            KpListBox2.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 11)))
        End If
    End Sub

    ''' <summary>
    ''' Locks every header control and hands focus to the grid. The RefNo column is titled "Ref.
    ''' No." for returnable goods and "Job ID" for any other type, and CmdUP becomes the only way
    ''' back to the header.
    ''' </summary>
    Private Sub CmdDown_Click(sender As Object, e As EventArgs) Handles CmdDown.Click
        txtDate1.Enabled = False
        txtHeadVchno.Enabled = False
        txtType2.Enabled = False
        KpListDefault1.Enabled = False
        txtParty.Enabled = False
        KpListBox1.Enabled = False
        KpListBox2.Enabled = False
        CmdUP.Visible = True
        CmdDown.Visible = False
        If txtType2.TextBox1.Text = "RGP - Returnable Goods" Then
            KpGridW1.Grid.Columns(GrdTag_RefNo).HeaderText = "Ref. No."
        Else
            KpGridW1.Grid.Columns(GrdTag_RefNo).HeaderText = "Job ID"
        End If
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Reverses CmdDown: it re-enables the same header controls, swaps the button visibility back
    ''' and returns focus to the date field.
    ''' </summary>
    Private Sub CmdUP_Click(sender As Object, e As EventArgs) Handles CmdUP.Click
        txtDate1.Enabled = True
        txtHeadVchno.Enabled = True
        txtType2.Enabled = True
        KpListDefault1.Enabled = True
        txtParty.Enabled = True
        KpListBox1.Enabled = True
        KpListBox2.Enabled = True
        CmdUP.Visible = False
        CmdDown.Visible = True
        txtDate1.Focus()
    End Sub

    ''' <summary>
    ''' Repeats the Enter handling on validation, so leaving KpListBox1 without pressing Enter still
    ''' commits the selection and refreshes KpListBox2's MC filter and default bin.
    ''' </summary>
    Private Sub KpListBox1_Text_Validate(sender As Object, e As EventArgs) Handles KpListBox1.Text_Validate
        KpListBox1.TextBox1.Text = KpListBox1.ListBox1.Text
        KpListBox2.ListBinMC_CodeAllocate = C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 11)
        KpListBox2.TextBox1.Text = C_MS.MasterCode2Name(C_MS.MasterMC2BinDefCode(C_MS.MasterName2Code(KpListBox1.TextBox1.Text, 11)))
    End Sub

End Class
