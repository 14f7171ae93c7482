' Saves grid rows of opening job-card references into VchItemRef, hands out new reference codes,
' checks reference numbers for duplicates and fills header fields from a voucher number.
' SaveNonZeroRef reads one row of KpGridW1, turns master names into codes and rewrites the
' matching VchItemRef row in place. GetMaxRefcode supplies the next refcode, and DuplicateRefNO
' tests a refno against the other rows. The voucher-number handler loads the date, party and item
' parameters from tran1 and locks the date and party boxes once a voucher is found; SaveNonZeroRef
' then writes txtDate1 as each row's Dated.
Option Strict Off
Option Explicit On
Partial Public Class FrmOpnJobCardOpenRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Updates the VchItemRef row whose refcode sits in grid row a and never inserts, so a row
    ''' whose refcode is absent is skipped silently. It also sets the form's Refcode field, which
    ''' both SQL strings below read.
    ''' </summary>
    Private Sub SaveNonZeroRef(a As Int32)
        Dim galaxy As New List(Of NewGlobalConstant.Galaxy)


        ' Val yields 0 for a blank or non-numeric cell, and Val("12abc") yields 12.
        Refcode = Val(KpGridW1.Grid.Rows(a).Cells(GrdTag_RefCode).Value)

        Dim RcHd1 As ADODB.Recordset
        Dim SSQL As String = "select * from VchItemRef where refcode=" & Refcode & ""
        RcHd1 = New ADODB.Recordset
        RcHd1 = GlobalConstant.C_EQ.RunSqlQueryReturn(SSQL)

        ' Only an exact single match is updated; zero rows or duplicated refcodes leave the table
        ' untouched.
        If RcHd1.RecordCount = 1 Then

            ' Name cells become codes through MasterName2Code, each column with its own second
            ' argument, and are stored as numbers.
            galaxy.Add(New NewGlobalConstant.Galaxy("PartyCode", NewGlobalConstant.KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Party).Value, 2))))
            galaxy.Add(New NewGlobalConstant.Galaxy("ItemCode", NewGlobalConstant.KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_ItemName).Value, 6))))
            galaxy.Add(New NewGlobalConstant.Galaxy("MCCode", NewGlobalConstant.KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_MC).Value, 11))))
            galaxy.Add(New NewGlobalConstant.Galaxy("BinCode", NewGlobalConstant.KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Bin).Value, 130))))
            ' Dated comes from the header date box, not the row, so every row saved in one pass
            ' gets the same date.
            galaxy.Add(New NewGlobalConstant.Galaxy("Dated", GlobalVariables.KP_DateQry(txtDate1.TextBox1.Text)))
            galaxy.Add(New NewGlobalConstant.Galaxy("DueDate", GlobalVariables.KP_DateQry(KpGridW1.Grid.Rows(a).Cells(GrdTag_DueDate).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("RefNo", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_RefNo).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Para1", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param1).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Para2", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param2).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Para3", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param3).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Para4", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param4).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Para5", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Param5).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MainQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_MQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("AltQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_AQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("SubQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_SQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("Amount", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_Amt).Value)))
            ' The Min and Max columns receive the same quantity as the plain column, e.g. MainQty
            ' 25 stores MinMainQty 25 and MaxMainQty 25, so each range collapses to one value.
            galaxy.Add(New NewGlobalConstant.Galaxy("MinMainQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_MQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MaxMainQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_MQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MinAltQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_AQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MaxAltQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_AQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MinSubQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_SQ).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("MaxSubQty", NewGlobalConstant.KP_DoubleValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_SQ).Value)))
            ' The process, barcode, lot, tracking and job card cells go to the generic v4 and T
            ' columns; T4 is not set here.
            galaxy.Add(New NewGlobalConstant.Galaxy("v4", NewGlobalConstant.KP_DoubleValue(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(a).Cells(GrdTag_Process).Value, 206))))
            galaxy.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_BCN).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_LotNo).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_TrackId).Value)))
            galaxy.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue(KpGridW1.Grid.Rows(a).Cells(GrdTag_JobCardNo).Value)))

            ' ColumnValue is appended with no quoting here, so each value must already be a SQL
            ' literal when added to galaxy. Result: "update VchItemRef set PartyCode = 12,ItemCode =
            ' 40,... where refcode=7".
            Dim Sqry As String = " update VchItemRef set "
            For I = 0 To galaxy.Count - 1
                With galaxy.Item(I)


                    ' The comma goes before every pair after the first, so no trailing comma is
                    ' left before the where clause.
                    If I > 0 Then Sqry += ","

                    Sqry += .ColumnName
                    Sqry += " = "
                    Sqry += .ColumnValue
                End With
            Next
            Sqry += " where refcode=" & Refcode & " "
            GlobalConstant.C_EQ.RunSqlQueryExecute(Sqry)
        End If

    End Sub
    ''' <summary>
    ''' Returns one more than the highest stored refcode, e.g. a max of 41 gives 42.
    ''' </summary>
    Private Function GetMaxRefcode() As Long
        Dim SSQL As String = "select max(RefCode) as vcode from VchItemRef "
        Dim RcHdg As New ADODB.Recordset
        RcHdg = GlobalConstant.C_EQ.RunSqlQueryReturn(SSQL)
        ' On an empty table max() returns NULL, so this default of 1 stands.
        GetMaxRefcode = 1
        If RcHdg.RecordCount > 0 Then
            If IsDBNull(RcHdg.Fields("vcode").Value) = False Then
                GetMaxRefcode = RcHdg.Fields("vcode").Value + 1
            End If
        End If
    End Function
    Private Sub txtType2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Load

    End Sub
    ''' <summary>
    ''' On Enter, takes the list selection as the voucher number and loads the header of that
    ''' vchtype 42 voucher into the date, party and info label.
    ''' </summary>
    Private Sub txtType2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType2.Text_KeyDown
        Dim rs As ADODB.Recordset
        If e.KeyCode = Keys.Return Then
            txtType2.TextBox1.Text = txtType2.ListBox1.Text

            Dim SSQL As String
            ' Each parameter and the tracking id come from the voucher's detail line with srno=1;
            ' the sub-selects are scalar, so they expect at most one such line.
            SSQL = "select distinct dated,V1,(select name from master1 where code=tran1.V1) as pname "
            SSQL = SSQL & "  ,V5,(select name from master1 where code=tran1.v5) as Iname "
            SSQL = SSQL & ",( select  Para1 from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as p1"
            SSQL = SSQL & ",( select  Para2 from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as p2"
            SSQL = SSQL & ",( select  Para3 from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as p3"
            SSQL = SSQL & ",( select  Para4 from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as p4"
            SSQL = SSQL & ",( select  Para5 from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as p5"
            SSQL = SSQL & ",( select  TrackingID  from ItemParameterDetails where vchcode=tran1.vchcode and srno=1) as track"
            ' Single quotes are doubled so a number such as 12'A stays inside the literal; ltrim
            ' lets numbers stored with leading spaces still match.
            SSQL = SSQL & " from tran1 where ltrim(vchno)='" & Replace(txtType2.TextBox1.Text, "'", "''") & "' and vchtype=42"
            rs = New ADODB.Recordset
            rs = GlobalConstant.C_EQ.RunSqlQueryReturn(SSQL)
            ' Cleared first so a failed lookup doesn't leave the previous voucher's item text.
            Label1.Text = ""
            ' Only the first returned row is read, even if distinct yields several.
            If rs.RecordCount > 0 Then
                If IsDBNull(rs.Fields("dated").Value) = False Then
                    txtDate1.TextBox1.Text = Format(rs.Fields("dated").Value, "dd-MM-yyyy")
                End If
                If IsDBNull(rs.Fields("pname").Value) = False Then
                    txtParty.TextBox1.Text = rs.Fields("pname").Value
                End If
                '----- item Name 

                If IsDBNull(rs.Fields("Iname").Value) = False Then
                    ' The label is built up piece by piece, e.g. "Item to be Produced : Bolt ; P1
                    ' : Red"; null or blank parameters add nothing.
                    Label1.Text = "Item to be Produced : " & rs.Fields("Iname").Value
                End If
                If IsDBNull(rs.Fields("p1").Value) = False Then
                    If Len(Trim(rs.Fields("p1").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; P1 : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("p1").Value)
                    End If
                End If
                If IsDBNull(rs.Fields("p2").Value) = False Then
                    If Len(Trim(rs.Fields("p2").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; P2 : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("p2").Value)
                    End If
                End If
                If IsDBNull(rs.Fields("p3").Value) = False Then
                    If Len(Trim(rs.Fields("p3").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; P3 : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("p3").Value)
                    End If
                End If
                If IsDBNull(rs.Fields("p4").Value) = False Then
                    If Len(Trim(rs.Fields("p4").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; P4 : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("p4").Value)
                    End If
                End If
                If IsDBNull(rs.Fields("p5").Value) = False Then
                    If Len(Trim(rs.Fields("p5").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; P5 : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("p5").Value)
                    End If
                End If
                If IsDBNull(rs.Fields("track").Value) = False Then
                    If Len(Trim(rs.Fields("track").Value)) > 0 Then
                        Label1.Text = Label1.Text & " ; TackID : " & GlobalConstant.C_MS.MasterParameterCode2Name(rs.Fields("track").Value)
                    End If
                End If
                ' A found voucher fixes the date and party to that voucher's values; an unknown
                ' number leaves them editable.
                txtDate1.Enabled = False
                txtParty.Enabled = False
            Else
                txtDate1.Enabled = True
                txtParty.Enabled = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' True when some other VchItemRef row of vchtype 1300 already has this refno. Excluding
    ''' ownRefcode lets a row being re-saved keep its own number, e.g. refno A1 on refcode 7 is not
    ''' a duplicate of itself.
    ''' </summary>
    Private Function DuplicateRefNO(Refno As String, ownRefcode As Integer) As Boolean
        Dim SSQL As String = "select * from VchItemRef where refno='" & Replace(Refno, "'", "''") & "' and refcode <> " & ownRefcode & " " & " and vchtype=1300 "
        Dim rs As New ADODB.Recordset
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(SSQL)
        DuplicateRefNO = False
        If rs.RecordCount > 0 Then DuplicateRefNO = True
    End Function
End Class
