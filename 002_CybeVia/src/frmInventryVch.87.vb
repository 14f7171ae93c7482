' Recomputes gross and net amounts of TAG records from the rows of dgv2 and writes them back
' through the shared connection cn. A progress display is shown and f_LineRowDataGridVNew runs
' first. Each grid row is then renumbered, and when its quantity is positive, the TAG records
' matching its item id, voucher sub-type and KId are updated by a formula chosen from the
' m_LandedCostAutoType mode. The loop also carries a gross and net figure, which a last UPDATE
' writes to the TAG record keyed by mItId and mStockNo before the progress display is cleared.
Imports BL
Imports System.Data.SqlClient

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True on every path that reaches the end; the real result is the change to TAG
    ''' records and to the Id column of dgv2.
    ''' </summary>
    Private Async Function Update_TagNetAmtAsync() As Task(Of Boolean)
CONTINUE_SUMMIT:
        Await f_ProgressOn1(Await f_LangTrans("Updating Tag Details") & " Please Wait...")
        ' Runs before the loop, so the cell values read below are those left by this call.
        Await f_LineRowDataGridVNew()
        ' These totals persist between iterations; after the loop they hold the values of the last
        ' row processed, which the final UPDATE uses.
        Dim LbRowTotalCostPriceAllSchm As Double = 0
        Dim LbRowTotalGrosAmt As Double = 0
        Dim LbRowDiscAmtTotAll As Double = 0
        Dim LbRowTotNetAmt As Double = 0
        Dim LbRowUnitPrice As Double = 0
        Dim LbRowQty As Double = 0
        Dim LbTotalCostPriceAllSchm As Double = 0
        Dim LbRowTotTagCharges1 As Double = 0
        Dim LbRowTotTagCharges2 As Double = 0
        Dim LbRowTotSchemeTagCharges As Double = 0
        Dim LbRowGrsAmt As Double = 0
        Dim cmd As SqlCommand
        Dim LsSql As String = ""

        Dim I As Integer
        For I = 0 To dgv2.RowCount - 1
            With dgv2
                ' Id is rewritten 1-based from the row position, so row 0 becomes "1".
                .Item("Id", I).Value = CType(I + 1, String)
                ' CDbl on these cells raises an error for a value that cannot convert to a number,
                ' unlike the Val calls used for parameters below, which take the leading numeric
                ' part of text, so "12abc" gives 12.
                LbRowTotalCostPriceAllSchm = CDbl(.Item("TotalCostPriceAllSchm", I).Value)
                LbRowTotalGrosAmt = CDbl(.Item("TotalGrsAmt", I).Value)
                LbRowDiscAmtTotAll = CDbl(.Item("TotalDiscAmt", I).Value)
                LbRowTotNetAmt = CDbl(.Item("TotalNetAmt", I).Value)
                LbRowUnitPrice = CDbl(.Item("CostPrice", I).Value)
                LbRowQty = CDbl(.Item("Qty", I).Value)
                LbRowTotSchemeTagCharges = CDbl(.Item("TotalSchemeTagCharges", I).Value)
                LbRowTotTagCharges1 = CDbl(.Item("TagCharges1", I).Value)
                LbRowTotTagCharges2 = CDbl(.Item("TagCharges2", I).Value)
                ' Rows with zero or negative quantity leave their TAG records and the carried
                ' gross amount untouched.
                If CDbl(.Item("Qty", I).Value) > 0 Then
                    ' Modes that start with Column but whose leading characters are not
                    ' ColumnNetAmt or ColumnGrsAmt copy the grid's own GrsAmt and NetAmt into TAG.
                    If Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 6) = "Column" AndAlso Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 13) <> "ColumnNetAmt" AndAlso Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 14) <> "ColumnGrsAmt" Then
                        ' The database name is joined into the statement text, while the values
                        ' are bound as parameters.
                        LsSql = "UPDATE " & mDataBaseName & ".TAG SET "
                        LsSql = LsSql & "T_GrsAmt=@GrsAmt,"
                        LsSql = LsSql & "T_NetAmt=@NetAmt "
                        LsSql = LsSql & "WHERE T_GLID=@GLID "
                        LsSql = LsSql & "AND T_VchSubType=@VchSubType"
                        LsSql = LsSql & " AND T_K_ID=@KID"
                        ' Each UPDATE is keyed by item id, the form's voucher sub-type and KId, so
                        ' every TAG record sharing those three values is changed.
                        cmd = New SqlCommand(LsSql, cn)
                        cmd.Parameters.AddWithValue("@GrsAmt", CDbl(Val(.Item("GrsAmt", I).Value)))
                        cmd.Parameters.AddWithValue("@NetAmt", CDbl(Val(.Item("NetAmt", I).Value)))
                        cmd.Parameters.AddWithValue("@GLID", CDbl(Val(.Item("ItId", I).Value)))
                        cmd.Parameters.AddWithValue("@VchSubType", mVchType)
                        cmd.Parameters.AddWithValue("@KID", CDbl(Val(.Item("KId", I).Value)))
                        cmd.ExecuteNonQuery()
                    ElseIf Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 13) = "ColumnNetAmt" Then
                        ' The Double is converted to Boolean, so any nonzero quantity runs the
                        ' update.
                        If (LbRowQty) Then
                            LsSql = "UPDATE " & mDataBaseName & ".TAG SET "
                            ' Gross is rebuilt in SQL from the stored cost price and quantity, and
                            ' net adds the row total net after removing the row discount: cost 50,
                            ' qty 2, discount 10, total net 95 gives gross 100 and net 185.
                            LsSql = LsSql & "T_GrsAmt=T_CostPrice*T_Qty,"
                            LsSql = LsSql & "T_NetAmt=T_CostPrice*T_Qty-@DiscAmt+@NetAmt "
                            LsSql = LsSql & "WHERE T_GLID=@GLID "
                            LsSql = LsSql & "AND T_VchSubType=@VchSubType"
                            LsSql = LsSql & " AND T_K_ID=@KID"
                            cmd = New SqlCommand(LsSql, cn)
                            cmd.Parameters.AddWithValue("@DiscAmt", LbRowDiscAmtTotAll)
                            cmd.Parameters.AddWithValue("@NetAmt", LbRowTotNetAmt)
                            cmd.Parameters.AddWithValue("@GLID", CDbl(Val(.Item("ItId", I).Value)))
                            cmd.Parameters.AddWithValue("@VchSubType", mVchType)
                            cmd.Parameters.AddWithValue("@KID", CDbl(Val(.Item("KId", I).Value)))
                            cmd.ExecuteNonQuery()
                        End If
                    ElseIf Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 14) = "ColumnGrsAmt" Then
                        LsSql = "UPDATE " & mDataBaseName & ".TAG SET "
                        ' Gross subtracts both tag charges and the scheme tag charge from cost
                        ' times quantity, so 100 - 5 - 3 - 2 = 90; net uses the same formula as
                        ' the ColumnNetAmt branch.
                        LsSql = LsSql & "T_GrsAmt=T_CostPrice*T_Qty-@TagCharges1-@TagCharges2-@SchemeTagCharges,"
                        LsSql = LsSql & "T_NetAmt=T_CostPrice*T_Qty-@DiscAmt+@NetAmt "
                        LsSql = LsSql & "WHERE T_GLID=@GLID "
                        LsSql = LsSql & "AND T_VchSubType=@VchSubType"
                        LsSql = LsSql & " AND T_K_ID=@KID"
                        cmd = New SqlCommand(LsSql, cn)
                        cmd.Parameters.AddWithValue("@TagCharges1", LbRowTotTagCharges1)
                        cmd.Parameters.AddWithValue("@TagCharges2", LbRowTotTagCharges2)
                        cmd.Parameters.AddWithValue("@SchemeTagCharges", LbRowTotSchemeTagCharges)
                        cmd.Parameters.AddWithValue("@DiscAmt", LbRowDiscAmtTotAll)
                        cmd.Parameters.AddWithValue("@NetAmt", LbRowTotNetAmt)
                        cmd.Parameters.AddWithValue("@GLID", CDbl(Val(.Item("ItId", I).Value)))
                        cmd.Parameters.AddWithValue("@VchSubType", mVchType)
                        cmd.Parameters.AddWithValue("@KID", CDbl(Val(.Item("KId", I).Value)))
                        cmd.ExecuteNonQuery()
                    End If

                    ' The carried gross starts from LineCalcGrossAmount; the four named modes keep
                    ' that value, while ColumnNetAmt and other Column modes replace it below.
                    LbRowGrsAmt = LineCalcGrossAmount(dgv2, I)
                    If m_LandedCostAutoType = "ColumnPrDiscPrQty" Then
                    ElseIf m_LandedCostAutoType = "ColumnPrDiscTotPrQty" Then
                    ElseIf m_LandedCostAutoType = "ColumnValue" Then
                    ElseIf m_LandedCostAutoType = "ColumnGrsAmtPrDisc" Then
                    ElseIf Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 13) = "ColumnNetAmt" Then
                        LbRowUnitPrice = CDbl(.Item("CostPrice", I).Value)
                        LbRowQty = CDbl(.Item("Qty", I).Value)
                        ' Both zero gives 0; otherwise it uses the same formula as the TAG net
                        ' update, so qty 2, price 50, discount 10 and net 95 give 185.
                        If LbRowUnitPrice = 0 And LbRowQty = 0 Then
                            LbRowGrsAmt = 0
                        Else
                            LbRowGrsAmt = (LbRowQty * LbRowUnitPrice) - LbRowDiscAmtTotAll + LbRowTotNetAmt
                        End If
                    ElseIf Microsoft.VisualBasic.Left(Trim(m_LandedCostAutoType), 6) = "Column" Then
                        ' Any remaining Column mode repeats the ColumnNetAmt calculation.
                        LbRowUnitPrice = CDbl(.Item("CostPrice", I).Value)
                        LbRowQty = CDbl(.Item("Qty", I).Value)
                        If LbRowUnitPrice = 0 And LbRowQty = 0 Then
                            LbRowGrsAmt = 0
                        Else
                            LbRowGrsAmt = (LbRowQty * LbRowUnitPrice) - LbRowDiscAmtTotAll + LbRowTotNetAmt
                        End If
                    End If
                End If
            End With
        Next
CONTINUE_NTAMUNT:

        ' Runs once after the loop, pairing the last row's carried gross and net with the
        ' form-level mItId and mStockNo; with an empty grid both values are 0.
        LsSql = "UPDATE " & mDataBaseName & ".TAG SET "
        LsSql = LsSql & "T_GrsAmt=@GrsAmt,"
        LsSql = LsSql & "T_NetAmt=@NetAmt "
        LsSql = LsSql & "WHERE T_GLID=@GLID "
        LsSql = LsSql & "AND T_VchSubType=@VchSubType"
        LsSql = LsSql & " AND T_K_ID=@KID"
        cmd = New SqlCommand(LsSql, cn)
        cmd.Parameters.AddWithValue("@GrsAmt", Val(LbRowGrsAmt))
        cmd.Parameters.AddWithValue("@NetAmt", Val(LbRowTotNetAmt))
        cmd.Parameters.AddWithValue("@GLID", CDbl(Val(mItId)))
        cmd.Parameters.AddWithValue("@VchSubType", mVchType)
        cmd.Parameters.AddWithValue("@KID", CDbl(Val(mStockNo)))
        cmd.ExecuteNonQuery()
CONTINUE_TO_BYPASS:

        ' The progress display opened at the start is closed here, after every update has run.
        Await f_ProgressOff()
        Return True
    End Function

End Class
