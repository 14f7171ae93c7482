' Part of the account form: it hides the GST inputs when the company has GST turned off, asks
' before quitting, blanks the contact and W1 grids, and fills txtAlias by itself when the name or
' group field loses focus. Alias numbering runs in one of two modes set by SeperateItemGrp. When
' it is off, txtName_Leave uses one sequence over all mastertype 2 rows. When it is on,
' txtGrpName_Leave keeps a separate sequence for each flagged group tree, found through
' getAccGrpCode (walks up) and getAccGrpCode2 (walks down). Both handlers read the largest V59,
' build prefix + padded number + suffix, and leave TempMaxAccAlias one above that largest value.
Imports System
Imports System.IO
Imports ADODB
Imports System.Data.OleDb
Imports System.Object
Imports VB = Microsoft.VisualBasic
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "Init HSN/SAC Cod and GST Status"
    ''' <summary>
    ''' Only hides controls and never shows them again, so with EnableGST true it changes nothing
    ''' and visibility stays as it was set elsewhere.
    ''' </summary>
    Private Sub DisableOptWOGST()
        If NewGlobalConstant.CompanyInfoIxdatix.EnableGST = False Then
            lblTransportGST.Visible = False
            Label16.Visible = False
            lblDefSaleType.Visible = False
            txtSpcDefSale.Visible = False
            txtDefSaleType.Visible = False
            lblFrzSaleType.Visible = False
            txtFrSaleType.Visible = False
            Label51.Visible = False
            txtSpcDefPurType.Visible = False
            lblDefPurType.Visible = False
            txtDefPurType.Visible = False
            lblFrzPurType.Visible = False
            txtFrzPurType.Visible = False
            lblTypeDealer.Visible = False
            txtTypeDealer.Visible = False
            lblGSTTINUIN.Visible = False
            txtGST.Visible = False
            Button18.Visible = False
            lblGSTAppl.Visible = False
            txtGSTApplicaple.Visible = False
            lblITC.Visible = False
            txtITCEligibilty.Visible = False
            lblGSTCategory.Visible = False
            txtGSTCate.Visible = False
            lblReverse.Visible = False
            txtReverse.Visible = False
            lblHSNCode.Visible = False
            txtHSNCode.Visible = False

        End If
    End Sub
#End Region
    ''' <summary>
    ''' bValidateTextBox is False only while the pointer is over Quit; the MouseLeave handler below
    ''' sets it back to True.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        bValidateTextBox = True
    End Sub
    Private Sub cmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Master_F3 and Master_AltM are cleared whether or not the user confirms. YesNoClick is
        ' reset before the prompt so an answer left from an earlier dialog cannot close this form.
        Master_F3 = ""
        Master_AltM = ""
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' The answer is read afterwards from the shared YesNoClick, not from the disposed dialog.
        frmMsgYesNo.Dispose()

        ' Zero means no yes answer was recorded; any other value closes the form.
        If YesNoClick = 0 Then

            Exit Sub
        Else
            Me.Close()

        End If
    End Sub
    Private Sub DollarForm1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    Private Function ccFileExists(ByRef Filenames As String) As Boolean
        ' The path is built from ImgAcFolder and the current txtName text with a .jpg extension,
        ' so the result follows whatever name is typed at the time of the call.
        ccFileExists = File.Exists(ImgAcFolder & "\" & txtName.TextBox1.Text & ".jpg")
    End Function
#Region "Grid Processing..."
    ''' <summary>
    ''' Each grid is cleared only if it is visible. Rows are treated as filled from the top: the
    ''' first row whose first cell has length 0 ends the pass, and rows below it are left untouched.
    ''' </summary>
    Private Sub BlankGrid()

        If KpGridContact.Visible = True Then
            For I = 0 To KpGridContact.Grid.RowCount - 1
                If VB.Len(KpGridContact.Grid.Rows(I).Cells(0).Value) = 0 Then Exit For
                For a = 0 To KpGridContact.Grid.ColumnCount - 1
                    KpGridContact.Grid.Rows(I).Cells(a).Value = Nothing
                Next
            Next
        End If
        If KpGridW1.Visible = True Then
            For I = 0 To KpGridW1.Grid.RowCount - 1
                ' Exit Sub here, not Exit For; since this is the last block the effect is the
                ' same.
                If VB.Len(KpGridW1.Grid.Rows(I).Cells(0).Value) = 0 Then Exit Sub
                For a = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(I).Cells(a).Value = Nothing
                Next
            Next
        End If
    End Sub
#End Region
    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        ' Runs only in the global-sequence mode; with SeperateItemGrp on, txtGrpName_Leave does
        ' the numbering instead.
        If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = False Then
            Dim RecSet As ADODB.Recordset
            Dim Prefix As String
            Dim Suffix As String
            Dim Padding As String
            Dim TotalChar As Integer
            ' With ModMasterCode 0 the alias is rebuilt on every leave, even if one is already
            ' typed; otherwise only the blank-alias block further down can fill it.
            If ModMasterCode = 0 Then
                TempMaxAccAlias = 0
                RecSet = New ADODB.Recordset
                ' Max over no rows gives a null, which the IsDBNull guard turns into 0, so the
                ' first number becomes StartNumber itself.
                RecSet = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2", 1)
                If RecSet.RecordCount > 0 Then
                    If Not IsDBNull(RecSet("v").Value) Then TempMaxAccAlias = Val(RecSet("v").Value)
                Else
                    TempMaxAccAlias = 0
                End If
                If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                    Prefix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix
                    ' Example: StartNumber 1 and largest V59 41 give 42; with FixLength,
                    ' TotalLength 5 and padding "0" this becomes "00042", and with prefix "AC" the
                    ' alias is "AC00042".
                    Dim longValue As Long = (GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber + TempMaxAccAlias)
                    Dim stringValue As String = longValue.ToString()
                    Suffix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix
                    Padding = ""
                    TotalChar = 0
                    ' PadLeft takes the first character of PaddingChr and never shortens, so a
                    ' number longer than TotalLength is kept whole. With FixLength off TotalChar
                    ' is 0 and nothing is added.
                    If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength = True Then
                        Padding = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr
                        TotalChar = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength
                    End If
                    txtAlias.TextBox1.Text = VB.Trim(Prefix & stringValue.PadLeft(TotalChar, Padding) & Suffix)
                    ' Both branches give the largest V59 plus one, since 0 becomes 1.
                    If TempMaxAccAlias = 0 Then
                        TempMaxAccAlias = 1
                    Else
                        TempMaxAccAlias = TempMaxAccAlias + 1
                    End If
                End If
            End If
            ' Fills a blank alias in either case, including when ModMasterCode is not 0. If
            ' EnableAutoAlias is off, only TempMaxAccAlias is set and the field stays blank.
            If Len(Trim(txtAlias.TextBox1.Text)) = 0 Then
                TempMaxAccAlias = 0
                Dim RecLastVouSet As ADODB.Recordset
                RecLastVouSet = New ADODB.Recordset
                RecLastVouSet = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2", 1)
                If RecLastVouSet.RecordCount > 0 Then
                    If Not IsDBNull(RecLastVouSet("v").Value) Then TempMaxAccAlias = Val(RecLastVouSet("v").Value)
                Else
                    TempMaxAccAlias = 0
                End If
                If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                    Prefix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix
                    Dim longValue As Long = (GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber + TempMaxAccAlias)
                    Dim stringValue As String = longValue.ToString()
                    Suffix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix
                    Padding = ""
                    TotalChar = 0
                    If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength = True Then
                        Padding = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr
                        TotalChar = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength
                    End If
                    txtAlias.TextBox1.Text = VB.Trim(Prefix & stringValue.PadLeft(TotalChar, Padding) & Suffix)
                    If TempMaxAccAlias = 0 Then
                        TempMaxAccAlias = 1
                    Else
                        TempMaxAccAlias = TempMaxAccAlias + 1
                    End If
                End If

            End If

        End If


    End Sub
    ''' <summary>
    ''' Returns the starting group code followed by codes reached through parentgrp links among
    ''' mastertype 1 rows. Each code is followed by ", ", and codes can repeat. The repeats do no
    ''' harm inside an SQL IN list.
    ''' </summary>
    Public Function getAccGrpCode(ByVal tempGrpName As Long) As String
        Dim VenCust1 As String = ""
        Dim VenCust2 As String = ""
        VenCust1 = tempGrpName
        VenCust2 = tempGrpName & " ,"
        Dim RecAccSet As ADODB.Recordset = Nothing
        Dim RecAccSet2 As ADODB.Recordset = Nothing
        Dim sqlStr As String = Nothing
        Dim sqlStr2 As String = Nothing
        Dim j As Integer
        ' A fixed 21 passes bound the walk. Once a query returns no row VenCust1 keeps its value,
        ' so the later passes repeat the same query and append nothing.
        For j = 0 To 20
            RecAccSet = New ADODB.Recordset
            sqlStr = "select parentgrp from master1 where  mastertype=1 and code in(" & VenCust1 & " )"

            RecAccSet = C_EQ.RunSqlQueryReturn(sqlStr, 1)
            If RecAccSet.RecordCount <> 0 Then

                While Not RecAccSet.EOF
                    ' VenCust1 is overwritten per row, so only the last parent found feeds the
                    ' next pass.
                    VenCust1 = RecAccSet("parentgrp").Value
                    RecAccSet2 = New ADODB.Recordset
                    ' Each pass appends the grandparent and then the parent. The next pass adds
                    ' that grandparent again. Example: 10 under 5 under 2 under 1 gives "10 ,2, 5,
                    ' 1, 2, " after two passes.
                    sqlStr2 = "select parentgrp from master1 where  mastertype=1 and code in(" & RecAccSet("parentgrp").Value & " )"

                    RecAccSet2 = C_EQ.RunSqlQueryReturn(sqlStr2, 1)
                    While Not RecAccSet2.EOF
                        VenCust2 = VenCust2 & RecAccSet2("parentgrp").Value & ", "
                        RecAccSet2.MoveNext()
                    End While

                    VenCust2 = VenCust2 & RecAccSet("parentgrp").Value & ", "

                    RecAccSet.MoveNext()

                End While
            End If
        Next
        ' The string ends in ", "; callers append "-1" to close the list.
        getAccGrpCode = VenCust2
    End Function
    ''' <summary>
    ''' Walks downward: each pass collects the whole next level of children of the codes in
    ''' VenCust1. Example: 3 with children 7 and 8, and 12 under 7, yields "3 ,12, 7, 8, 12, ". Here
    ''' too the codes repeat, and the fixed 21 passes bound the depth.
    ''' </summary>
    Public Function getAccGrpCode2(ByVal tempGrpName As Long) As String
        Dim VenCust1 As String = ""
        Dim VenCust2 As String = ""
        VenCust1 = tempGrpName
        VenCust2 = tempGrpName & " ,"
        Dim RecAccSet As ADODB.Recordset = Nothing
        Dim RecAccSet2 As ADODB.Recordset = Nothing
        Dim sqlStr As String = Nothing
        Dim sqlStr2 As String = Nothing
        Dim j As Integer
        For j = 0 To 20
            RecAccSet = New ADODB.Recordset
            sqlStr = "select code from master1 where  mastertype=1 and parentgrp in(" & VenCust1 & " )"

            RecAccSet = C_EQ.RunSqlQueryReturn(sqlStr, 1)
            If RecAccSet.RecordCount <> 0 Then
                ' The level is rebuilt only when children were found; a leaf level stays in
                ' VenCust1 and later passes find nothing.
                VenCust1 = ""
                While Not RecAccSet.EOF
                    If VenCust1 <> "" Then VenCust1 = VenCust1 & ", "
                    VenCust1 = VenCust1 & RecAccSet("code").Value
                    RecAccSet2 = New ADODB.Recordset
                    sqlStr2 = "select code from master1 where  mastertype=1 and parentgrp in(" & RecAccSet("code").Value & " )"

                    RecAccSet2 = C_EQ.RunSqlQueryReturn(sqlStr2, 1)
                    While Not RecAccSet2.EOF
                        VenCust2 = VenCust2 & RecAccSet2("code").Value & ", "
                        RecAccSet2.MoveNext()
                    End While

                    VenCust2 = VenCust2 & RecAccSet("code").Value & ", "

                    RecAccSet.MoveNext()

                End While
            End If
        Next
        getAccGrpCode2 = VenCust2
    End Function
    ''' <summary>
    ''' Group mode. The sequence's scope is AutoAliasGrp, which lists the codes whose mastertype 2
    ''' rows count toward the largest V59. The rule source is AutoAliasGrp2, which lists the groups
    ''' whose t2/t3/v6/b3/t4/v7 columns supply the format.
    ''' </summary>
    Private Sub txtGrpName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Leave
        Dim AutoAliasCheck As Boolean = False
        Dim AutoAliasGrp As String = ""
        Dim AutoAliasGrp2 As String = ""
        Dim RecSet As ADODB.Recordset
        Dim RecSet4 As ADODB.Recordset
        Dim RecSet5 As ADODB.Recordset
        Dim Prefix As String
        Dim Suffix As String
        Dim Padding As String
        Dim AliasNo As String
        Dim TotalChar As Integer

        Dim MaxLedgVoucherSet As ADODB.Recordset
        Dim Prefix2 As String
        Dim Suffix2 As String
        Dim Padding2 As String
        Dim AliasNo2 As String
        Dim TotalChar2 As Integer

        If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
            RecSet = New ADODB.Recordset
            ' A group with b4 = -1 owns its own sequence, which covers its whole subtree, and its
            ' rules come from itself.
            RecSet = C_EQ.RunSqlQueryReturn("Select code,b4  from master1 where mastertype=1 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0) & "", 1)
            If RecSet.RecordCount > 0 Then
                If RecSet("B4").Value = -1 Then
                    AutoAliasCheck = True

                    AutoAliasGrp = getAccGrpCode2(RecSet("code").Value) & "-1"
                    AutoAliasGrp2 = RecSet("code").Value
                Else
                    AutoAliasCheck = False
                End If
            Else
                AutoAliasCheck = False
            End If
            If AutoAliasCheck = False Then
                ' Otherwise the search moves up through the group's ancestors, itself included.
                ' The highest code with both b4 and b5 at -1 wins, and its subtree becomes the
                ' scope.
                AutoAliasGrp = getAccGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0)) & "-1"
                RecSet = C_EQ.RunSqlQueryReturn("Select  top 1 code,b4,b5  from master1 where mastertype=1 and code in (" & AutoAliasGrp & ") and b4=-1 and b5=-1 order by code desc ", 1)
                If RecSet.RecordCount > 0 Then
                    If RecSet("B4").Value = -1 And RecSet("b5").Value = -1 Then
                        AutoAliasCheck = True
                        AutoAliasGrp = getAccGrpCode2(RecSet("code").Value) & "-1"
                        ' Here the rule source is the whole ancestor list, so the rule row read
                        ' later is the highest-code ancestor with b4 = -1, and that need not be
                        ' the one found above.
                        AutoAliasGrp2 = getAccGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0)) & "-1"
                    Else
                        AutoAliasCheck = False
                    End If
                Else
                    AutoAliasCheck = False
                End If
            End If
            ' In editions from STANDARD_Edition up, the alias is locked when the group supplies it
            ' and unlocked otherwise.
            If GlobalConstant.ConfAcctVij.EnableAutoAlias = True And CurrentEdition >= STANDARD_Edition Then

                If AutoAliasCheck = True Then
                    txtAlias.TextLocked = TextLocked.LockTrue
                Else
                    txtAlias.TextLocked = TextLocked.LockFalse
                End If
            End If

            If AutoAliasCheck = True Then
                '' Auto Alias Based on Group
                If ModMasterCode = 0 Then
                    TempMaxAccAlias = 0
                    RecSet4 = New ADODB.Recordset
                    ' Only mastertype 2 rows whose parentgrp lies in the chosen subtree count, so
                    ' each flagged tree numbers on its own.
                    RecSet4 = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2 and parentgrp in (" & AutoAliasGrp & ")", 1)
                    If RecSet4.RecordCount > 0 Then
                        If Not IsDBNull(RecSet4("v").Value) Then TempMaxAccAlias = Val(RecSet4("v").Value)
                    Else
                        TempMaxAccAlias = 0
                    End If
                    If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                        Prefix = ""
                        Suffix = ""
                        Padding = ""
                        AliasNo = "1"
                        TotalChar = 0
                        RecSet5 = New ADODB.Recordset
                        ' Only the first row is read, which is the highest code. With no matching
                        ' row the alias falls back to "1" with no prefix, suffix or padding.
                        RecSet5 = C_EQ.RunSqlQueryReturn("Select code,v6,v7,t2,t3,t4,b3 from master1 where mastertype=1 and code in ( " & AutoAliasGrp2 & ") and b4=-1 order by code desc", 1)
                        If RecSet5.RecordCount > 0 Then
                            If Not IsDBNull(RecSet5("t2").Value) Then Prefix = RecSet5("t2").Value
                            If Not IsDBNull(RecSet5("t3").Value) Then Suffix = RecSet5("t3").Value
                            ' Example: v6 100 and largest V59 5 give 105. With b3 = -1, t4 "0" and
                            ' v7 6 this pads to "000105", and t2 "S-" makes the alias "S-000105".
                            If TempMaxAccAlias = 0 Then
                                If Not IsDBNull(RecSet5("v6").Value) Then AliasNo = RecSet5("v6").Value

                            Else
                                If Not IsDBNull(RecSet5("v6").Value) Then AliasNo = RecSet5("v6").Value + TempMaxAccAlias
                            End If
                            ' Padding applies only when b3 is -1; PadLeft uses the first character
                            ' of t4 and never truncates.
                            If RecSet5("b3").Value = -1 Then
                                Padding = RecSet5("t4").Value
                                TotalChar = RecSet5("v7").Value
                            End If
                        End If

                        ' The same trimmed text is tested and then written, so an alias made only
                        ' of spaces becomes empty.
                        If Len(Trim(Prefix & AliasNo.PadLeft(TotalChar, Padding) & Suffix)) > 0 Then

                            txtAlias.TextBox1.Text = VB.Trim(Prefix & AliasNo.PadLeft(TotalChar, Padding) & Suffix)
                        Else
                            txtAlias.TextBox1.Text = ""
                        End If
                        If TempMaxAccAlias = 0 Then
                            TempMaxAccAlias = 1
                        Else
                            TempMaxAccAlias = TempMaxAccAlias + 1
                        End If
                    End If
                End If
                ' Refills a blank alias, also for an existing account. Here the rules are read
                ' from the groups in AutoAliasGrp2.
                If Len(Trim(txtAlias.TextBox1.Text)) = 0 Then
                    TempMaxAccAlias = 0
                    MaxLedgVoucherSet = New ADODB.Recordset
                    ' Uses the same subtree scope and rule source as the block above, so a blank
                    ' alias gets the same number it would have received for ModMasterCode 0.
                    MaxLedgVoucherSet = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2 and parentgrp in (" & AutoAliasGrp & ")", 1)
                    If MaxLedgVoucherSet.RecordCount > 0 Then
                        If Not IsDBNull(MaxLedgVoucherSet("v").Value) Then TempMaxAccAlias = Val(MaxLedgVoucherSet("v").Value)
                    Else
                        TempMaxAccAlias = 0
                    End If
                    If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                        Prefix2 = ""
                        Suffix2 = ""
                        Padding2 = ""
                        AliasNo2 = "1"
                        TotalChar2 = 0
                        Dim chk3 As ADODB.Recordset
                        chk3 = New ADODB.Recordset
                        chk3 = C_EQ.RunSqlQueryReturn("Select code,v6,v7,t2,t3,t4,b3 from master1 where mastertype=1 and code in ( " & AutoAliasGrp2 & ") and b4=-1 order by code desc", 1)
                        If chk3.RecordCount > 0 Then
                            If Not IsDBNull(chk3("t2").Value) Then Prefix2 = chk3("t2").Value
                            If Not IsDBNull(chk3("t3").Value) Then Suffix2 = chk3("t3").Value
                            If TempMaxAccAlias = 0 Then
                                If Not IsDBNull(chk3("v6").Value) Then AliasNo2 = chk3("v6").Value

                            Else
                                If Not IsDBNull(chk3("v6").Value) Then AliasNo2 = chk3("v6").Value + TempMaxAccAlias
                            End If
                            If chk3("b3").Value = -1 Then
                                Padding2 = chk3("t4").Value
                                TotalChar2 = chk3("v7").Value
                            End If
                        End If

                        If Len(Trim(Prefix2 & AliasNo2.PadLeft(TotalChar2, Padding2) & Suffix2)) > 0 Then

                            txtAlias.TextBox1.Text = VB.Trim(Prefix2 & AliasNo2.PadLeft(TotalChar2, Padding2) & Suffix2)
                        Else
                            txtAlias.TextBox1.Text = ""
                        End If
                        ' As in txtName_Leave, TempMaxAccAlias ends at the largest V59 plus one.
                        If TempMaxAccAlias = 0 Then
                            TempMaxAccAlias = 1
                        Else
                            TempMaxAccAlias = TempMaxAccAlias + 1
                        End If
                    End If

                End If


            End If
        End If
    End Sub


End Class
