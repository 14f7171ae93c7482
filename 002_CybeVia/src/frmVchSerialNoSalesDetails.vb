''' <summary>
''' Lets the user attach one serial number per unit of an item line and stores those serials for the
''' line. Load sizes the grid to ItemOpnValue rows, shows columns by inventory configuration, and
''' refills rows already saved for this FormID, VchItemSN, voucher, item and bin. Column 0 of each
''' row is filled either by picking from SrNoList or by typing a serial into txtItemBarcode. Both
''' paths first call SrNoListLoad, which builds Collection_Reference, the quoted list of serials
''' already used in other rows, and then copy the serial's details from ItemSerialNumer into the
''' row. Save replaces the stored rows with negated quantities and recomputes SrNoAvgPrice.
''' </summary>
Public Class frmVchSerialNoSalesDetails

    ''' <summary>
    ''' drag is set only while the left mouse is down on lblTitle; mousex and mousey hold the
    ''' cursor's offset from the form's top-left corner so the form keeps the same grip point while
    ''' it is dragged.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer

    ''' <summary>
    ''' FormID is the first filter in the delete, select and average queries on VchItemSerialNumer,
    ''' so rows saved by one form are never read or replaced by another.
    ''' </summary>
    Public FormID As String

    Private ConfigMisc As MasterStuctures.udtConfigMisc

    ''' <summary>
    ''' InsertGridChanges sets this after a save from the stored sale prices. The rows also pass it
    ''' to LoadSerialNoPendingList each time the pending list is filled.
    ''' </summary>
    Public SrNoAvgPrice As Double

    ''' <summary>
    ''' Written as VchItemSN in every saved row and used as a filter in every query on
    ''' VchItemSerialNumer, so it keeps one item line's serials apart from those of other lines
    ''' under the same FormID.
    ''' </summary>
    Public ItemGridSrno As Integer

    ''' <summary>
    ''' Rebuilt by SrNoListLoad before every pending-list or barcode lookup. It holds a
    ''' comma-separated list of quoted serial numbers already entered in other rows, which
    ''' LoadSerialNoPendingList and GetBarcodeSerialNumberIfExist receive as an argument.
    ''' </summary>
    Private Collection_Reference As String

    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double

    Public tmpItemAmount As Double
    Public tmpAltContype As String
    Public tmpSubContype As String

    Public PickBarcodeSRNo As Boolean

    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpConFAU As Double
    Public tmpConFSU As Double

    ''' <summary>
    ''' These item, bin, date and unit values are read by Load and by the queries, but this form
    ''' assigns only WarrantyMonth. The others must therefore be set from outside before the form
    ''' loads.
    ''' </summary>
    Public MCSrno As Integer
    Public ItemCode As Long
    Public MCCode As Long
    Public BINCode As Long
    Public WarrantyMonth As Integer
    Public TrackWarrantyMonth As Boolean
    Public ItemAlias As String
    Public ItemGrpCode As Long
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    Public PartyCode As Long
    Public Dated As Date
    Public ItemOpnValue As Double

    Public VchMasterType As Boolean
    Public VchSalePriceOption As Integer ' Fld form voucher  like quantity list or mrp or saleprice and etc.
    Public VchType As Integer
    Public tmpVchCode As Long
    Public AutomaticSerial As Boolean
    Public SerialStructreCode As Long

    ''' <summary>
    ''' LoadGridModify stops copying stored rows once the row count reaches MainQty, so this caps
    ''' how many saved serials reappear when the form opens.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double

    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public tmpMasterSalePrice As Double
    Public tmpMasterMrp As Double

    ''' <summary>
    ''' Column indexes into KpGridW1.Grid. The 31 values 0 to 30 match the ColumnCount of 31 that
    ''' Load sets, so a new column needs both a new index here and a larger ColumnCount.
    ''' </summary>
    Private GrdTag_SerialNum As Integer = 0
    Private GrdTag_SerialDate As Integer = 1
    Private GrdTag_AltQty As Integer = 2
    Private GrdTag_SubQty As Integer = 3
    Private GrdTag_MRP As Integer = 4
    Private GrdTag_SalePrice1 As Integer = 5
    Private GrdTag_SalePrice2 As Integer = 6
    Private GrdTag_SalePrice3 As Integer = 7
    Private GrdTag_Desc1 As Integer = 8
    Private GrdTag_Desc2 As Integer = 9
    Private GrdTag_Desc3 As Integer = 10
    Private GrdTag_Desc4 As Integer = 11
    Private GrdTag_Desc5 As Integer = 12
    Private GrdTag_Desc6 As Integer = 13
    Private GrdTag_Desc7 As Integer = 14
    Private GrdTag_Desc8 As Integer = 15
    Private GrdTag_Desc9 As Integer = 16
    Private GrdTag_Desc10 As Integer = 17
    Private GrdTag_Desc11 As Integer = 18
    Private GrdTag_Desc12 As Integer = 19
    Private GrdTag_Desc13 As Integer = 20
    Private GrdTag_Desc14 As Integer = 21
    Private GrdTag_Desc15 As Integer = 22
    Private GrdTag_Desc16 As Integer = 23
    Private GrdTag_Desc17 As Integer = 24
    Private GrdTag_Desc18 As Integer = 25
    Private GrdTag_Desc19 As Integer = 26
    Private GrdTag_Desc20 As Integer = 27
    Private GrdTag_Supplier As Integer = 28
    Private GrdTag_MainQty As Integer = 29
    Private GrdTag_AutoSrno As Integer = 30

    ''' <summary>
    ''' Besides the Handles clauses, the constructor attaches txtRefList.KeyDown and
    ''' SrNoList.SelectedIndexChanged to handlers after InitializeComponent has created those
    ''' controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler txtRefList.KeyDown, AddressOf txtRefList_KeyDown
        AddHandler SrNoList.SelectedIndexChanged, AddressOf SrNoList_SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Records the grip offset. With the cursor at X 500 and the form's Left at 300, mousex is 200;
    ''' when the cursor later moves to X 650, MouseMove sets Left to 450.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

#Region "Text Change events of various fields  as user type in that field"

    ''' <summary>
    ''' Incremental search over SrNoList. At KeyPress time the new character is not yet in Text, so
    ''' it is appended for the match. For Backspace, Text still holds the character being deleted,
    ''' so the match leaves it out. Focus jumps to the list at the first match, so later
    ''' keys go to the list. Enter is ignored.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        ' Character code 13 is Enter. It is left to other handlers, so pressing Enter here does
        ' not start a search.
        If (Asc(e.KeyChar) = 13) Then
            Exit Sub
        Else
            ' When the caret is at the start of the box, the old text is dropped, so the match is
            ' built from the new key alone.
            If txtRefList.SelectionStart = 0 Then
                txtRefList.Text = ""
            End If
            If e.KeyChar <> Chr(8) Then
                For Each i As ListViewItem In SrNoList.Items
                    ' For an ordinary key, each item's uppercased text is cut to the length of the
                    ' text plus the key. With Text "AB" and key "c", the first three characters of
                    ' each item are compared with "ABC", and the first item that matches is
                    ' selected.
                    If Mid(UCase(i.Text), 1, Len(txtRefList.Text & e.KeyChar)) = UCase(txtRefList.Text & e.KeyChar) Then
                        SrNoList.Items(i.Index).Selected = True
                        SrNoList.Items(i.Index).EnsureVisible()
                        SrNoList.Focus()
                        Exit Sub
                    End If
                Next
            Else
                For Each i As ListViewItem In SrNoList.Items
                    ' For Backspace, Text still holds "ABC", so the first two characters of each
                    ' item are compared with "AB". When Text has one character or none, Math.Max
                    ' gives length 0, both sides are empty, and the list's first item is selected.
                    If Mid(UCase(i.Text), 1, Math.Max(Len(txtRefList.Text) - 1, 0)) = UCase(Mid(txtRefList.Text, 1, Math.Max(Len(txtRefList.Text) - 1, 0))) Then
                        SrNoList.Items(i.Index).Selected = True
                        SrNoList.Items(i.Index).EnsureVisible()
                        SrNoList.Focus()
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The barcode box is hidden before closing so it is not left showing over the grid. The Quit
    ''' button does not save.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        txtItemBarcode.Visible = False
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save scans the rows in order. At the first row with an empty serial, a single Yes/No prompt
    ''' asks whether to keep a partial set. If YesNoClick comes back as 27 or 0, nothing is written
    ''' and the form stays open; any other value stops the scan and saves.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        For i = 0 To KpGridW1.Grid.Rows.Count - 1 Step 1
            ' Only the first empty row triggers the prompt. InsertGridChanges later stops at that
            ' same row, so serials typed below a gap are not saved.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value = Nothing Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.lblTitle.Text = "Save ?"
                frmMsgYesNo.MsgImg.Text = "Save ?"
                frmMsgYesNo.lblMsg.Text = "Serial numbers are not fully adjusted. Do you want to save partial details?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    Exit Sub
                Else
                    Exit For
                End If
            End If
        Next
        ' YesNoClick is set to 1 after the rows are written and before Close, so code that reads
        ' it once this form has closed can tell that a save happened.
        InsertGridChanges()
        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces all stored serial rows for this FormID, VchItemSN and BinCode with the grid's rows,
    ''' from the top down to the first empty serial. It then sets SrNoAvgPrice from the sale-price
    ''' column chosen by VchSalePriceOption.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' Any runtime error jumps to the label at the end, which returns without a message. Rows
        ' already deleted or inserted before the error stay as they are.
        On Error GoTo ErrorHandler
        Dim MyRec As ADODB.Recordset
        Dim qry As String
        Dim i As Integer
        Dim tmpVal As String
        Dim j As Integer
        Dim tmpVcharray As List(Of Galaxy)
        '---- Insert INto VchItemSerialNumer
        MyRec = New ADODB.Recordset
        ' The delete uses only FormID, VchItemSN and BinCode, not ItemCode or VchCode, so
        ' everything stored under those three keys is replaced. Single quotes in FormID are
        ' doubled so the string literal stays well formed.
        qry = "Delete from  VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and VchItemSN = " & ItemGridSrno & " and  bincode  = " & BINCode & ""
        MyRec = C_EQ.RunTmpSqlQueryExecute(qry, 1)
        For i = 0 To KpGridW1.Grid.Rows.Count - 1 Step 1
            ' The first empty serial ends the insert loop. Each row's GridSN is therefore its
            ' position in an unbroken run from the top.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value = Nothing Then
                Exit For
            End If
            ' Price cells that Val reads as 0, whether empty or non-numeric, are rewritten as
            ' "0.00" so the CDbl conversions below do not receive an empty value.
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = "0.00"
            End If
            If Val(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value) = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = "0.00"
            End If
            ' A cell equal to 0 takes the unit's conversion factor. With AltConfactorValue 12 and
            ' an alternate cell of 0, the cell becomes 12, and the row is stored with AltQty -12.
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = AltConfactorValue
            End If
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = SubConFactorValue
            End If
            '--- Serial No Table Insertion
            '-- All List Type Required to be enter First

            tmpVcharray = New List(Of Galaxy)
            ' Each Galaxy pairs a column name with a value already rendered for SQL. The loops
            ' below join the names and the values in the same order, so an entry added here must
            ' appear in both lists at the same position.
            tmpVcharray.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            tmpVcharray.Add(New Galaxy("VchCode", tmpVchCode))
            tmpVcharray.Add(New Galaxy("VchType", VchType))
            tmpVcharray.Add(New Galaxy("VchNo", KP_StringValue("")))
            tmpVcharray.Add(New Galaxy("VchItemSN", ItemGridSrno))
            ' The date cell is shown as dd-MM-yyyy text. It goes through SetDateString_2_DateDDMM
            ' and KP_DateQry before it reaches the SQL.
            tmpVcharray.Add(New Galaxy("Dated", KP_DateQry(SetDateString_2_DateDDMM(KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialDate).Value, False), 0)))
            tmpVcharray.Add(New Galaxy("ItemCode", ItemCode))
            tmpVcharray.Add(New Galaxy("MCCode", MCCode))
            tmpVcharray.Add(New Galaxy("BinCode", BINCode))
            ' GridSN is one-based, so row 0 is stored as 1. LoadGridModify orders by GridSN, so
            ' rows reload in the order they were saved.
            tmpVcharray.Add(New Galaxy("GridSN", i + 1))
            tmpVcharray.Add(New Galaxy("SerialNo", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value)))
            tmpVcharray.Add(New Galaxy("AutoSrNo", Val(0)))
            tmpVcharray.Add(New Galaxy("MonthVal", Month(CompanyInfoIxdatix.FYBegin)))
            tmpVcharray.Add(New Galaxy("WarrantyMonth", WarrantyMonth))
            ' Each serial leaves one main unit, so MainQty is always stored as -1. The alternate
            ' and sub quantities of the row are negated the same way. LoadGridModify turns
            ' negative quantities back to positive for display.
            tmpVcharray.Add(New Galaxy("MainQty", "-1"))
            tmpVcharray.Add(New Galaxy("AltQty", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value * -1)))
            tmpVcharray.Add(New Galaxy("SubQty", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value * -1)))
            tmpVcharray.Add(New Galaxy("MRP", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value)))
            tmpVcharray.Add(New Galaxy("SalePrice1", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value)))
            tmpVcharray.Add(New Galaxy("SalePrice2", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value)))
            tmpVcharray.Add(New Galaxy("SalePrice3", CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value)))
            tmpVcharray.Add(New Galaxy("Des1", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc1).Value)))
            tmpVcharray.Add(New Galaxy("Des2", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc2).Value)))
            tmpVcharray.Add(New Galaxy("Des3", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc3).Value)))
            tmpVcharray.Add(New Galaxy("Des4", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc4).Value)))
            tmpVcharray.Add(New Galaxy("Des5", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc5).Value)))
            tmpVcharray.Add(New Galaxy("Des6", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc6).Value)))
            tmpVcharray.Add(New Galaxy("Des7", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc7).Value)))
            tmpVcharray.Add(New Galaxy("Des8", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc8).Value)))
            tmpVcharray.Add(New Galaxy("Des9", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc9).Value)))
            tmpVcharray.Add(New Galaxy("Des10", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc10).Value)))
            tmpVcharray.Add(New Galaxy("Des11", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc11).Value)))
            tmpVcharray.Add(New Galaxy("Des12", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc12).Value)))
            tmpVcharray.Add(New Galaxy("Des13", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc13).Value)))
            tmpVcharray.Add(New Galaxy("Des14", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc14).Value)))
            tmpVcharray.Add(New Galaxy("Des15", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc15).Value)))
            tmpVcharray.Add(New Galaxy("Des16", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc16).Value)))
            tmpVcharray.Add(New Galaxy("Des17", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc17).Value)))
            tmpVcharray.Add(New Galaxy("Des18", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc18).Value)))
            tmpVcharray.Add(New Galaxy("Des19", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc19).Value)))
            tmpVcharray.Add(New Galaxy("Des20", KP_StringValue(KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc20).Value)))
            tmpVcharray.Add(New Galaxy("V1", KP_DoubleValue(0, 0)))
            tmpVcharray.Add(New Galaxy("V2", KP_DoubleValue(0, 0)))
            tmpVcharray.Add(New Galaxy("V3", KP_DoubleValue(0, 0)))
            tmpVcharray.Add(New Galaxy("V4", KP_DoubleValue(0, 0)))
            tmpVcharray.Add(New Galaxy("V5", KP_DoubleValue(0, 0)))
            tmpVcharray.Add(New Galaxy("Supplier", C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Supplier).Value, 2, 0)))
            '-- End of Table Insertion 
            tmpVal = ""
            ' Builds INSERT INTO VchItemSerialNumer (name1,name2,...) values ( value1,value2,...
            ' ). A comma is added before every entry except the first, so for three pairs the text
            ' reads (a,b,c).
            tmpVal = " INSERT INTO VchItemSerialNumer ("
            For j = 0 To tmpVcharray.Count - 1
                If j > 0 Then
                    tmpVal = tmpVal & ","
                End If
                tmpVal = tmpVal & tmpVcharray(j).ColumnName
            Next
            tmpVal = tmpVal & ") values ( "
            For j = 0 To tmpVcharray.Count - 1
                If j > 0 Then
                    tmpVal = tmpVal & ","
                End If
                tmpVal = tmpVal & tmpVcharray(j).ColumnValue
            Next
            tmpVal = tmpVal & " )"
            C_EQ.RunTmpSqlQueryExecute(tmpVal, 1)
        Next i
        ' The average is taken over every row for this FormID and VchItemSN, with no BinCode
        ' filter. If two rows hold SalePrice1 100 and 150, the sum 250 divided by count 2 gives
        ' 125.
        If VchSalePriceOption = 0 Then
            MyRec = C_EQ.RunTmpSqlQueryExecute("SELECT sum(SalePrice1)/ count(VchItemSN)  as AvgPrice from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & "", 1)
            ' With no matching rows, SUM yields NULL, and SrNoAvgPrice keeps whatever value it had
            ' before.
            If IsDBNull(MyRec.Fields("AvgPrice").Value) = False Then
                SrNoAvgPrice = MyRec.Fields("AvgPrice").Value
            End If
        ElseIf VchSalePriceOption = 1 Then
            MyRec = C_EQ.RunTmpSqlQueryExecute("SELECT sum(SalePrice2)/ count(VchItemSN)  as AvgPrice from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & "", 1)
            If IsDBNull(MyRec.Fields("AvgPrice").Value) = False Then
                SrNoAvgPrice = MyRec.Fields("AvgPrice").Value
            End If
        ElseIf VchSalePriceOption = 2 Then
            MyRec = C_EQ.RunTmpSqlQueryExecute("SELECT sum(SalePrice3)/ count(VchItemSN)  as AvgPrice  from VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSN = " & ItemGridSrno & "", 1)
            If IsDBNull(MyRec.Fields("AvgPrice").Value) = False Then
                SrNoAvgPrice = MyRec.Fields("AvgPrice").Value
            End If
        ElseIf VchSalePriceOption = 3 Then
            ' Option 3 does not read stored rows. It copies tmpMasterSalePrice, and any option
            ' above 3 leaves SrNoAvgPrice unchanged.
            SrNoAvgPrice = tmpMasterSalePrice
        End If

        Exit Sub
ErrorHandler:
    End Sub

    ''' <summary>
    ''' Escape is handled first, then the save shortcuts. When Escape closes the form, the shortcut
    ''' check below still runs for the same key event.
    ''' </summary>
    Private Sub frmVchSerialNoSalesDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The test reads Rows(0), so the grid needs at least one row, which Load sets from
        ' ItemOpnValue. If the first serial is empty, the plain Escape branch closes the form
        ' without asking.
        If (e.KeyCode = Keys.Escape) And KpGridW1.Grid.Rows(0).Cells(0).Value <> Nothing Then
            Dim i As Integer
            For i = 0 To KpGridW1.Grid.Rows.Count - 1 Step 1
                ' If any row still lacks a serial, the user gets the "not fully adjusted" prompt.
                ' A Yes closes the form without saving. A result of 27 or 0 keeps the form open.
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value = Nothing Then
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.save
                    frmMsgYesNo.tmpfocusNo = True
                    frmMsgYesNo.tmpYesNo = True
                    frmMsgYesNo.lblTitle.Text = "Quit ?"
                    frmMsgYesNo.MsgImg.Text = "Quit ?"
                    frmMsgYesNo.lblMsg.Text = "Serial numbers are not fully adjusted. Do you want to quit ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        Exit Sub
                    Else
                        Me.Close()
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            Next
            ' This second prompt is reached only when every row has a serial. It still asks before
            ' closing, and it resets YesNoClick from 1 to 0 so that quitting does not look like a
            ' save.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.tmpYesNo = True
            frmMsgYesNo.lblTitle.Text = "Quit ?"
            frmMsgYesNo.MsgImg.Text = "Quit ?"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                Exit Sub
            ElseIf YesNoClick = 1 Then
                YesNoClick = 0
            End If
            Me.Close()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        ' Ctrl+S, Alt+S and F2 call the Save handler directly, but only while cmdSave is enabled.
        If Not cmdSave.Enabled Then
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Load configures everything before LoadGridModify fills stored rows. The columns and row
    ''' count must exist before any cell is written, and the sale-price column names are applied
    ''' only after the rows are filled.
    ''' </summary>
    Private Sub frmVchSerialNoSalesDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim tmpMasterinfo As MasterStuctures.udtConfigMisc3
        ' The warranty text is filled in both branches. This keeps txtWarrantyMonth holding
        ' WarrantyMonth even while it is hidden, so the Text_Change label and the Validate handler
        ' work from the same value.
        If TrackWarrantyMonth Then
            lblWarranty.Visible = True
            txtWarrantyMonth.Visible = True
            txtWarrantyMonth.TextBox1.Text = CStr(WarrantyMonth)
            lblWarMonth.Visible = True
        Else
            lblWarranty.Visible = False
            txtWarrantyMonth.Visible = False
            txtWarrantyMonth.TextBox1.Text = CStr(WarrantyMonth)
            lblWarMonth.Visible = False
        End If

        System.Windows.Forms.Application.DoEvents()
        ' ColumnCount 31 creates columns 0 to 30, exactly the range of the GrdTag indexes.
        KpGridW1.Grid.ColumnCount = 31

        KpGridW1.Grid.Columns(GrdTag_SerialNum).Name = "Serial Number"
        KpGridW1.Grid.Columns(GrdTag_SerialDate).Name = "Date Receive"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Maint Unit"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Unit"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Unit"
        KpGridW1.Grid.Columns(GrdTag_MRP).Name = "MRP"
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = "Sale Price 1"
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = "Sale Price 2"
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = "Sale Price 3"
        KpGridW1.Grid.Columns(GrdTag_Desc1).Name = "Description 1"
        KpGridW1.Grid.Columns(GrdTag_Desc2).Name = "Description 2"
        KpGridW1.Grid.Columns(GrdTag_Desc3).Name = "Description 3"
        KpGridW1.Grid.Columns(GrdTag_Desc4).Name = "Description 4"
        KpGridW1.Grid.Columns(GrdTag_Desc5).Name = "Description 5"
        KpGridW1.Grid.Columns(GrdTag_Desc6).Name = "Description 6"
        KpGridW1.Grid.Columns(GrdTag_Desc7).Name = "Description 7"
        KpGridW1.Grid.Columns(GrdTag_Desc8).Name = "Description 8"
        KpGridW1.Grid.Columns(GrdTag_Desc9).Name = "Description 9"
        KpGridW1.Grid.Columns(GrdTag_Desc10).Name = "Description 10"
        KpGridW1.Grid.Columns(GrdTag_Desc11).Name = "Description 11"
        KpGridW1.Grid.Columns(GrdTag_Desc12).Name = "Description 12"
        KpGridW1.Grid.Columns(GrdTag_Desc13).Name = "Description 13"
        KpGridW1.Grid.Columns(GrdTag_Desc14).Name = "Description 14"
        KpGridW1.Grid.Columns(GrdTag_Desc15).Name = "Description 15"
        KpGridW1.Grid.Columns(GrdTag_Desc16).Name = "Description 16"
        KpGridW1.Grid.Columns(GrdTag_Desc17).Name = "Description 17"
        KpGridW1.Grid.Columns(GrdTag_Desc18).Name = "Description 18"
        KpGridW1.Grid.Columns(GrdTag_Desc19).Name = "Description 19"
        KpGridW1.Grid.Columns(GrdTag_Desc20).Name = "Description 20"
        KpGridW1.Grid.Columns(GrdTag_Supplier).Name = "Supplier Name"
        KpGridW1.Grid.Columns(GrdTag_SerialNum).Width = 240
        KpGridW1.Grid.Columns(GrdTag_SerialDate).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MRP).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc1).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc2).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc3).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc4).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc5).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc6).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc7).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc8).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc9).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc10).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc11).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc12).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc13).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc14).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc15).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc16).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc17).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc18).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc19).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Desc20).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Supplier).Width = 200
        KpGridW1.Grid.Columns(GrdTag_SerialNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_MRP).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Desc1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Desc20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Supplier).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' There is one grid row per unit. CInt rounds a fractional ItemOpnValue, for example 2.4
        ' becomes 2. That row count is the total number of serial slots.
        If ItemOpnValue < 30000 Then
            KpGridW1.Grid.RowCount = CInt(ItemOpnValue)
        Else
            KpGridW1.Grid.RowCount = CInt(ItemOpnValue)
        End If
        ' Row headers show one-based numbers, so the first row reads 1.
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
        i = 0
        ' Sorting is switched off on every column. Row order is saved as GridSN, and SrNoListLoad
        ' relies on the unbroken run of filled rows from the top.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i

        KpGridW1.Grid.Columns(GrdTag_AutoSrno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        ' At most one sale-price column becomes visible: the one VchSalePriceOption selects,
        ' provided it is within NumberofPriceFld. With NumberofPriceFld 2 and option 2, no price
        ' column shows.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then 'SalePrice is Maintain
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then 'Only one sale price Fld is Maintain
                If VchSalePriceOption = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                If VchSalePriceOption = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                End If
                If VchSalePriceOption = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                End If
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                If VchSalePriceOption = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = True
                End If
                If VchSalePriceOption = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = True
                End If
                If VchSalePriceOption = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = True
                End If
            End If
        Else
            KpGridW1.Grid.Columns(GrdTag_SalePrice1).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice2).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SalePrice3).Visible = False
        End If

        ' The alternate column shows only when the alternate unit differs from the main unit, and
        ' the sub column only when the sub unit differs from the alternate unit.
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty Then 'Alt and sub Quantity maintain
            If MainUnit <> AltUnit Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
            Else
                KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            End If
            If AltUnit <> SubUnit Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
            Else
                KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            End If
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainMRP Then 'MRP Fld
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_MRP).Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_Supplier).Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.DateSrnoReceive Then
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SerialDate).Visible = False
        End If
        KpGridW1.Grid.Columns(GrdTag_Desc1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc6).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc7).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc8).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc9).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc10).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc11).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc12).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc13).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc14).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc15).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc16).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc17).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc18).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc19).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Desc20).Visible = False


        ' The grid's width is the total of the visible column widths plus 80, capped at 755.
        ' Serial 240, date 100 and MRP 100 give 440, so the grid is 520 wide and the form 590.
        Dim tmpWdth As Long
        tmpWdth = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1 Step 1
            If KpGridW1.Grid.Columns(i).Visible Then
                tmpWdth = tmpWdth + KpGridW1.Grid.Columns(i).Width
            End If
        Next i

        KpGridW1.Width = tmpWdth + 80
        If KpGridW1.Width > 755 Then
            KpGridW1.Width = 755
        End If
        ' The buttons, labels, close glyph and form are placed relative to the grid's width, so
        ' they follow whatever width the cap produced.
        cmdQuit.Left = KpGridW1.Width - 62
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        lblClose.Left = Me.Width - lblClose.Width
        LoadGridModify(MCSrno)

        tmpMasterinfo = LoadConfigMiscInfo3(7)
        ' The sale-price columns are renamed from the configured captions after the rows are
        ' loaded. The earlier fixed names apply only until this point.
        KpGridW1.Grid.Columns(GrdTag_SalePrice1).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
        KpGridW1.Grid.Columns(GrdTag_SalePrice2).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
        KpGridW1.Grid.Columns(GrdTag_SalePrice3).Name = GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3

    End Sub

    ''' <summary>
    ''' Refills rows from stored VchItemSerialNumer records for this form, line, voucher type, item,
    ''' voucher and bin, in GridSN order. The GridRowIndex parameter is not read; rows are written
    ''' from index 0 upward.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim MyRec As New ADODB.Recordset
        Dim tmpQry As String
        Dim i As Integer
        tmpQry = "SELECT *  FROM VchItemSerialNumer  where  FormID = '" & Replace(FormID, "'", "''") & "' and   VchItemSN = " & ItemGridSrno & " and vchtype = " & VchType & " and ItemCode = " & ItemCode & " and  vchcode = " & tmpVchCode & " and  bincode = " & BINCode & " order by GridSN "
        i = 0
        MyRec = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        Do While MyRec.EOF = False
            ' Stops once the next row number would exceed MainQty. With MainQty 3, at most three
            ' stored records are shown even if more exist.
            If MainQty < i + 1 Then
                Exit Do
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value = MyRec.Fields("SerialNo").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialDate).Value = Format(MyRec.Fields("Dated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(MyRec.Fields("AltQty").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(MyRec.Fields("SubQty").Value, 2)
            ' Stored alternate and sub quantities are negative, so they are negated for display. A
            ' stored -12 shows as 12.00.
            If MyRec.Fields("AltQty").Value < 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(MyRec.Fields("AltQty").Value * -1, 2)
            End If
            If MyRec.Fields("SubQty").Value < 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(MyRec.Fields("SubQty").Value * -1, 2)
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MyRec.Fields("MRP").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(MyRec.Fields("SalePrice1").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(MyRec.Fields("SalePrice2").Value, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(MyRec.Fields("SalePrice3").Value, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc1).Value = MyRec.Fields("Des1").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc2).Value = MyRec.Fields("Des2").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc3).Value = MyRec.Fields("Des3").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc4).Value = MyRec.Fields("Des4").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc5).Value = MyRec.Fields("Des5").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc6).Value = MyRec.Fields("Des6").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc7).Value = MyRec.Fields("Des7").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc8).Value = MyRec.Fields("Des8").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc9).Value = MyRec.Fields("Des9").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc10).Value = MyRec.Fields("Des10").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc11).Value = MyRec.Fields("Des11").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc12).Value = MyRec.Fields("Des12").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc13).Value = MyRec.Fields("Des13").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc14).Value = MyRec.Fields("Des14").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc15).Value = MyRec.Fields("Des15").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc16).Value = MyRec.Fields("Des16").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc17).Value = MyRec.Fields("Des17").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc18).Value = MyRec.Fields("Des18").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc19).Value = MyRec.Fields("Des19").Value
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Desc20).Value = MyRec.Fields("Des20").Value
            If Not IsDBNull(MyRec.Fields("Supplier").Value) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(CLng(MyRec.Fields("Supplier").Value))
            End If
            ' The warranty months text is set from each record in turn, so the last record read
            ' decides what the box shows.
            txtWarrantyMonth.TextBox1.Text = CStr(Val(MyRec.Fields("WarrantyMonth").Value))
            i = i + 1
            MyRec.MoveNext()
        Loop
        MyRec.Close()
    End Sub

    Private Sub KpGridW1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.GotFocus

    End Sub

    ''' <summary>
    ''' Entering a cell hides the barcode box. When images are kept, it shows the image file named
    ''' after the row's serial in MaintainImagePath with a .jpg extension. An empty serial, or any
    ''' failure to load the file, shows the default item image.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtItemBarcode.Visible = False
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                Catch Ex As Exception
                    ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub

    ''' <summary>
    ''' Leaving a cell repeats the same serial-to-image lookup. The picture therefore follows the
    ''' current row as the cursor moves.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value & ".jpg")
                Catch Ex As Exception
                    ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Enter path through the grid works in this order. F4 in barcode mode opens the pending
    ''' list. An empty serial opens the list or the barcode box, depending on PickBarcodeSRNo. Any
    ''' other case moves the cursor on.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.F4 And PickBarcodeSRNo = True And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            ' SrNoListLoad must run before LoadSerialNoPendingList because it rebuilds
            ' Collection_Reference, the list of serials already used in other rows, which is
            ' passed to the loader.
            SrNoListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            txtItemBarcode.Visible = False
            LoadSerialNoPendingList(SrNoList, ItemCode, MCCode, BINCode, tmpVchCode, Dated, Collection_Reference, SrNoAvgPrice, ItemGridSrno, FormID)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True

            ' The search box is laid over the current cell, using the cell's display rectangle
            ' shifted by the grid's own position on the form. SrNoList opens 5 pixels below it, as
            ' wide as the grid, with lblMasterInfo placed under the list.
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            SrNoList.Left = KpGridW1.Left
            SrNoList.Top = txtRefList.Top + txtRefList.Height + 5
            SrNoList.Visible = True
            SrNoList.Width = KpGridW1.Width
            ' When the list has items, its top item is preselected and the list takes focus. Enter
            ' there copies that serial without any typing.
            If SrNoList.Items.Count > 0 And SrNoList.Visible = True Then
                SrNoList.TopItem.Selected = True
                SrNoList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = SrNoList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = SrNoList.Top + SrNoList.Height
        ElseIf PickBarcodeSRNo = False And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value) = 0 Then
            SrNoListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            LoadSerialNoPendingList(SrNoList, ItemCode, MCCode, BINCode, tmpVchCode, Dated, Collection_Reference, SrNoAvgPrice, ItemGridSrno, FormID)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True

            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            SrNoList.Left = KpGridW1.Left
            SrNoList.Top = txtRefList.Top + txtRefList.Height + 5
            SrNoList.Visible = True
            SrNoList.Width = KpGridW1.Width
            If SrNoList.Items.Count > 0 And SrNoList.Visible = True Then
                SrNoList.TopItem.Selected = True
                SrNoList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = SrNoList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = SrNoList.Top + SrNoList.Height
        ElseIf PickBarcodeSRNo = True And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value) = 0 Then
            '----------------------------------------BARCODE --------------------------------------------
            '-----------Item Bar Code------------
            txtItemBarcode.TextBox1.Text = ""
            ' In barcode mode, an empty serial cell gets txtItemBarcode laid over it. Enter in
            ' that box then validates and fills the row.
            txtItemBarcode.TextBox1.SelectionStart = 1
            txtItemBarcode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItemBarcode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItemBarcode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItemBarcode.Visible = True
            txtItemBarcode.Focus()
            txtItemBarcode.TextBox1.Text = ""
            txtItemBarcode.TextBox1.SelectionStart = 1

        Else
            ' tmpColIndex becomes the next visible column to the right. It stays at the current
            ' column when no later column is visible.
            Dim i As Integer
            Dim tmpColIndex As Integer
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColIndex = i
                    Exit For
                End If
            Next i
            ' And binds tighter than Or. With only 31 columns, the tests against 85 never change
            ' the outcome, so the cursor moves right whenever it is past column 0 and a later
            ' visible column exists.
            If KpGridW1.Grid.CurrentCell.ColumnIndex > 0 And KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                KpGridW1.Focus()
            ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Or KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex) And (KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1) Then
                cmdSave.Focus()
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Or KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndex Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' As the user types in the search box, the picture tries a file named after the typed text.
    ''' Any text that does not name a loadable .jpg shows the default image.
    ''' </summary>
    Private Sub txtRefList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged
        If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImage Then
            If txtRefList.Text = "" Then
                ItemImage.Image = My.Resources.Itm_Image
            Else
                Try
                    ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath & "\" & txtRefList.Text & ".jpg")
                Catch Ex As Exception
                    ItemImage.Image = My.Resources.Itm_Image
                End Try
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        ' Tab, Enter and Escape, character codes 9, 13 and 27, open no editor. Those keys are left
        ' to the grid's own handling.
        If Asc(e.KeyChar) = 9 Then
            Exit Sub
        End If
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 27 Then
            Exit Sub
        End If
        ' Without barcode mode, a key typed in the serial column opens the pending list and seeds
        ' the search box with that key. Because the list takes focus when it has items, later keys
        ' go to the list.
        If PickBarcodeSRNo = False And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            SrNoListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            LoadSerialNoPendingList(SrNoList, ItemCode, MCCode, BINCode, tmpVchCode, Dated, Collection_Reference, SrNoAvgPrice, ItemGridSrno, FormID)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True

            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            ' The typed key becomes the box's text with the caret after it. The key the user
            ' pressed is therefore not lost when the editor appears.
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1

            SrNoList.Left = KpGridW1.Left
            SrNoList.Top = txtRefList.Top + txtRefList.Height + 5
            SrNoList.Visible = True
            SrNoList.Width = KpGridW1.Width
            If SrNoList.Items.Count > 0 And SrNoList.Visible = True Then
                SrNoList.TopItem.Selected = True
                SrNoList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = SrNoList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = SrNoList.Top + SrNoList.Height
        ElseIf PickBarcodeSRNo = True And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            '----------------------------------------BARCODE --------------------------------------------
            '-----------Item Bar Code------------
            txtItemBarcode.TextBox1.Text = ""
            txtItemBarcode.TextBox1.SelectionStart = 1
            txtItemBarcode.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtItemBarcode.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtItemBarcode.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtItemBarcode.Visible = True
            txtItemBarcode.Focus()
            txtItemBarcode.TextBox1.Text = e.KeyChar
            txtItemBarcode.TextBox1.SelectionStart = 1
        End If
        ' The quantity and price columns get the txtNumber editor over the cell. The typed key
        ' becomes its first character, and the text_KeyDown handler writes the value back on
        ' Enter.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MRP Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice3 Then
            txtNumber.TextBox1.Text = ""
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
        End If
    End Sub

    ''' <summary>
    ''' On Enter, writes the number typed into the current cell, formatted with two decimals, and
    ''' then moves the cursor. Escape leaves the cell unchanged.
    ''' </summary>
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim i As Integer
        Dim StkPosn As GALRAZO.MasterService.udtStkBalance
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            ' The key is suppressed and EnterKey_NotValid is set before the cursor moves, so the
            ' same Enter is not processed again elsewhere.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim tmpColIndex As Integer
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColIndex = i
                    Exit For
                End If
            Next i
            ' Empty or non-numeric input is stored as 0.00 rather than left blank.
            ' InsertGridChanges then reads a number from the cell.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, 2)
            ' Entering Sale Price 1 copies the value into Sale Price 2 and 3. A later entry in
            ' those columns can then override the copy.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SalePrice1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice2).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice3).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SalePrice1).Value
            End If
            ' With 31 columns, the tests against 85 have no effect. The cursor moves right while a
            ' later visible column exists; otherwise it goes to Save on the last row or to column
            ' 0 of the next row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                cmdSave.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The numeric editor hides as soon as it loses focus. Clicking elsewhere discards input that
    ''' was not confirmed with Enter.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub

    ''' <summary>
    ''' F4 switches from barcode entry to the pending list. Enter checks the typed serial against
    ''' the item and against the serials already used in other rows, then copies its details into
    ''' the current row.
    ''' </summary>
    Private Sub txtItemBarcode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemBarcode.Text_KeyDown
        If e.KeyCode = Keys.F4 Then
            txtItemBarcode.Visible = False
            SrNoListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            LoadSerialNoPendingList(SrNoList, ItemCode, MCCode, BINCode, tmpVchCode, Dated, Collection_Reference, SrNoAvgPrice, ItemGridSrno, FormID)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True

            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()

            SrNoList.Left = KpGridW1.Left
            SrNoList.Top = txtRefList.Top + txtRefList.Height + 5
            SrNoList.Visible = True
            SrNoList.Width = KpGridW1.Width
            If SrNoList.Items.Count > 0 And SrNoList.Visible = True Then
                SrNoList.TopItem.Selected = True
                SrNoList.Focus()
            End If
            lblMasterInfo.Visible = True
            lblMasterInfo.Left = SrNoList.Left
            lblMasterInfo.Width = KpGridW1.Width
            lblMasterInfo.Top = SrNoList.Top + SrNoList.Height
        ElseIf e.KeyCode = Keys.Enter Then
            Dim i As Integer
            i = 0
            Dim tmpColIndex As Integer

            ' Collection_Reference is rebuilt first, because GetBarcodeSerialNumberIfExist below
            ' receives it.
            SrNoListLoad(KpGridW1.Grid.CurrentCell.RowIndex)
            '-----Check for For ID 
            If C_MS.SerialNumberIsExist(ItemCode, txtItemBarcode.TextBox1.Text) = False Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
                frmMsgOk.lblMsg.Text = "Serial Number not found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtItemBarcode.TextBox1.Text = ""
                txtItemBarcode.Focus()
                Exit Sub
            End If
            ' A false result shows a "going negative" message and keeps the typed text, so it can
            ' be corrected. The second call, made with the same arguments, decides whether the row
            ' gets filled.
            If C_MS.GetBarcodeSerialNumberIfExist(ItemCode, txtItemBarcode.TextBox1.Text, Dated, Collection_Reference) = False Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                frmMsgOk.lblTitle.Text = "Invalid Serial Number !"
                frmMsgOk.lblMsg.Text = "Serial Number : " & txtItemBarcode.TextBox1.Text & "  is going negative."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtItemBarcode.Focus()
                Exit Sub
            Else
                If C_MS.GetBarcodeSerialNumberIfExist(ItemCode, txtItemBarcode.TextBox1.Text, Dated, Collection_Reference) Then

                    ' The target column is worked out before the row is filled, so the cursor can
                    ' jump past the serial column once the details are in.
                    tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                    For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            tmpColIndex = i
                            Exit For
                        End If
                    Next i

                    Dim MyRec As ADODB.Recordset
                    Dim qry As String
                    MyRec = New ADODB.Recordset
                    ' The lookup matches on SerialNo alone. Every matching ItemSerialNumer record
                    ' is written into the same current row, so the last one read supplies the
                    ' values.
                    qry = "SELECT *  FROM ItemSerialNumer  where  SerialNo = '" & Replace(txtItemBarcode.TextBox1.Text, "'", "''") & "'  "
                    i = 0
                    MyRec = C_EQ.RunSqlQueryExecute(qry, 1, 0, "")
                    Do While MyRec.EOF = False
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value = MyRec.Fields("SerialNo").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialDate).Value = Format(MyRec.Fields("Dated").Value, "dd-MM-yyyy")
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(MyRec.Fields("AltQty").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(MyRec.Fields("SubQty").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MyRec.Fields("MRP").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(MyRec.Fields("SalePrice1").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(MyRec.Fields("SalePrice2").Value, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(MyRec.Fields("SalePrice3").Value, 2)

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc1).Value = MyRec.Fields("Des1").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc2).Value = MyRec.Fields("Des2").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc3).Value = MyRec.Fields("Des3").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc4).Value = MyRec.Fields("Des4").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc5).Value = MyRec.Fields("Des5").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc6).Value = MyRec.Fields("Des6").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc7).Value = MyRec.Fields("Des7").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc8).Value = MyRec.Fields("Des8").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc9).Value = MyRec.Fields("Des9").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc10).Value = MyRec.Fields("Des10").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc11).Value = MyRec.Fields("Des11").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc12).Value = MyRec.Fields("Des12").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc13).Value = MyRec.Fields("Des13").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc14).Value = MyRec.Fields("Des14").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc15).Value = MyRec.Fields("Des15").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc16).Value = MyRec.Fields("Des16").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc17).Value = MyRec.Fields("Des17").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc18).Value = MyRec.Fields("Des18").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc19).Value = MyRec.Fields("Des19").Value
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc20).Value = MyRec.Fields("Des20").Value

                        ' The supplier name here comes from field V4 of ItemSerialNumer. The
                        ' pending-list path reads the Supplier field instead.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(CLng(MyRec.Fields("V4").Value))

                        i = i + 1
                        MyRec.MoveNext()
                    Loop
                    MyRec.Close()
                    ' After the copy, the serial cell is set back to exactly what was typed,
                    ' whatever the database returned.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value = txtItemBarcode.TextBox1.Text
                    ' CurrentCell has already moved to tmpColIndex at this point. The column test
                    ' below is false, and the next-row step runs only when no later visible column
                    ' left tmpColIndex at 0.
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                    txtItemBarcode.Text = ""
                    txtItemBarcode.Visible = False
                    KpGridW1.Grid.Focus()
                    ' With SalesRowColumnCursor 1, the cursor is handled by column as traced
                    ' above. With any other value, it always goes to column 0 of the next row, or
                    ' to Save from the last row.
                    If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SalesRowColumnCursor = 1 Then
                        If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                            KpGridW1.Focus()
                        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                                cmdSave.Focus()
                            Else
                                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                                KpGridW1.Focus()
                            End If
                        End If
                    ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If

                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub cmdSave_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.GotFocus
        txtItemBarcode.Visible = False
    End Sub

    ''' <summary>
    ''' Double-clicking opens the picture in frmImageView as a modal dialog, along with the
    ''' PictureBox's ImageLocation, and disposes the viewer once it closes.
    ''' </summary>
    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' The label shows the warranty end: Dated plus the typed number of months, as dd-MM-yyyy.
    ''' DateAdd keeps the day of the month where it can and uses the month's last day otherwise.
    ''' Non-numeric text counts as 0 months, giving Dated itself.
    ''' </summary>
    Private Sub txtWarrantyMonth_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWarrantyMonth.Text_Change
        lblWarMonth.Text = Format(DateAdd("m", Val(txtWarrantyMonth.TextBox1.Text), Dated), "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' WarrantyMonth, which InsertGridChanges writes into every row, changes only on validation.
    ''' Text that has been typed but not validated is not saved.
    ''' </summary>
    Private Sub txtWarrantyMonth_Text_Validate(ByVal sender As Object) Handles txtWarrantyMonth.Text_Validate
        WarrantyMonth = CInt(Val(txtWarrantyMonth.TextBox1.Text))
    End Sub

    ''' <summary>
    ''' Builds Collection_Reference from the serials in rows above the first empty row. GridRowIndex
    ''' is skipped so that the current row's own serial can be chosen again.
    ''' </summary>
    Private Sub SrNoListLoad(ByVal GridRowIndex As Integer)
        Dim i As Integer
        ' The list starts with two fixed entries, so it is never empty even when no other row has
        ' a serial.
        Collection_Reference = "'-99999','-99999'"
        For i = 0 To KpGridW1.Grid.Rows.Count - 1 Step 1
            ' Rows A, B, an empty row, then D, with row 1 current, give '-99999','-99999','A'. B
            ' is skipped as the current row, and the scan stops at the empty row, so D is not
            ' added.
            If GridRowIndex = i Then
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value = Nothing Then
                Exit For
            Else
                ' Single quotes inside a serial are doubled so each entry stays one quoted literal
                ' in the list.
                Collection_Reference = Collection_Reference & ",'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(i).Cells(GrdTag_SerialNum).Value), "'", "''") & "'"
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Brings the list and its info label in front of the grid when the list takes focus, because
    ''' both are placed over the grid's area.
    ''' </summary>
    Private Sub SrNoList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SrNoList.GotFocus
        SrNoList.BringToFront()
        lblMasterInfo.BringToFront()
    End Sub

    ''' <summary>
    ''' Enter copies the selected pending serial into the current row, hides the list and search
    ''' box, and moves the cursor. An empty selection or an item without a Tag does nothing.
    ''' </summary>
    Private Sub SrNoList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SrNoList.KeyDown
        If e.KeyCode = Keys.Enter Then
            If SrNoList.SelectedItems.Count = 0 Then Exit Sub
            If SrNoList.SelectedItems(0).Tag = Nothing Then Exit Sub
            Dim tmpArray As Object
            ' The Tag holds semicolon-separated values, and only the first part, the serial
            ' number, is used for the lookup.
            tmpArray = Split(SrNoList.SelectedItems(0).Tag, ";")
            SrNoList.Visible = False
            lblMasterInfo.Visible = False
            Dim MyRec As ADODB.Recordset
            Dim qry As String
            MyRec = New ADODB.Recordset
            qry = "SELECT *  FROM ItemSerialNumer  where  SerialNo = '" & Replace(CStr(tmpArray(0)), "'", "''") & "'  "
            Dim i As Integer
            i = 0
            MyRec = C_EQ.RunSqlQueryExecute(qry, 1, 0, "")
            Do While MyRec.EOF = False
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialNum).Value = MyRec.Fields("SerialNo").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SerialDate).Value = Format(MyRec.Fields("Dated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(MyRec.Fields("AltQty").Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(MyRec.Fields("SubQty").Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MRP).Value = KPCurrencyFormat(MyRec.Fields("MRP").Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice1).Value = KPCurrencyFormat(MyRec.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice2).Value = KPCurrencyFormat(MyRec.Fields("SalePrice2").Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_SalePrice3).Value = KPCurrencyFormat(MyRec.Fields("SalePrice3").Value, 2)

                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc1).Value = MyRec.Fields("Des1").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc2).Value = MyRec.Fields("Des2").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc3).Value = MyRec.Fields("Des3").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc4).Value = MyRec.Fields("Des4").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc5).Value = MyRec.Fields("Des5").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc6).Value = MyRec.Fields("Des6").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc7).Value = MyRec.Fields("Des7").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc8).Value = MyRec.Fields("Des8").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc9).Value = MyRec.Fields("Des9").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc10).Value = MyRec.Fields("Des10").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc11).Value = MyRec.Fields("Des11").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc12).Value = MyRec.Fields("Des12").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc13).Value = MyRec.Fields("Des13").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc14).Value = MyRec.Fields("Des14").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc15).Value = MyRec.Fields("Des15").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc16).Value = MyRec.Fields("Des16").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc17).Value = MyRec.Fields("Des17").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc18).Value = MyRec.Fields("Des18").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc19).Value = MyRec.Fields("Des19").Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Desc20).Value = MyRec.Fields("Des20").Value

                ' Here the supplier name comes from the Supplier field. CLng is applied to it
                ' without a DBNull check, unlike LoadGridModify.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Supplier).Value = C_MS.MasterCode2Name(CLng(MyRec.Fields("Supplier").Value))

                i = i + 1
                MyRec.MoveNext()
            Loop
            MyRec.Close()
            ' The search box is cleared and hidden after the copy, so the next Enter on an empty
            ' cell starts a fresh search.
            txtRefList.Text = ""
            txtRefList.Visible = False
            KpGridW1.Grid.Focus()
            Dim tmpColIndex As Integer
            i = 0
            tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1 Step 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColIndex = i
                    Exit For
                End If
            Next i
            ' SalesRowColumnCursor 1 walks right to the next visible column, then to the next row.
            ' Any other value goes straight to column 0 of the next row, or to Save from the last
            ' row.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.SalesRowColumnCursor = 1 Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or tmpColIndex > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                    KpGridW1.Focus()
                ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtItemBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemBarcode.Load
    End Sub

End Class
