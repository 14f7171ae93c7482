' Rebuilds the working GSTSummary rows that this form holds for one voucher. InsertModifyGST_Info
' first deletes the rows tagged with this form's FormID and ModVchCode. It then copies that
' voucher's rows from the company database's GSTSummary or GSTSummaryOtherVch table, stamping this
' form's FormID on each copy. InventryVchtype sets which table is tried first, and a copied
' voucher with no rows there falls back to the other table; CompInfo.KP_Model sets whether the
' source is reached over ODBC or as an Access file. Once the rows are copied, their amount columns
' are negated when the first source row's VchType is in a fixed list.
Imports GALRAZO
Imports ADODB
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports BarcodeLib.Barcode

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses FormID, ModVchCode, CopiedVchCode, InventryVchtype and CompInfo, which must already
    ''' describe the voucher being loaded; it writes only through C_EQ and returns nothing. The four
    ''' inner blocks differ only in how the source database is addressed and which table is tried
    ''' first.
    ''' </summary>
    Private Sub InsertModifyGST_Info()
        ' rsTmpTx is reassigned by several queries below. The one that counts at the end is the
        ' recordset of the table the rows were copied from, because its first row drives the sign
        ' check.
        Dim rsTmpTx As ADODB.Recordset
        rsTmpTx = New ADODB.Recordset
        Dim mSqlCmd As String = ""

        ' Deleting first makes the call repeatable: running it twice for the same voucher leaves
        ' one copy of each row, not two. FormID has its quotes doubled, so ab'c is sent as
        ' 'ab''c'. ModVchCode is placed unquoted, so it must be numeric.
        rsTmpTx = C_EQ.RunTmpSqlQueryExecute("Delete * from GSTSummary where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & ModVchCode, 1)
        ' Only the exact text SQL_Model selects the SQL Server ODBC source; any other value uses
        ' the Access-file source in the Else branch.
        If CompInfo.KP_Model = "SQL_Model" Then
            mSqlCmd = ""
            ' Voucher types 9, 3, 2 and 10 treat GSTSummary as the primary source; every other
            ' InventryVchtype tries GSTSummaryOtherVch first in the matching Else.
            If InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 2 Or InventryVchtype = 10 Then
                ' The row count of this recordset decides the fallback just below.
                rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode, 1)
                ' Falls back only for a copied voucher (CopiedVchCode above 0) whose code has no
                ' rows here. Example: InventryVchtype 3, CopiedVchCode 12 and zero GSTSummary rows
                ' takes this path. With CopiedVchCode 0 the Else runs even when GSTSummary is
                ' empty, and the insert then copies nothing.
                If CopiedVchCode > 0 And rsTmpTx.RecordCount = 0 Then
                    ' The recordset is replaced so that the VchType check after the insert reads
                    ' the table the rows actually come from.
                    rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode, 1)
                    ' The bracketed prefix is the Jet external-database form. It opens the SQL
                    ' Server database named by CompInfo over ODBC and reads GSTSummaryOtherVch
                    ' there, while the rows land in the GSTSummary that C_EQ executes against.
                    ' FormID is overwritten with this form's value, and ItemIGSTPer, ItemCGSTPer
                    ' and ItemSGSTPer are filled from the row's own IGSTPer, CGSTPer and SGSTPer.
                    mSqlCmd = "" & _
                       "Insert INTO [GSTSummary]   " & _
                       "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                       ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                       "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                       "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                       "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM [ODBC;Driver=SQL Server;Server=" & CompInfo.KP_Server & ";DATABASE=" & CompInfo.DatabaseFullPath & ";UID= " & CompInfo.KP_User & ";PWD=" & CompInfo.KP_Password & ";].GSTSummaryOtherVch where    vchcode = " & ModVchCode
                Else
                    ' This is the usual path, copying from the primary table. It uses the same
                    ' column list as the fallback, so both give rows of the same shape.
                    mSqlCmd = "" & _
                      "Insert INTO [GSTSummary]   " & _
                      "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                      ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                      "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                      "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                      "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM [ODBC;Driver=SQL Server;Server=" & CompInfo.KP_Server & ";DATABASE=" & CompInfo.DatabaseFullPath & ";UID=" & CompInfo.KP_User & ";PWD=" & CompInfo.KP_Password & ";].GSTSummary where    vchcode = " & ModVchCode
                End If
                If mSqlCmd <> "" Then
                    C_EQ.RunTmpSqlQueryExecute(mSqlCmd, 1)
                End If
                ' Only the first row of the source recordset is tested, so a voucher whose rows
                ' mix VchType values is judged by whichever row comes first. An empty source is at
                ' EOF and skips the flip. Example: a first row with VchType 11 flips the amounts;
                ' one with VchType 3 does not.
                If Not rsTmpTx.EOF AndAlso (rsTmpTx.Fields("VchType").Value = 10 Or rsTmpTx.Fields("VchType").Value = 9 Or rsTmpTx.Fields("VchType").Value = 11 Or rsTmpTx.Fields("VchType").Value = 12 Or rsTmpTx.Fields("VchType").Value = 40 Or rsTmpTx.Fields("VchType").Value = 41 Or rsTmpTx.Fields("VchType").Value = 5 Or rsTmpTx.Fields("VchType").Value = 31 Or rsTmpTx.Fields("VchType").Value = 26) Then
                    ' This must run after the insert so the fresh rows are included. Only amount
                    ' columns flip, and rates and percentages are left unchanged. For example,
                    ' IGSTAmt 18.00 with IGSTPer 18 becomes -18.00 with IGSTPer still 18. The
                    ' filter is by FormID and vchcode, so only this form's working rows with that
                    ' code are flipped.
                    C_EQ.RunTmpSqlQueryExecute("update GSTSummary set IGSTAmt = IGSTAmt *-1 ,CGSTAmt = CGSTAmt *-1,SGSTAmt= SGSTAmt *-1, ActualAmt= ActualAmt *-1 , TaxAmt = TaxAmt *-1, " & _
                      "SurchargeAmt = SurchargeAmt * -1, ACessAmt = ACessAmt * -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & ModVchCode, 1)
                End If
            Else
                ' For the remaining voucher types the order is reversed: GSTSummaryOtherVch is
                ' tried first and GSTSummary is the fallback.
                rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode, 1)
                ' This is the same fallback rule, mirrored: a copied voucher with no
                ' GSTSummaryOtherVch rows for the code reads GSTSummary instead.
                If CopiedVchCode > 0 And rsTmpTx.RecordCount = 0 Then
                    rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode, 1)
                    ' Copies from GSTSummary through the same ODBC source, matching the recordset
                    ' just read, so the sign check sees that table's VchType.
                    mSqlCmd = "" & _
                       "Insert INTO [GSTSummary]   " & _
                       "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                       ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                       "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                       "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                       "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM [ODBC;Driver=SQL Server;Server=" & CompInfo.KP_Server & ";DATABASE=" & CompInfo.DatabaseFullPath & ";UID=" & CompInfo.KP_User & ";PWD=" & CompInfo.KP_Password & ";].GSTSummary where    vchcode = " & ModVchCode
                Else
                    ' This is the usual case for these types, copying from GSTSummaryOtherVch on
                    ' the SQL Server source.
                    mSqlCmd = "" & _
                      "Insert INTO [GSTSummary]   " & _
                      "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                      ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                      "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                      "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                      "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM [ODBC;Driver=SQL Server;Server=" & CompInfo.KP_Server & ";DATABASE=" & CompInfo.DatabaseFullPath & ";UID=" & CompInfo.KP_User & ";PWD=" & CompInfo.KP_Password & ";].GSTSummaryOtherVch where    vchcode = " & ModVchCode
                End If
                If mSqlCmd <> "" Then
                    C_EQ.RunTmpSqlQueryExecute(mSqlCmd, 1)
                End If

                ' This is the same negation as the first SQL Server block, with the same first-row
                ' VchType test. The list of codes appears in all four blocks, so any change to it
                ' must be made in each of them.
                If Not rsTmpTx.EOF AndAlso (rsTmpTx.Fields("VchType").Value = 10 Or rsTmpTx.Fields("VchType").Value = 9 Or rsTmpTx.Fields("VchType").Value = 11 Or rsTmpTx.Fields("VchType").Value = 12 Or rsTmpTx.Fields("VchType").Value = 40 Or rsTmpTx.Fields("VchType").Value = 41 Or rsTmpTx.Fields("VchType").Value = 5 Or rsTmpTx.Fields("VchType").Value = 31 Or rsTmpTx.Fields("VchType").Value = 26) Then
                    C_EQ.RunTmpSqlQueryExecute("update GSTSummary set IGSTAmt = IGSTAmt *-1 ,CGSTAmt = CGSTAmt *-1,SGSTAmt= SGSTAmt *-1, ActualAmt= ActualAmt *-1 , TaxAmt = TaxAmt *-1, " & _
                   "SurchargeAmt = SurchargeAmt * -1, ACessAmt = ACessAmt * -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & ModVchCode, 1)
                End If
            End If
        Else
            ' The Access branch keeps the same logic as the SQL Server branch. Here the source is
            ' reached through an MS Access external-database prefix built on
            ' CompInfo.DatabaseFullPath instead of an ODBC driver string.
            mSqlCmd = ""
            ' Uses the same split on InventryVchtype 9, 3, 2 and 10 as the SQL Server branch.
            If InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 2 Or InventryVchtype = 10 Then
                rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode, 1)
                ' A copied voucher with no GSTSummary rows for the code switches to
                ' GSTSummaryOtherVch, and the recordset follows the switch.
                If CopiedVchCode > 0 And rsTmpTx.RecordCount = 0 Then
                    rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode, 1)
                    ' Reads GSTSummaryOtherVch from the Access file named by the prefix. The
                    ' column list matches every other branch, so GSTSummary receives the same
                    ' shape whichever path runs.
                    mSqlCmd = "" & _
                        "Insert INTO [GSTSummary]   " & _
                        "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                        ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                        "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                        "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                        "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM " & _
                        "[MS Access;PWD=YOUR_ACCESS_PASSWORD;DATABASE=" & CompInfo.DatabaseFullPath & "].GSTSummaryOtherVch where    vchcode = " & ModVchCode
                Else
                    ' Uses the primary GSTSummary table from the Access file, with the same FormID
                    ' stamping and duplicated percentage columns.
                    mSqlCmd = "" & _
                        "Insert INTO [GSTSummary]   " & _
                        "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                        ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                        "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                        "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                        "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM " & _
                        "[MS Access;PWD=YOUR_ACCESS_PASSWORD;DATABASE=" & CompInfo.DatabaseFullPath & "].GSTSummary where    vchcode = " & ModVchCode
                End If

                If mSqlCmd <> "" Then
                    C_EQ.RunTmpSqlQueryExecute(mSqlCmd, 1)
                End If
                ' Amount columns are negated only when the first source row's VchType is in the
                ' list; the copied rates and percentages stay as they were.
                If Not rsTmpTx.EOF AndAlso (rsTmpTx.Fields("VchType").Value = 10 Or rsTmpTx.Fields("VchType").Value = 9 Or rsTmpTx.Fields("VchType").Value = 11 Or rsTmpTx.Fields("VchType").Value = 12 Or rsTmpTx.Fields("VchType").Value = 40 Or rsTmpTx.Fields("VchType").Value = 41 Or rsTmpTx.Fields("VchType").Value = 5 Or rsTmpTx.Fields("VchType").Value = 31 Or rsTmpTx.Fields("VchType").Value = 26) Then
                    C_EQ.RunTmpSqlQueryExecute("update GSTSummary set IGSTAmt = IGSTAmt *-1 ,CGSTAmt = CGSTAmt *-1,SGSTAmt= SGSTAmt *-1, ActualAmt= ActualAmt *-1 , TaxAmt = TaxAmt *-1, " & _
                      "SurchargeAmt = SurchargeAmt * -1, ACessAmt = ACessAmt * -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & ModVchCode, 1)
                End If
            Else
                ' For all other voucher types on the Access source, GSTSummaryOtherVch is tried
                ' first.
                rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummaryOtherVch where    vchcode = " & ModVchCode, 1)
                ' For a copied voucher with an empty GSTSummaryOtherVch result, GSTSummary is used
                ' both for the insert and for the VchType check.
                If CopiedVchCode > 0 And rsTmpTx.RecordCount = 0 Then
                    rsTmpTx = C_EQ.RunSqlQueryReturn("select * from GSTSummary where    vchcode = " & ModVchCode, 1)
                    ' Performs the fallback copy from GSTSummary in the Access file.
                    mSqlCmd = "" & _
                        "Insert INTO [GSTSummary]   " & _
                        "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                        ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                        "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                        "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                        "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM " & _
                        "[MS Access;PWD=YOUR_ACCESS_PASSWORD;DATABASE=" & CompInfo.DatabaseFullPath & "].GSTSummary where    vchcode = " & ModVchCode
                Else
                    ' This is the normal copy for these types, from GSTSummaryOtherVch in the
                    ' Access file.
                    mSqlCmd = "" & _
                       "Insert INTO [GSTSummary]   " & _
                       "select '" & Replace(FormID, "'", "''") & "' as FormID, vchcode,Dated,SeriesCode,VchType,RecType,SrNo,VchNo " & _
                       ",ItemCode,HSNCode,SENo,TaxCat,STPTCode,TaxOnMrp,ItmMainQty,ItmAltQty,ItmSubQty,PartyCode," & _
                       "PartyState,PartyStateCode,LocalInterstate,ZeroTaxType,CompState,CompStateCode,GSTRepBasis,TypeOfDealear,ActualAmt,TaxAmt,TaxRate," & _
                       "RefNo,IGSTPer,CGSTPer,SGSTPer,IGSTAmt,CGSTAmt,SGSTAmt,Surcharge,SurchargeAmt,ACessRate,ACessAmt,CM1,CM2," & _
                       "IGSTPer as ItemIGSTPer,CGSTPer as ItemCGSTPer,SGSTPer as ItemSGSTPer, NepaliDate,NepaliFY FROM " & _
                       "[MS Access;PWD=YOUR_ACCESS_PASSWORD;DATABASE=" & CompInfo.DatabaseFullPath & "].GSTSummaryOtherVch where    vchcode = " & ModVchCode
                End If
                If mSqlCmd <> "" Then
                    C_EQ.RunTmpSqlQueryExecute(mSqlCmd, 1)
                End If
                ' This is the last copy of the sign check. The FormID and vchcode filter again
                ' limits it to the rows this call just inserted, plus any others this form holds
                ' for that code.
                If Not rsTmpTx.EOF AndAlso (rsTmpTx.Fields("VchType").Value = 10 Or rsTmpTx.Fields("VchType").Value = 9 Or rsTmpTx.Fields("VchType").Value = 11 Or rsTmpTx.Fields("VchType").Value = 12 Or rsTmpTx.Fields("VchType").Value = 40 Or rsTmpTx.Fields("VchType").Value = 41 Or rsTmpTx.Fields("VchType").Value = 5 Or rsTmpTx.Fields("VchType").Value = 31 Or rsTmpTx.Fields("VchType").Value = 26) Then
                    C_EQ.RunTmpSqlQueryExecute("update GSTSummary set IGSTAmt = IGSTAmt *-1 ,CGSTAmt = CGSTAmt *-1,SGSTAmt= SGSTAmt *-1, ActualAmt= ActualAmt *-1 , TaxAmt = TaxAmt *-1, " & _
                      "SurchargeAmt = SurchargeAmt * -1, ACessAmt = ACessAmt * -1 where  FormID = '" & Replace(FormID, "'", "''") & "' and  vchcode = " & ModVchCode, 1)
                End If
            End If
        End If
    End Sub

End Class
