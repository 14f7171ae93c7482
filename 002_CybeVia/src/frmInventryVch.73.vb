' Moves the items of the voucher identified by FormID to the material centre typed in txtMatCent,
' and for two-location voucher types also to the one in txtMatCent2, by running UPDATE statements
' through C_EQ.RunTmpSqlQueryExecute. Each centre name is turned into a code, that code into its
' default bin, and that bin back into a centre. Comparing these codes with the bins already on the
' rows decides whether bins are reset to the default bin or only the centre code changes.
' InventryVchtype picks the branch: per-row updates for single-location types, form-wide updates
' for type 5, and for types 8 and 6 a split where serial numbers above 1000 carry the first centre
' and those below 1000 the second centre's bins. VchBinItem, VchItemParameterDetails, vchitemref
' and tran2 are updated together so one item's centre and bin codes stay in step across them.
Imports GALRAZO


Partial Public Class frmInventryVch
    Inherits Form


    ''' <summary>
    ''' Nothing is returned; every effect is an SQL update filtered on FormID, so FormID and the
    ''' centre text boxes must hold the current voucher before the call. When InventryVchtype
    ''' matches no branch, nothing is updated.
    ''' </summary>
    Private Sub MCBinSetting_Change()

        ' With both multi-godown and item-level centres switched on, centres are kept per item, so
        ' the form-level centre is not pushed onto the items and the method jumps straight to
        ' FunAbort.
        If GlobalConstant.ConfInventoryVij.EnableMultiGodown = True And GlobalConstant.ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then


            GoTo FunAbort
        End If

        Dim tmp As New ADODB.Recordset
        tmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        ' Single-location voucher types. Each VchBinItem row is handled on its own, and the
        ' variable i holds its GridSrNo.
        If InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 3 Or InventryVchtype = 9 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 4 Or InventryVchtype = 11 Then
            Dim MatCent As Long
            Dim DefBin As Long
            Dim DefMC As Long
            ' DefBin is the default bin of the chosen centre and DefMC the default centre of that
            ' bin. Example: centre 7 with default bin 40, where bin 40 maps back to centre 7,
            ' gives DefMC = MatCent. Bins then change only for rows whose own bin belongs to
            ' another centre.
            MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            DefBin = C_MS.MasterMC2BinDefCode(MatCent)
            DefMC = C_MS.MasterBin2Def_MC_Code(DefBin)
            ' Header rows of tran2 (trantype 1) get the centre code before any item is read, so
            ' this happens even when VchBinItem has no rows for this form.
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") where  FormID = '" & FormID & "'  and trantype=1  ", 1)
            ' Rows are matched by the GridSrNo read. A row with GridSrNo 3 (i = 3)
            ' updates GridSrNo 3 and ItemSrno 3, but tran2 SrNo 2.
            tmp = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2, GridSrNo  FROM  VchBinItem  where  FormID = '" & FormID & "'  ", 1)
            Dim i As Integer
            i = 1


            ' When the form has no VchBinItem rows the loop is skipped and only the tran2 header
            ' update above has run.
            Do While tmp.EOF = False
                i = CInt(tmp.Fields("GridSrNo").Value)

                ' The chosen centre's default bin belongs to another centre, so each row is moved
                ' to DefBin without looking at its current bin.
                If DefMC <> MatCent Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where GridSrNo = " & i & " and  FormID = '" & FormID & "' ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where ItemSrno = " & i & " and  FormID = '" & FormID & "'  ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'   ", 1)
                    ' MCName is written as a literal with single quotes doubled, so a name like
                    ' Main's Store becomes Main''s Store in the SQL text.
                    C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ", 1)
                Else
                    ' The centre and its default bin agree. The row keeps its bin unless that
                    ' bin's default centre differs from DefMC, meaning the row sits in another
                    ' centre's bin.
                    If DefMC <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("MasterCode2").Value) Then
                        ' Only this path also sets TargetBin to DefBin, so the row's source and
                        ' target bin become the same default bin.
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ") , TargetBin = (" & DefBin & ") where GridSrNo = " & i & " and  FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ")  where ItemSrno = " & i & " and  FormID = '" & FormID & "'  ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'   ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ", 1)

                    Else
                        ' The row's bin already belongs to the chosen centre, so only the centre
                        ' codes change and MasterCode2 and BinCode keep their values.
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ")   where GridSrNo = " & i & " and  FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'  ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ")   where ItemSrno = " & i & " and FormID = '" & FormID & "'   ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ", 1)
                    End If
                End If

                i = i + 1
                tmp.MoveNext()

            Loop
        End If


        ' Type 5 uses two centres: txtMatCent drives the source fields (mastercode1, MasterCode2,
        ' BinCode, MCCode) and txtMatCent2 drives TargetBin. tran2 receives only the first
        ' centre's code and no MCName.
        If InventryVchtype = 5 Then
            Dim MatCent As Long
            Dim MatCent2 As Long
            Dim DefBin As Long
            Dim DefBin2 As Long
            Dim DefMC As Long
            Dim DefMC2 As Long



            MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            DefBin = C_MS.MasterMC2BinDefCode(MatCent)
            DefMC = C_MS.MasterBin2Def_MC_Code(DefBin)

            MatCent2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            DefBin2 = C_MS.MasterMC2BinDefCode(MatCent2)
            DefMC2 = C_MS.MasterBin2Def_MC_Code(DefBin2)

            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") where  FormID = '" & FormID & "'  and trantype=1  ", 1)

            ' The two columns read here only feed the checks. Every UPDATE inside this loop covers
            ' all rows of the form, not the row being read.
            tmp = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where  FormID = '" & FormID & "'  ", 1)
            Dim i As Integer
            i = 1


            ' Because each update spans the whole form, one row whose bin fails a check resets
            ' every row to the default bin, and later code-only updates never restore the old
            ' bins. With no rows, no item table is touched.
            Do While tmp.EOF = False
                ' Rows with a null TargetBin are passed over. If every row's TargetBin is null,
                ' neither the source nor the target settings change.
                If IsDBNull(tmp.Fields("TargetBin").Value) = False Then
                    If DefMC <> MatCent Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where FormID = '" & FormID & "'  ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where FormID = '" & FormID & "'   ", 1)
                    Else

                        If DefMC <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("MasterCode2").Value) Then

                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where FormID = '" & FormID & "' ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where FormID = '" & FormID & "'  ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where FormID = '" & FormID & "'   ", 1)
                        Else
                            ' On this path DefMC already equals MatCent, so this block runs and
                            ' changes only the centre codes, leaving the bins as they are.
                            If DefMC = MatCent Then
                                C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ")  where FormID = '" & FormID & "' ", 1)
                                C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ")  where FormID = '" & FormID & "'  ", 1)
                                C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ")   where FormID = '" & FormID & "'   ", 1)
                            End If


                        End If
                    End If

                    ' The target side repeats the source check with the second centre but writes
                    ' only TargetBin, and only in VchBinItem and VchItemParameterDetails.
                    ' vchitemref is left as it is.
                    If DefMC2 <> MatCent2 Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where FormID = '" & FormID & "'  ", 1)
                    Else
                        ' TargetBin is kept when its bin's default centre is already DefMC2.
                        ' Otherwise every row's TargetBin becomes DefBin2.
                        If DefMC2 <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("TargetBin").Value) Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where FormID = '" & FormID & "' ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where FormID = '" & FormID & "'  ", 1)
                        End If
                    End If
                End If

                tmp.MoveNext()
            Loop
        End If


        ' Type 8 splits rows by serial number. Rows above 1000 get the first centre on their
        ' source fields, and rows below 1000 get only their TargetBin from the second centre.
        If InventryVchtype = 8 Then
            Dim MatCent As Long
            Dim MatCent2 As Long
            Dim DefBin As Long
            Dim DefBin2 As Long
            Dim DefMC As Long
            Dim DefMC2 As Long



            MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            DefBin = C_MS.MasterMC2BinDefCode(MatCent)
            DefMC = C_MS.MasterBin2Def_MC_Code(DefBin)

            MatCent2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            DefBin2 = C_MS.MasterMC2BinDefCode(MatCent2)
            DefMC2 = C_MS.MasterBin2Def_MC_Code(DefBin2)

            ' tran2 rows above 999 take the first centre and rows below 999 the second. A row with
            ' SrNo exactly 999 matches neither update.
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent & ") where  FormID = '" & FormID & "'  and SrNo > 999 ", 1)
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MatCent2 & ") where  FormID = '" & FormID & "'  and SrNo < 999 ", 1)

            ' Only rows above 1000 are read, so both the source check and the TargetBin check use
            ' values from those rows. The TargetBin update itself is applied to rows below 1000.
            tmp = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where  FormID = '" & FormID & "'  and GridSrNo > 1000 ", 1)
            Dim i As Integer
            i = 1


            Do While tmp.EOF = False

                ' Example: rows 1001 and 1002, MatCent 7 whose default bin 40 maps back to 7. If
                ' row 1002's bin maps to centre 9, the pass for row 1002 moves both rows to bin
                ' 40. A row numbered exactly 1000 is outside both the > 1000 and < 1000 filters.
                If DefMC <> MatCent Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where FormID = '" & FormID & "'  and ItemSrno > 1000 ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where FormID = '" & FormID & "'   and ItemSrno > 1000 ", 1)
                Else

                    If DefMC <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where FormID = '" & FormID & "'  and ItemSrno > 1000 ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where FormID = '" & FormID & "'   and ItemSrno > 1000 ", 1)

                    Else
                        If DefMC = MatCent Then

                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ")  where FormID = '" & FormID & "' and ItemSrno > 1000 ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ")   where FormID = '" & FormID & "'   and ItemSrno > 1000 ", 1)
                        End If

                    End If
                End If


                ' For type 8 the rows below 1000 get only their TargetBin from the second centre
                ' here. Their mastercode1 and MasterCode2 are not touched in this branch.
                If DefMC2 <> MatCent2 Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where FormID = '" & FormID & "' and GridSrNo < 1000 ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where FormID = '" & FormID & "'  and ItemSrno < 1000 ", 1)
                Else
                    If DefMC2 <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("TargetBin").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where FormID = '" & FormID & "' and GridSrNo < 1000 ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where FormID = '" & FormID & "'  and ItemSrno < 1000 ", 1)
                    End If
                End If

                i = i + 1
                tmp.MoveNext()
            Loop
        End If
        ' Type 6 is split like type 8. It also moves the source fields of rows below 1000 onto the
        ' second centre, and it writes MCName into tran2 for both halves.
        If InventryVchtype = 6 Then
            Dim MatCent As Long
            Dim MatCent2 As Long
            Dim DefBin As Long
            Dim DefBin2 As Long
            Dim DefMC As Long
            Dim DefMC2 As Long



            MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
            DefBin = C_MS.MasterMC2BinDefCode(MatCent)
            DefMC = C_MS.MasterBin2Def_MC_Code(DefBin)

            MatCent2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11, 0)
            DefBin2 = C_MS.MasterMC2BinDefCode(MatCent2)
            DefMC2 = C_MS.MasterBin2Def_MC_Code(DefBin2)

            ' The tran2 split uses < 1000 and > 999, so every integer SrNo receives exactly one of
            ' the two centres, names included.
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = (" & MatCent2 & ") where srno < 1000 and  FormID = '" & FormID & "'    ", 1)
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = (" & MatCent & ") where srno > 999 and  FormID = '" & FormID & "'    ", 1)

            ' First pass: rows above 1000. They decide the source fields for that half and the
            ' TargetBin of the rows below 1000.
            tmp = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where GridSrNo > 1000 and  FormID = '" & FormID & "'  ", 1)
            Dim i As Integer
            i = 1


            Do While tmp.EOF = False

                If DefMC <> MatCent Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where ItemSrno > 1000 and FormID = '" & FormID & "'  ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'   ", 1)
                Else

                    If DefMC <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ") , MasterCode2 = (" & DefBin & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ") , BinCode = (" & DefBin & ") where ItemSrno > 1000 and FormID = '" & FormID & "'  ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ") , BinCode = (" & DefBin & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'   ", 1)

                    Else
                        If DefMC = MatCent Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'  ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent & ")   where ItemSrno > 1000 and FormID = '" & FormID & "'   ", 1)

                        End If

                    End If
                End If
                ' The TargetBin check reads the TargetBin of the row above 1000 currently being
                ' visited, while the update is applied to rows below 1000.
                If DefMC2 <> MatCent2 Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ", 1)
                Else
                    If DefMC2 <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("TargetBin").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & DefBin2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & DefBin2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ", 1)
                    End If
                End If

                i = i + 1
                tmp.MoveNext()
            Loop

            ' Second pass: the rows below 1000 are read again and given the second centre as their
            ' source, using the same three-way check with MatCent2, DefBin2 and DefMC2. Only
            ' mastercode1, MasterCode2, BinCode and MCCode change, so the TargetBin set in the
            ' first pass stays.
            tmp = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where GridSrNo < 1000 and  FormID = '" & FormID & "'  ", 1)
            i = 1


            Do While tmp.EOF = False

                ' Example: rows 1 and 1001 with DefMC2 different from MatCent2. Row 1001 ends on
                ' the first centre's bins, and row 1 ends with DefBin2 as both MasterCode2 and
                ' TargetBin.
                If DefMC2 <> MatCent2 Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent2 & ") , MasterCode2 = (" & DefBin2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent2 & ") , BinCode = (" & DefBin2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ", 1)
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent2 & ") , BinCode = (" & DefBin2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'   ", 1)
                Else
                    If DefMC2 <> C_MS.MasterBin2Def_MC_Code(tmp.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent2 & ") , MasterCode2 = (" & DefBin2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent2 & ") , BinCode = (" & DefBin2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ", 1)
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent2 & ") , BinCode = (" & DefBin2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'   ", 1)
                    Else
                        If DefMC2 = MatCent2 Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MatCent2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MatCent2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'  ", 1)
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MatCent2 & ")   where ItemSrno < 1000 and FormID = '" & FormID & "'   ", 1)

                        End If

                    End If
                End If

                i = i + 1
                tmp.MoveNext()
            Loop
        End If
' Common exit, also the target of the early jump taken before any update is made.
FunAbort:
    End Sub


End Class
