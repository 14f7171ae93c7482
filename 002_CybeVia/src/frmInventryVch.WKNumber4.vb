' Passes txtNumber edits on to grid update routines. The Async Sub handlers await task versions
' inside a Try, so errors become a message. Each callback passes the current row, the column and
' whether the current cell already holds the typed number. CvsetLoadDataFromInsertGrid reloads the
' item list for the current row unless a pending add asks to skip it once.
Imports System.Drawing.Printing
Imports CybeVia.CheckPermissions

Partial Public Class frmInventryVch


#Region "WKNumber(For Aviod Eroor when current cell is not WKNumber)"


    Private Sub txtNumber_WKNumber_KeyDown(sender As Object, e As KeyEventArgs)

        Try


        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

#End Region

#Region " Changes NetPriceText Button Event"


    Private Async Sub txtNumber_TextPriceChanged(sender As Object, e As EventArgs)

        Try

            Await txtNumber_TextPriceChanged_Task_WVAsync(sender, e)


        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Async Function txtNumber_TextPriceChanged_Task_WVAsync(sender As Object, e As EventArgs) As Task

        Try



        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Function

    Private Async Sub Update_NetPriceAllUnit_callback(ByVal_OK As Boolean)

        Try

            Await Update_NetPriceAllUnit_callback_Task()

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Async Function Update_NetPriceAllUnit_callback_Task() As Task(Of Boolean)

        Try

            ' An empty txtNumber skips the update. Otherwise the third argument compares values as
            ' numbers, so a cell of 12.5 and the text "12.50" count as equal; non-numeric text
            ' throws into the Catch.
            If txtNumber.TextBox1.Text <> "" Then

                Update_NetPriceAllUnit(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, CDbl(KpGridW1.Grid.CurrentCell.Value) = CDbl(txtNumber.TextBox1.Text), CDbl(txtNumber.TextBox1.Text), False)

            End If

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

        Return False

    End Function

    Private Sub Update_NetPriceAllUnit(ByRef currentRow As Integer, ByRef Col As Integer, ByRef currentCell_Equvalue As Boolean, ByRef Value As Double, Optional ByVal WaitAsync As Boolean = True)

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Async Function Update_TagQty_callback_Task() As Task(Of Boolean)

        Update_TagQty(KpGridW1.Grid.CurrentRow.Index, KpGridW1.Grid.CurrentCell.ColumnIndex, CDbl(KpGridW1.Grid.CurrentCell.Value) = CDbl(txtNumber.TextBox1.Text), False)

        Return False

    End Function

    Private Async Function Update_NetAmt_callback_Task() As Task(Of Boolean)

        Update_NetAmt()

        Return False

    End Function

#End Region

    Public Sub CvsetLoadDataFromInsertGrid(Optional ByRef DelayTime As Integer = 0)

        Try

            ' Returns early, resetting prevRowIndex to -1, when no item-name check is pending or
            ' no cell is current.
            If GridAddNewItem_ChkItemName = "" Or KpGridW1.Grid.CurrentCell Is Nothing Then

                prevRowIndex = -1

                Exit Sub

            End If

            ' itm_ stays empty when the row's item equals SideWay_Itemcode, and ItemLst is then
            ' called with that empty code.
            Dim itm_ = ""

            If vchData.SideWay_Itemcode <> vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode Then
                itm_ = vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode
            End If

            ' itmAddFlag skips exactly one reload and is then cleared, so the next call reloads
            ' again.
            If itmAddFlag = True Then
                itmAddFlag = False

            Else

                Call ItemLst(itm_)
            End If

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Async Function CvsetLoadDataFromInsertGrid_Task_Async() As Task(Of Boolean)

        ' Passes 1000 as DelayTime and, with no Await or Return, completes with False.
        CvsetLoadDataFromInsertGrid(1000)

    End Function


End Class
