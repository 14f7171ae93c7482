' Copies the material centre typed into txtMatCent, and for voucher types 5, 6 and 8 also the one
' in txtMatCent2, into the rows stored under FormID in tran2, VchBinItem, VchItemParameterDetails
' and vchitemref. The single routine MCBinSetting_Change branches on InventryVchtype. One group of
' types rewrites each bin row on its own. Types 5 and 8 set a source centre plus a target bin, and
' type 6 sets two centres split by serial number. For each centre it derives a bin code with
' MasterMC2BinDefCode and checks that bin against the chosen centre, which decides whether the
' rows' bins are replaced or only the centre code changes.
Imports BarcodeLib
Imports GALRAZO
Imports System.Data.SqlClient
Imports System.Management
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Util


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every call recomputes the codes from the current textbox text and writes straight away, so
    ''' each call reapplies the centre to all matching rows of the form rather than only to changed
    ''' rows.
    ''' </summary>
    Private Sub MCBinSetting_Change()


        ' MCODE, BINCODE and DefBinCode describe the centre in txtMatCent; the variables ending in
        ' 2 describe txtMatCent2 and are filled only for types 5, 6 and 8.
        Dim Rs As ADODB.Recordset
        Dim i As Integer
        Dim MCODE As Long
        Dim BINCODE As Long
        Dim DefBinCode As Long
        Dim MCODE2 As Long
        Dim BINCODE2 As Long
        Dim DefBinCode2 As Long

        ' And does not short-circuit, so both settings are read; when both hold, the routine
        ' returns before any table is touched.
        If ConfInventoryVij.EnableMultiGodown And ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True Then
            Exit Sub
        End If

        Rs = New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' These ten voucher types use a single centre. DefBinCode is MasterBin2Def_MC_Code of the
        ' derived bin, and comparing it with MCODE chooses between the update sets in the loop
        ' below.
        If InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 3 Or InventryVchtype = 9 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 4 Or InventryVchtype = 11 Then
            MCODE = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
            BINCODE = C_MS.MasterMC2BinDefCode(MCODE)
            DefBinCode = C_MS.MasterBin2Def_MC_Code(BINCODE)
            ' Stamps the centre on every trantype 1 row of the form first; the loop then writes
            ' MCName as well, but only on the SrNo paired with each bin row.
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") where  FormID = '" & FormID & "'  and trantype=1  ")
            Rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2, GridSrNo  FROM  VchBinItem  where  FormID = '" & FormID & "'  ")
            ' i is the row's GridSrNo. It is matched to GridSrNo and ItemSrno, while tran2 SrNo is
            ' one lower: GridSrNo 3 pairs ItemSrno 3 with tran2 SrNo 2.
            i = 1
            ' Each pass picks one of three update sets for one row. Example: MCODE 40, BINCODE 7.
            ' If MasterBin2Def_MC_Code(7) is 55, the first branch writes centre 40 and bin 7. If
            ' it is 40 and the row's MasterCode2 maps to 55, the second branch writes centre 40
            ' and bin 7 and also sets TargetBin to 7. If the row's bin maps to 40, only the centre
            ' code changes and the row keeps its bin.
            While Rs.EOF = False
                i = CInt(Rs.Fields("GridSrNo").Value)
                If DefBinCode <> MCODE Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where GridSrNo = " & i & " and  FormID = '" & FormID & "' ")
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where ItemSrno = " & i & " and  FormID = '" & FormID & "'  ")
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'   ")
                    ' Single quotes in the centre name are doubled so the name stays a valid SQL
                    ' string literal; the numeric codes are concatenated as they are.
                    C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ")
                Else
                    ' Reached only when the derived bin maps back to MCODE; the row's own
                    ' MasterCode2 is tested so that a bin already mapping to the same centre is
                    ' left in place.
                    If DefBinCode <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ") , TargetBin = (" & BINCODE & ") where GridSrNo = " & i & " and  FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where ItemSrno = " & i & " and  FormID = '" & FormID & "'  ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'   ")
                        C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ")
                    Else
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ")   where GridSrNo = " & i & " and  FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ")  where ItemSrno = " & i & " and FormID = '" & FormID & "'  ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ")   where ItemSrno = " & i & " and FormID = '" & FormID & "'   ")
                        C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") , MCName = ('" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "')   where SrNo = " & i - 1 & " and FormID = '" & FormID & "'   ")
                    End If
                End If
                i = i + 1
                Rs.MoveNext()
            End While
        End If

        ' Type 5 has a source centre in txtMatCent and a target in txtMatCent2; only the source
        ' goes to tran2, and the target's bin goes into TargetBin rather than MasterCode2.
        If InventryVchtype = 5 Then
            MCODE = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
            BINCODE = C_MS.MasterMC2BinDefCode(MCODE)

            DefBinCode = C_MS.MasterBin2Def_MC_Code(BINCODE)

            MCODE2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
            BINCODE2 = C_MS.MasterMC2BinDefCode(MCODE2)
            DefBinCode2 = C_MS.MasterBin2Def_MC_Code(BINCODE2)

            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") where  FormID = '" & FormID & "'  and trantype=1  ")
            Rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where  FormID = '" & FormID & "'  ")
            i = 1
            While Rs.EOF = False
                ' Rows with a null TargetBin are skipped entirely, which also keeps a null out of
                ' the MasterBin2Def_MC_Code call in the target test below.
                If IsDBNull(Rs.Fields("TargetBin").Value) = False Then
                    If DefBinCode <> MCODE Then
                        ' These updates carry no row filter, so each qualifying pass rewrites
                        ' every row of the form; the current row only chooses which branch runs.
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where FormID = '" & FormID & "'  ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where FormID = '" & FormID & "'   ")
                    Else
                        If DefBinCode <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("MasterCode2").Value) Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where FormID = '" & FormID & "' ")
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where FormID = '" & FormID & "'  ")
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where FormID = '" & FormID & "'   ")
                        Else
                            ' Only the centre code is written here, so each row keeps the bin it
                            ' already holds.
                            If DefBinCode = MCODE Then
                                C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ")  where FormID = '" & FormID & "' ")
                                C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ")  where FormID = '" & FormID & "'  ")
                                C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ")   where FormID = '" & FormID & "'   ")
                            End If
                        End If
                    End If
                    ' The target bin goes through the same test with the second centre. BINCODE2
                    ' replaces TargetBin when the derived bin maps to another centre, or when the
                    ' row's current TargetBin maps to a centre other than DefBinCode2.
                    If DefBinCode2 <> MCODE2 Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & BINCODE2 & ")  where FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & BINCODE2 & ") where FormID = '" & FormID & "'  ")
                    Else
                        If DefBinCode2 <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("TargetBin").Value) Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & BINCODE2 & ")  where FormID = '" & FormID & "' ")
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & BINCODE2 & ") where FormID = '" & FormID & "'  ")
                        End If
                    End If
                End If
                Rs.MoveNext()
            End While
        End If

        ' Type 8 splits rows by serial number. tran2 SrNo above 999 and bin rows above 1000 take
        ' the first centre, and lower serials take the second. With these bounds tran2 SrNo 999
        ' matches neither tran2 update, and bin or item rows numbered 1000 are never touched.
        If InventryVchtype = 8 Then
            MCODE = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
            BINCODE = C_MS.MasterMC2BinDefCode(MCODE)
            DefBinCode = C_MS.MasterBin2Def_MC_Code(BINCODE)

            MCODE2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
            BINCODE2 = C_MS.MasterMC2BinDefCode(MCODE2)
            DefBinCode2 = C_MS.MasterBin2Def_MC_Code(BINCODE2)

            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE & ") where  FormID = '" & FormID & "'  and SrNo > 999 ")
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MatCentCode = (" & MCODE2 & ") where  FormID = '" & FormID & "'  and SrNo < 999 ")
            ' Only the upper rows are read, yet the TargetBin of the rows below 1000 is also
            ' decided inside this loop, from each upper row's TargetBin. If no row exceeds 1000,
            ' the loop body never runs, so neither half of the bin and detail tables changes;
            ' tran2 has already been set above.
            Rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where  FormID = '" & FormID & "'  and GridSrNo > 1000 ")
            i = 1
            While Rs.EOF = False
                If DefBinCode <> MCODE Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ")
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where FormID = '" & FormID & "'  and ItemSrno > 1000 ")
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where FormID = '" & FormID & "'   and ItemSrno > 1000 ")
                Else
                    If DefBinCode <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where FormID = '" & FormID & "'  and ItemSrno > 1000 ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where FormID = '" & FormID & "'   and ItemSrno > 1000 ")
                    Else
                        If DefBinCode = MCODE Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ")  where FormID = '" & FormID & "' and GridSrNo > 1000 ")
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ")  where FormID = '" & FormID & "' and ItemSrno > 1000 ")
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ")   where FormID = '" & FormID & "'   and ItemSrno > 1000 ")
                        End If
                    End If
                End If
                ' Rows below 1000 get BINCODE2 in TargetBin when the second centre's derived bin
                ' maps elsewhere, or when the current upper row's TargetBin maps to a centre other
                ' than DefBinCode2.
                If DefBinCode2 <> MCODE2 Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & BINCODE2 & ")  where FormID = '" & FormID & "' and GridSrNo < 1000 ")
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & BINCODE2 & ") where FormID = '" & FormID & "'  and ItemSrno < 1000 ")
                Else
                    If DefBinCode2 <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("TargetBin").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set  TargetBin = (" & BINCODE2 & ")  where FormID = '" & FormID & "' and GridSrNo < 1000 ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set  TargetBin = (" & BINCODE2 & ") where FormID = '" & FormID & "'  and ItemSrno < 1000 ")
                    End If
                End If
                Rs.MoveNext()
            End While
        End If

        ' Type 6 writes both centres into the main columns. Rows above the split take txtMatCent
        ' and rows below take txtMatCent2, each in its own loop, and no TargetBin is written.
        If InventryVchtype = 6 Then
            MCODE = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11)
            BINCODE = C_MS.MasterMC2BinDefCode(MCODE)
            DefBinCode = C_MS.MasterBin2Def_MC_Code(BINCODE)

            MCODE2 = C_MS.MasterName2Code(txtMatCent2.TextBox1.Text, 11)
            BINCODE2 = C_MS.MasterMC2BinDefCode(MCODE2)
            DefBinCode2 = C_MS.MasterBin2Def_MC_Code(BINCODE2)

            ' tran2 is split here as below 1000 and above 999, so every integer SrNo gets exactly
            ' one name and code; for example, SrNo 1000 goes to the first centre and 999 to the
            ' second.
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MCName = '" & Replace(txtMatCent2.TextBox1.Text, "'", "''") & "' , MatCentCode = (" & MCODE2 & ") where srno < 1000 and  FormID = '" & FormID & "'    ")
            C_EQ.RunTmpSqlQueryExecute("update tran2 set MCName = '" & Replace(txtMatCent.TextBox1.Text, "'", "''") & "' , MatCentCode = (" & MCODE & ") where srno > 999 and  FormID = '" & FormID & "'    ")
            ' The first loop handles the upper rows with the first centre, using the same
            ' three-way test as the other voucher types.
            Rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where GridSrNo > 1000 and  FormID = '" & FormID & "'  ")
            i = 1
            While Rs.EOF = False
                If DefBinCode <> MCODE Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ")
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where ItemSrno > 1000 and FormID = '" & FormID & "'  ")
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'   ")
                Else
                    If DefBinCode <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ") , MasterCode2 = (" & BINCODE & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ") , BinCode = (" & BINCODE & ") where ItemSrno > 1000 and FormID = '" & FormID & "'  ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ") , BinCode = (" & BINCODE & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'   ")
                    Else
                        If DefBinCode = MCODE Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE & ")  where GridSrNo > 1000 and FormID = '" & FormID & "' ")
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE & ")  where ItemSrno > 1000 and FormID = '" & FormID & "'  ")
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE & ")   where ItemSrno > 1000 and FormID = '" & FormID & "'   ")
                        End If
                    End If
                End If
                Rs.MoveNext()
            End While

            ' The second loop repeats the test for rows below 1000 with MCODE2 and BINCODE2. It
            ' writes them into mastercode1 and MasterCode2, not into TargetBin as types 5 and 8
            ' do. Rows whose GridSrNo or ItemSrno is exactly 1000 fall into neither loop.
            Rs = C_EQ.RunTmpSqlQueryExecute("SELECT MasterCode2,TargetBin  FROM  VchBinItem  where GridSrNo < 1000 and  FormID = '" & FormID & "'  ")
            i = 1
            While Rs.EOF = False
                If DefBinCode2 <> MCODE2 Then
                    C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE2 & ") , MasterCode2 = (" & BINCODE2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ")
                    C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE2 & ") , BinCode = (" & BINCODE2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ")
                    C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE2 & ") , BinCode = (" & BINCODE2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'   ")
                Else
                    ' The lower row's own MasterCode2 is compared, so a bin that already maps to
                    ' the second centre is kept and only the centre code is rewritten.
                    If DefBinCode2 <> C_MS.MasterBin2Def_MC_Code(Rs.Fields("MasterCode2").Value) Then
                        C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE2 & ") , MasterCode2 = (" & BINCODE2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ")
                        C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE2 & ") , BinCode = (" & BINCODE2 & ") where ItemSrno < 1000 and FormID = '" & FormID & "'  ")
                        C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE2 & ") , BinCode = (" & BINCODE2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'   ")
                    Else
                        If DefBinCode2 = MCODE2 Then
                            C_EQ.RunTmpSqlQueryExecute("update VchBinItem set mastercode1 = (" & MCODE2 & ")  where GridSrNo < 1000 and FormID = '" & FormID & "' ")
                            C_EQ.RunTmpSqlQueryExecute("update VchItemParameterDetails set mastercode1 = (" & MCODE2 & ")  where ItemSrno < 1000 and FormID = '" & FormID & "'  ")
                            C_EQ.RunTmpSqlQueryExecute("update vchitemref set MCCode = (" & MCODE2 & ")   where ItemSrno < 1000 and FormID = '" & FormID & "'   ")
                        End If
                    End If
                End If
                Rs.MoveNext()
            End While
        End If

    End Sub
End Class
