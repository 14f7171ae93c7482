''' <summary>
''' A draggable picker form that lists one party's sale or purchase vouchers up to a given date and
''' returns the chosen voucher number. The caller sets tempvchtype, temppartycode and tempvchdate
''' before the form loads. The Load handler then picks one of two loaders, which query tran1 and
''' fill MastList. Pressing Button1 or F2 copies the selected row's voucher number into txtSelected
''' and closes the form. The mouse handlers share the drag flag and offsets to move the form.
''' </summary>
Public Class frmFetchPurchaseVch
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Dragging begins only on lblTitle MouseDown. TopGrpBox has move and up handlers but no down
    ''' handler, so it can only continue or end a drag that the title started.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' These must be set before Load runs. tempvchtype picks the list, temppartycode is matched
    ''' against v1, and tempvchdate is the inclusive upper date bound.
    ''' </summary>
    Public tempvchtype As Long, temppartycode As Long, tempvchdate As Date

    Private Sub TopGrpBox_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag = True Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub TopGrpBox_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub
    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' This stores the cursor's offset inside the form. For example, with the cursor at X=500
        ' and Left=300, mousex is 200, so moving the cursor to 550 sets Left to 350.
        mousex = Cursor.Position.X - Me.Left
        mousey = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag = True Then
            Me.Top = Cursor.Position.Y - mousey
            Me.Left = Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub frmFetchPurchaseVch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' When the list is empty, TopItem is Nothing and the exception is swallowed, so the
            ' form still opens.
            If MastList.SelectedItems.Count = 0 Then MastList.TopItem.Selected = True
            MastList.Focus()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmFetchPurchaseVch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' F2 reuses the Button1 handler, so the keyboard and the button share one selection path.
        If e.KeyCode = Keys.F2 Then Button1_Click(sender, e)
    End Sub

    Private Sub MastList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MastList.KeyDown
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' SubItems(1) is the "Vch No" column. With no row selected, the index throws and the
            ' catch closes the form without touching txtSelected.
            txtSelected.Text = MastList.SelectedItems(0).SubItems(1).Text
            Me.Close()
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub

    Private Sub LoadPurchaseVch()
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Vch No", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Value", 150, HorizontalAlignment.Right)
        ' Only the first three slots are filled, one per column.
        Dim text1(5) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim lvi As ListViewItem
        Dim rs As New ADODB.Recordset
        ' This fetches type-2 vouchers for the party dated on or before tempvchdate, oldest first.
        ' Each record becomes one list row.
        rs = C_EQ.RunSqlQueryReturn("select vchcode,dated,seriescode,vchno,amount from tran1 where vchtype=2 and v1=" & temppartycode & " and dated<= " & KP_DateQry(tempvchdate, 0) & " order by dated", 1)
        Dim totamt, totmanudisc As Double
        totamt = 0 : totmanudisc = 0
        Do While rs.EOF = False
            ' text1 is reused for every record, so it is cleared before each row is built.
            text1(0) = ""
            text1(1) = ""
            text1(2) = ""
            text1(3) = ""
            text1(4) = ""
            text1(0) = SetDate_2_RomanNepali(rs.Fields("dated").Value)
            text1(1) = Trim(rs.Fields("vchno").Value)
            text1(2) = KPCurrencyFormat(rs.Fields("amount").Value, 2)
            lvi = New ListViewItem(text1)
            ' Tag packs the voucher code, type and series as "code;2;series;". For example,
            ' vchcode 15 with series 4 gives "15;2;4;".
            lvi.Tag = rs.Fields("vchcode").Value & ";" & "2" & ";" & rs.Fields("seriescode").Value & ";"
            MastList.Items.Add(lvi)
            rs.MoveNext()
        Loop
    End Sub
    Private Sub LoadSaleVch()
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Vch No", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Value", 150, HorizontalAlignment.Right)
        Dim text1(5) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim lvi As ListViewItem
        Dim rs As New ADODB.Recordset
        ' This matches LoadPurchaseVch except that the filter is vchtype=9.
        rs = C_EQ.RunSqlQueryReturn("select vchcode,dated,seriescode,vchno,amount from tran1 where vchtype=9 and v1=" & temppartycode & " and dated<= " & KP_DateQry(tempvchdate, 0) & " order by dated", 1)
        Dim totamt, totmanudisc As Double
        totamt = 0 : totmanudisc = 0
        Do While rs.EOF = False
            text1(0) = ""
            text1(1) = ""
            text1(2) = ""
            text1(3) = ""
            text1(4) = ""
            text1(0) = SetDate_2_RomanNepali(rs.Fields("dated").Value)
            text1(1) = Trim(rs.Fields("vchno").Value)
            text1(2) = KPCurrencyFormat(rs.Fields("amount").Value, 2)
            lvi = New ListViewItem(text1)
            ' The same Tag layout as the purchase list, with 9 as the type.
            lvi.Tag = rs.Fields("vchcode").Value & ";" & "9" & ";" & rs.Fields("seriescode").Value & ";"
            MastList.Items.Add(lvi)
            rs.MoveNext()
        Loop
    End Sub

    Private Sub frmFetchPurchaseVch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A value of 3 shows the vchtype-9 list and 10 shows the vchtype-2 list. Any other value
        ' leaves the title unchanged and the list without columns or rows.
        If tempvchtype = 3 Then
            lblTitle.Text = "Sale Vouches"
            LoadSaleVch()
        ElseIf tempvchtype = 10 Then
            lblTitle.Text = "Purchase Vouches"
            LoadPurchaseVch()
        End If
    End Sub
End Class
