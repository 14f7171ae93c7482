' A borderless dialog that the user drags by its title label, closes with a label click, and fills
' with pending purchase orders the first time it activates. A press on the title label sets the
' shared drag flag and cursor offsets. Mouse moves over the label or the top group box then
' reposition the form, and a release clears the flag. sortListView rebuilds a ListView through a
' DataTable with a typed key column. Its lastcol and lastsort fields carry the column and sort
' direction from one call to the next.
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

        Me.Close()

    End Sub

    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove

        If drag Then
            ' The form's corner is placed at the cursor minus the stored offset, so the grab point
            ' stays under the pointer.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp

        drag = False

    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown

        drag = True
        ' Offsets are taken from the form's corner. With the cursor at X 500 and Left 420, mousex
        ' is 80, so moving the cursor to 600 puts Left at 520.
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

    ''' <summary>
    ''' The first activation fills the pending list through FrmActivateEvent; later activations,
    ''' such as returning from a message box, keep the user's ticks.
    ''' </summary>
    Private Sub frmFetchPendingOrderVch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Static Done As Boolean
        If Done Then Exit Sub
        Done = True
        FrmActivateEvent()
    End Sub

    Private Sub FrmActivateEvent()

        selectall.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False

        ' Lets the disabled buttons repaint before the load runs on the UI thread.
        System.Windows.Forms.Application.DoEvents()

        LoadPurchaseOrderVch(CStr(0))

        selectall.Enabled = True
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True


        ' TopItem is Nothing on an empty list, so selection is attempted only when rows exist.
        If Me.MastList.Items.Count > 0 Then
            Me.Button2.Focus()
            Me.MastList.TopItem.Selected = True
            Me.MastList.Focus()
        End If


    End Sub

    Private Sub sortListView(ByRef lv As ListView, ByVal index As Integer)
        Dim tbltemp As New DataTable
        Dim sortOrder As String = String.Empty
        ' Columns are named by their header text, so two headers with the same text make Add
        ' throw. The sorted column also gets a typed key, so numbers and dates sort by value.
        For Each item As ColumnHeader In lv.Columns
            tbltemp.Columns.Add(item.Text)
        Next
        ' The key type is decided from every current row before any row is copied.
        Dim keyType As Type = SortKeyType(lv, index)
        ' Passing Nothing lets the DataTable generate the name, which is read back through
        ' keyCol.ColumnName for the sort expression.
        Dim keyCol As DataColumn = tbltemp.Columns.Add(Nothing, keyType)

        For Each itm As ListViewItem In lv.Items
            Dim dr As DataRow = tbltemp.NewRow
            Dim ctr As Integer = 0
            While ctr < lv.Columns.Count
                If ctr = 0 Then
                    dr(ctr) = itm.Text
                Else
                    dr(ctr) = itm.SubItems(ctr).Text
                End If
                ctr = ctr + 1
            End While
            ' Blank cells become DBNull under numeric or date keys, and DataView places those
            ' before any value when sorting ascending.
            dr(keyCol) = SortKeyValue(itm.SubItems(index).Text, keyType)
            tbltemp.Rows.Add(dr)
        Next

        ' The same column clicked again flips the direction, while a new column always starts at
        ' DESC. Clicking column 2 twice gives DESC, then ASC.
        If lastcol = index Then
            If lastsort = "ASC" OrElse lastsort = String.Empty OrElse lastsort = Nothing Then
                sortOrder = "DESC"
                lastsort = "DESC"
            Else
                sortOrder = "ASC"
                lastsort = "ASC"
            End If
        Else
            sortOrder = "DESC"
            lastsort = "DESC"
        End If
        lastcol = index
        ' Items are cleared only after every value has been copied into the table.
        lv.Items.Clear()

        tbltemp.DefaultView.Sort = keyCol.ColumnName & " " & sortOrder
        ' ToTable materialises the rows in the view's sorted order.
        tbltemp = tbltemp.DefaultView.ToTable

        For Each dr As DataRow In tbltemp.Rows
            Dim itm As New ListViewItem
            Dim otheritms As New List(Of String)
            Dim ctr As Integer = 0
            ' Stopping at Count - 1 drops the trailing key column, so it never shows as a
            ' sub-item.
            While ctr < tbltemp.Columns.Count - 1
                If ctr = 0 Then
                    itm.Text = dr(ctr).ToString
                Else
                    otheritms.Add(dr(ctr).ToString)
                End If
                ctr = ctr + 1
            End While

            itm.SubItems.AddRange(otheritms.ToArray)

            lv.Items.Add(itm)
        Next
    End Sub

    Private Function SortKeyType(ByVal lv As ListView, ByVal index As Integer) As Type
        Dim allNumbers As Boolean = True
        Dim allDates As Boolean = True
        Dim d As Decimal
        Dim dt As Date
        For Each itm As ListViewItem In lv.Items
            Dim s As String = itm.SubItems(index).Text
            ' Blank cells do not count against either type.
            If s.Trim() = String.Empty Then Continue For
            If Not Decimal.TryParse(s, d) Then allNumbers = False
            If Not Date.TryParse(s, dt) Then allDates = False
        Next
        ' Decimal wins over Date, so a column that parses both ways sorts numerically. A column of
        ' only blanks also yields Decimal.
        If allNumbers Then Return GetType(Decimal)
        If allDates Then Return GetType(Date)
        Return GetType(String)
    End Function

    Private Function SortKeyValue(ByVal s As String, ByVal keyType As Type) As Object
        ' String keys keep the raw text, blanks included. Typed keys use the same current-culture
        ' parsing as TryParse, so any cell that passed the test parses here too.
        If keyType Is GetType(String) Then Return s
        If s.Trim() = String.Empty Then Return DBNull.Value
        If keyType Is GetType(Decimal) Then Return Decimal.Parse(s)
        Return Date.Parse(s)
    End Function
End Class
