' Fills the value picker for the first filter row from stock parameter history, using Button3's
' click handler. The handler requires a filter type, locks that choice and reveals the value
' picker. It then runs one SQL query against ItemParameterDetails for the column named by the
' type, limited to the current ItemCode, MCCode and BinCode. It adds each distinct non-blank value
' to txtValue1's list, turning parameter and supplier codes into names through C_MS. It then shows
' any previously saved value from ParamFilterAsOn1 and ParamFilterValue1, and disables Button3.
' The form shares vchcode, EnterKey_NotValid and YesNoClick with other code, and this handler can
' change vchcode.
Partial Public Class frmLoadParamFilter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs each time Button3 is clicked. All work depends on txtFilterOn1 already holding one of
    ''' the filter type captions tested below.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim SQ1 As String
        Dim rsHelpFilter As ADODB.Recordset
        Dim i As Integer
        ' Trim before Len means a type made only of spaces counts as blank. The error path returns
        ' before any control is changed, so the user can pick a type and click again.
        If Len(Trim(txtFilterOn1.TextBox1.Text)) = 0 Then
            ' YesNoClick is cleared before the dialog is shown.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            ' Lets pending window messages be handled before the dialog's title and message are
            ' filled in and it is opened.
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Blank Filter Type."

            ' Shown modally with this form as owner, so the handler waits here until the dialog
            ' closes.
            frmMsgOk.ShowDialog(Me)
            ' The message form is disposed after each use, so the next reference to frmMsgOk
            ' starts from a new form.
            frmMsgOk.Dispose()
            ' Focus goes back to the empty filter type so the user can correct it right away.
            txtFilterOn1.Focus()
            Exit Sub
        End If
        ' Reveals the value picker and the And/Or/End connector, which starts at "End". Disabling
        ' txtFilterOn1 keeps the loaded list matched to the chosen type, because the type can no
        ' longer change afterwards.
        txtValue1.Visible = True
        AndOrEnd1.Visible = True
        AndOrEnd1.TextBox1.Text = "End"
        AndOrEnd1.ListBox1.Text = "End"
        txtFilterOn1.Enabled = False

        ' Set to True once a type is accepted. Nothing in this handler sets it back.
        EnterKey_NotValid = True

        ' A voucher code of 0 is replaced by -99999 before it goes into the "vchcode <> ..."
        ' clauses. For example, with vchcode 0 the query reads "vchcode <> -99999", so rows stored
        ' with vchcode 0 stay in the list instead of being excluded. The shared vchcode keeps the
        ' new value after this handler returns.
        If vchcode = 0 Then
            vchcode = -99999

        End If
        Dim rsDetails_Search As New ADODB.Recordset
        ' Cleared first, so repeated loads do not pile up values from an earlier query.
        txtValue1.ListBox1.Items.Clear()
        ' Each branch is chosen by an exact match on the caption text. If no caption matches, no
        ' query runs, the list stays empty and rsHelpFilter remains Nothing.
        If txtFilterOn1.TextBox1.Text = "Param1" Then
            ' The inner query has two halves. The first takes PO, gate entry, order and bill
            ' vouchers, except vouchers with a tran1 row whose AdjRecType is 25 or 8. The second
            ' takes stock journal, location transfer, tool issue, service, delivery challan and
            ' type 0 vouchers, except vouchers in the listed return, opening, BOM, job, sample and
            ' fixed asset series.
            SQ1 = " select Para1 from ("
            ' ItemCode, MCCode, BinCode and vchcode are joined into the text unquoted, so they
            ' must format as plain numbers for the SQL to parse. Each half already groups by Para1
            ' before the union.
            SQ1 = SQ1 & " SELECT  Para1 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
            ' UNION ALL can return the same value twice, once from each half. For example, if
            ' Para1 = 12 appears on both a PO and a stock journal, this step yields two rows of
            ' 12.
            SQ1 = SQ1 & " union all SELECT  Para1 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
            ' The outer GROUP BY collapses duplicates from the two halves, so each Para1 value
            ' appears once in the list. In the example above, the two rows of 12 become one.
            SQ1 = SQ1 & " ) as m  group by   Para1 "
            ' Returns an ADO recordset positioned on its first row.
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            ' An empty result leaves the list empty. If the provider reports -1 because it has no
            ' count, the loop is skipped as well.
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    ' NULL values are skipped first, because Trim on a DBNull value would fail.
                    ' Values that are empty or only spaces are then skipped too.
                    If Not IsDBNull(rsHelpFilter.Fields("Para1").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Para1").Value)) > 0 Then
                            ' The stored value is a parameter code. The list shows the name
                            ' returned by MasterParameterCode2Name, not the code.
                            txtValue1.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(rsHelpFilter.Fields("Para1").Value))
                        End If

                    End If
                    ' Without MoveNext, EOF never becomes true and the loop never ends.
                    rsHelpFilter.MoveNext()
                End While
            Else
            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Param2" Then
            ' Same query and loading as Param1, but on the Para2 column.
            SQ1 = " select Para2 from ("
            SQ1 = SQ1 & " SELECT Para2 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
            SQ1 = SQ1 & " union all SELECT  Para2 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
            SQ1 = SQ1 & " ) as m  group by   Para2 "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("Para2").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Para2").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(rsHelpFilter.Fields("Para2").Value))
                        End If

                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else
            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Param3" Then
            ' Same query and loading as Param1, but on the Para3 column.
            SQ1 = " select Para3 from ("
            SQ1 = SQ1 & " SELECT  Para3 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
            SQ1 = SQ1 & " union all SELECT  Para3 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
            SQ1 = SQ1 & " ) as m  group by   Para3 "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("Para3").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Para3").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(rsHelpFilter.Fields("Para3").Value))
                        End If

                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else
            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Param4" Then
            ' Same query and loading as Param1, but on the Para4 column.
            SQ1 = " select Para4 from ("
            SQ1 = SQ1 & " SELECT  Para4 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
            SQ1 = SQ1 & " union all SELECT  Para4 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
            SQ1 = SQ1 & " ) as m  group by   Para4 "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("Para4").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Para4").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(rsHelpFilter.Fields("Para4").Value))
                        End If

                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else
            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Param5" Then
            ' Same query and loading as Param1, but on the Para5 column.
            SQ1 = " select Para5 from ("
            SQ1 = SQ1 & " SELECT Para5 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
            SQ1 = SQ1 & " union all SELECT  Para5 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
            SQ1 = SQ1 & " ) as m  group by   Para5 "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("Para5").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Para5").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(rsHelpFilter.Fields("Para5").Value))
                        End If

                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else

            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Supplier" Then
            ' Same two-half query on the Supplier column. Here the values are account codes rather
            ' than parameter codes.
            SQ1 = " select Supplier from ("
            SQ1 = SQ1 & " SELECT  Supplier FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
            SQ1 = SQ1 & " union all SELECT  Supplier FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
            SQ1 = SQ1 & " ) as m  group by   Supplier "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("Supplier").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("Supplier").Value)) > 0 Then
                            ' Each supplier value goes through CLng before the name lookup. A
                            ' value that cannot convert to Long raises an error here, and nothing
                            ' after it in the handler runs.
                            txtValue1.ListBox1.Items.Add(C_MS.MasterCode2Name(CLng(rsHelpFilter.Fields("Supplier").Value)))

                        End If
                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else

            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Lot No" Then
            ' Lot numbers are listed exactly as stored, with no code-to-name conversion.
            SQ1 = " select LotNo from ("
            SQ1 = SQ1 & " SELECT  LotNo FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
            SQ1 = SQ1 & " union all SELECT  LotNo FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
            SQ1 = SQ1 & " ) as m  group by   LotNo "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("LotNo").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("LotNo").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(rsHelpFilter.Fields("LotNo").Value)

                        End If
                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else

            End If
        ElseIf txtFilterOn1.TextBox1.Text = "Tracking ID" Then
            ' Tracking IDs are listed exactly as stored, with no code-to-name conversion.
            SQ1 = " select TrackingID from ("
            SQ1 = SQ1 & " SELECT  TrackingID FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
            SQ1 = SQ1 & " union all SELECT  TrackingID FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
            SQ1 = SQ1 & " ) as m  group by   TrackingID "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("TrackingID").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("TrackingID").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(rsHelpFilter.Fields("TrackingID").Value)

                        End If
                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else

            End If
        ElseIf txtFilterOn1.TextBox1.Text = "BCN" Then
            ' BCN values are listed exactly as stored, with no code-to-name conversion.
            SQ1 = " select BCN from ("
            SQ1 = SQ1 & " SELECT  BCN FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & Vch.PO & " , " & Vch.GateEntry & " ," & Vch.Order & " ," & Vch.Bill & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
            SQ1 = SQ1 & " union all SELECT  BCN FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & Vch.StockJournal & "  ," & Vch.LocationTransfer & ", " & Vch.ToolIssue & " ," & Vch.Service & " ," & Vch.DeliveryChallan & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (" & SrsSR.SrsPurchaseReturn & "," & SrsSR.SrsReportdReturn & "," & SrsSR.SrsObsoleteReturn & "," & SrsSR.SrsOpeningStock & "," & SrsSR.SrsBOMOPerationPrd & "," & SrsSR.SrsBOMOPerationCons & "," & SrsSR.SrsJobReceipt & "," & SrsSR.SrsJobChallan & "," & SrsSR.SrsSampleChallan & "," & SrsSR.SrsDeliveryReturn & "," & SrsSR.SrsFixedAssetChallan & "," & SrsSR.SrsFixedAssetReturn & "))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
            SQ1 = SQ1 & " ) as m  group by   BCN  "
            rsHelpFilter = C_EQ.RunSqlQueryReturn(SQ1, 1)
            If rsHelpFilter.RecordCount > 0 Then
                While Not rsHelpFilter.EOF
                    If Not IsDBNull(rsHelpFilter.Fields("BCN").Value) Then
                        If Len(Trim(rsHelpFilter.Fields("BCN").Value)) > 0 Then
                            txtValue1.ListBox1.Items.Add(rsHelpFilter.Fields("BCN").Value)

                        End If
                    End If
                    rsHelpFilter.MoveNext()
                End While
            Else

            End If

        End If
        ' The recordset is closed only if a branch actually ran a query. It is Nothing when no
        ' caption matched.
        If Not rsHelpFilter Is Nothing Then rsHelpFilter.Close()
        ' Restores a value saved from an earlier filter, if there is one. The conversion is chosen
        ' by ParamFilterAsOn1, not by the type just picked in txtFilterOn1, so the two can differ.
        If Len(Trim(ParamFilterValue1)) > 0 Then
            ' A saved parameter value is held as a code and is shown as its name, so it matches
            ' the names loaded into the list above.
            If ParamFilterAsOn1 = "Param1" Or ParamFilterAsOn1 = "Param2" Or ParamFilterAsOn1 = "Param3" Or ParamFilterAsOn1 = "Param4" Or ParamFilterAsOn1 = "Param5" Then
                ' Both the list selection and the text box get the name, so they show the same
                ' value.
                txtValue1.ListBox1.Text = C_MS.MasterParameterCode2Name(ParamFilterValue1)
                txtValue1.TextBox1.Text = C_MS.MasterParameterCode2Name(ParamFilterValue1)
            ElseIf ParamFilterAsOn1 = "Supplier" Then
                ' A saved supplier value is converted with CLng and shown as the account name. A
                ' non-numeric saved value raises an error here.
                txtValue1.ListBox1.Text = C_MS.MasterCode2Name(CLng(ParamFilterValue1))
                txtValue1.TextBox1.Text = C_MS.MasterCode2Name(CLng(ParamFilterValue1))
            Else

                ' Saved lot, tracking and BCN values, and any other type, are shown as stored.
                txtValue1.ListBox1.Text = ParamFilterValue1
                txtValue1.TextBox1.Text = ParamFilterValue1
            End If
        End If
        ' Focus moves to the value picker so the user can choose from the list that was just
        ' loaded.
        txtValue1.Focus()
        ' Together with txtFilterOn1 being disabled, this stops the list from being loaded again
        ' for the same row. Without it, a second click would clear and re-query while the type
        ' stays locked.
        Button3.Enabled = False
    End Sub


End Class
