' Prepares the user-rights form on load. It sizes and colours the shared back screen and sets its
' shortcut labels, then gates options by product edition and configuration. It splits the current
' operator's control string into MastControl1, fills the default sale and purchase price-list
' choices, and fills the user-type and under-user lists. It copies the operator's own rights onto
' the form's Y/N boxes, so an operator cannot grant a right they lack, and builds the grids. When
' tmpUserName is set, it finishes by calling ModifyUser, after every list and default is in place.
Imports BarcodeLib
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run in a fixed order: MastControl1 must be loaded before it is indexed, and later
    ''' blocks overwrite values set by earlier ones.
    ''' </summary>
    Private Sub frmUsers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Super_Button_Enable As Boolean
        Dim RdoAcc As ADODB.Recordset
        Dim sSQL As String
        Dim rdoItm As ADODB.Recordset
        Dim sSql1 As String
        Dim rdoItm1 As ADODB.Recordset
        Dim totPricelist As Integer
        Dim mInd As Integer
        Dim k As Integer

        ' The form fills the screen width, sits 22 pixels from the top and is 108 pixels shorter
        ' than the screen. For example, a screen height of 768 gives a form height of 660.
        KpBackScreen1.frm = Me
        Me.Height = CompInfo.ScreenHeight - 108
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"

        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True

        ' Delete and Copy shortcuts start hidden and are shown only when tmpUserName is non-blank
        ' after trimming, which is the case when an existing user is being edited.
        KpBackScreen1.lbl_Short4.Visible = False
        KpBackScreen1.lbl_Short5.Visible = False
        If Not Trim(tmpUserName) = "" Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' Editions below STANDARD hide the tag-series group and force its value to "N", so a
        ' hidden option never keeps a Y.
        If CurrentEdition >= STANDARD_Edition Then

        Else
            Label27.Enabled = False

            txtEnabletagSeriesGrp.Visible = False
            txtEnabletagSeriesGrp.TextBox1.Text = "N"
            txtSeriesGrp.Visible = False
        End If

        RdoAcc = New ADODB.Recordset
        RdoAcc.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Apostrophes in the user name are doubled to escape them inside the SQL literal, so a
        ' name like ab'c becomes ab''c.
        sSQL = "select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'"
        RdoAcc = C_EQ.RunSqlQueryReturn(sSQL, 0)
        If RdoAcc.RecordCount > 0 Then
            ' C1 holds tokens separated by "Æ". The code below expects the token at index n to
            ' read "M" & n & "T" or "M" & n & "F", and reads indexes up to 2501. If no row
            ' matches, MastControl1 is left as it was.
            MastControl1 = Split(RdoAcc.Fields("C1").Value, "Æ")
        End If

        ' When the data-checklist feature is off in configuration, its box is disabled and forced
        ' to "N".
        If GlobalConstant.ConfGeneralVij.EnableDataCheckList Then
            txtDataCheckList.Enabled = True
            Label19.Enabled = True
        Else
            txtDataCheckList.Enabled = False
            Label19.Enabled = False
            txtDataCheckList.TextBox1.Text = "N"

        End If

        ' The default sale price picker appears only when multi-price lists are on and the
        ' multi-price option is 2. The purchase block below uses the same rule.
        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceOption = 2 Then
            Label23.Enabled = True
            txtDefaultSalePrice.Visible = True
        Else
            Label23.Enabled = False
            txtDefaultSalePrice.Visible = False
        End If

        If GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList = True And GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceOption = 2 Then
            Label24.Enabled = True
            txtDefaultPurchasePrice.Visible = True
        Else
            Label24.Enabled = False
            txtDefaultPurchasePrice.Visible = False
        End If

        ' This block runs only if the check above showed the picker. v2 gives the number of sale
        ' price lists, and when several rows come back the loop keeps the last row's value. With
        ' no row, totPricelist stays 0 and both lists are left empty.
        If Label23.Enabled = True And txtDefaultSalePrice.Visible = True Then
            sSQL = "select v2 from Configuration2 where Mastercode = 6 and mastertype = 5"
            rdoItm = C_EQ.RunSqlQueryReturn(sSQL, 1)
            If rdoItm.RecordCount > 0 Then
                Do While Not rdoItm.EOF
                    totPricelist = rdoItm.Fields("v2").Value
                    rdoItm.MoveNext()
                Loop
            End If

            txtDefaultSalePrice.ListBox1.Items.Clear()
            TempSalePrice.ListBox1.Items.Clear()
            If totPricelist > 0 Then
                ' One query is run per column T1 to T(n+1). For example, totPricelist = 3 reads T1
                ' to T4. Each value goes into both lists, and T2 sets the initial selection, or
                ' "Default" when T2 is null.
                For mInd = 1 To totPricelist + 1
                    sSql1 = "select T" & mInd & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                    rdoItm1 = New ADODB.Recordset
                    rdoItm1 = C_EQ.RunSqlQueryReturn(sSql1, 1)
                    If rdoItm1.RecordCount > 0 Then
                        Do While Not rdoItm1.EOF
                            TempSalePrice.ListBox1.Items.Add(rdoItm1.Fields("T" & mInd & "").Value)
                            txtDefaultSalePrice.ListBox1.Items.Add(rdoItm1.Fields("T" & mInd & "").Value)
                            If mInd = 2 Then
                                If Not IsDBNull(rdoItm1.Fields("T2").Value) Then
                                    txtDefaultSalePrice.ListBox1.Text = rdoItm1.Fields("T2").Value
                                    txtDefaultSalePrice.TextBox1.Text = rdoItm1.Fields("T2").Value
                                Else
                                    txtDefaultSalePrice.ListBox1.Text = "Default"
                                    txtDefaultSalePrice.TextBox1.Text = "Default"
                                End If
                            End If
                            rdoItm1.MoveNext()
                        Loop
                    End If
                Next
            End If
            ' Sorting is switched on only after filling, so the list shows alphabetically whatever
            ' order the columns were read in.
            txtDefaultSalePrice.ListBox1.Sorted = True
        End If

        If Label24.Enabled = True And txtDefaultPurchasePrice.Visible = True Then
            ' v4 gives the number of purchase price lists. totPricelist is not reset here, so if
            ' no row comes back it keeps the count from the sale block.
            sSQL = "select v4 from Configuration2 where Mastercode = 6 and mastertype = 5"
            rdoItm = C_EQ.RunSqlQueryReturn(sSQL, 1)
            If rdoItm.RecordCount > 0 Then
                Do While Not rdoItm.EOF
                    totPricelist = rdoItm.Fields("v4").Value
                    rdoItm.MoveNext()
                Loop
            End If

            txtDefaultPurchasePrice.ListBox1.Items.Clear()
            txtDefaultPurchasePrice.ListBox1.Items.Clear()
            If totPricelist > 0 Then
                ' Purchase columns are offset by 25. For example, a count of 2 gives k = 26, 27,
                ' 28, so T26 to T28 are read, and T27 supplies the initial selection, or "Default"
                ' when null.
                For mInd = 1 To totPricelist + 1
                    k = mInd + 25
                    sSql1 = "select T" & k & " from Configuration2 where Mastercode = 6 and mastertype = 5"
                    rdoItm1 = New ADODB.Recordset
                    rdoItm1 = C_EQ.RunSqlQueryReturn(sSql1, 1)
                    If rdoItm1.RecordCount > 0 Then
                        Do While Not rdoItm1.EOF
                            tempPurchaseSaleprice.ListBox1.Items.Add(rdoItm1.Fields("T" & k & "").Value)
                            txtDefaultPurchasePrice.ListBox1.Items.Add(rdoItm1.Fields("T" & k & "").Value)
                            If k = 27 Then
                                If Not IsDBNull(rdoItm1.Fields("T27").Value) Then
                                    txtDefaultPurchasePrice.ListBox1.Text = rdoItm1.Fields("T27").Value
                                    txtDefaultPurchasePrice.TextBox1.Text = rdoItm1.Fields("T27").Value
                                Else
                                    txtDefaultPurchasePrice.ListBox1.Text = "Default"
                                    txtDefaultPurchasePrice.TextBox1.Text = "Default"
                                End If
                            End If


                            rdoItm1.MoveNext()
                        Loop
                    End If
                Next
            End If
            txtDefaultPurchasePrice.ListBox1.Sorted = True
        End If

        txtUnderUser.ListBox1.Items.Clear()
        txtUserType.ListBox1.Items.Clear()
        ' The current operator is queried again, because RdoAcc is reused below and, in the UT = 2
        ' branch, replaced by the user list.
        RdoAcc = New ADODB.Recordset
        RdoAcc.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        sSQL = "select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'"
        RdoAcc = C_EQ.RunSqlQueryReturn(sSQL, 0)
        If RdoAcc.RecordCount > 0 Then
            ' SuperUser is compared with -1, the value a True boolean field gives in VB. Only an
            ' operator with UT 2 who is also a super user can later change the rights that are
            ' otherwise locked.
            If RdoAcc.Fields("UT").Value = 2 And RdoAcc.Fields("SuperUser").Value = -1 Then
                Super_Button_Enable = True
            Else
                Super_Button_Enable = False
            End If

            ' An operator with UT 2 may create Admin users and place a new user under any user
            ' with UT 2 or 0. Any other operator, or an unknown one, gets Manager and User only,
            ' with themselves as the only parent.
            If RdoAcc.Fields("UT").Value = 2 Then
                txtUserType.ListBox1.Items.Add("Manager")
                txtUserType.ListBox1.Items.Add("User")
                txtUserType.ListBox1.Items.Add("Admin")
                sSQL = "select * from UserControl where UT in (2,0) order by name"
                RdoAcc = C_EQ.RunSqlQueryReturn(sSQL, 0)
                If RdoAcc.RecordCount > 0 Then
                    Do While Not RdoAcc.EOF
                        txtUnderUser.ListBox1.Items.Add(RdoAcc.Fields("Name").Value)
                        RdoAcc.MoveNext()
                    Loop
                End If
            Else
                txtUserType.ListBox1.Items.Add("Manager")
                txtUserType.ListBox1.Items.Add("User")
                txtUnderUser.ListBox1.Items.Add(CompInfo.CurrentUser)
            End If
        Else
            txtUserType.ListBox1.Items.Add("Manager")
            txtUserType.ListBox1.Items.Add("User")
            txtUnderUser.ListBox1.Items.Add(CompInfo.CurrentUser)
        End If
        ' A new user defaults to type User under the current operator.
        txtUserType.ListBox1.Text = "User"
        txtUserType.TextBox1.Text = "User"
        txtUnderUser.ListBox1.Text = CompInfo.CurrentUser
        txtUnderUser.TextBox1.Text = CompInfo.CurrentUser

        ' Token 2301 decides the image option. In the single-line If below, all three statements
        ' after Then belong to the true branch, and all three after Else belong to the false
        ' branch.
        If MastControl1(2301) = "M2301F" Then KpTextBox1.TextBox1.Text = "N"
        If MastControl1(2301) = "M2301T" Then KpTextBox1.TextBox1.Text = "Y"
        If KpTextBox1.TextBox1.Text = "Y" Then txtImagePath.Visible = True : Button8.Visible = True : AccImage.Visible = True Else txtImagePath.Visible = False : Button8.Visible = False : AccImage.Visible = False
        ' Each right the operator lacks (an "F" token) is shown as "N" on the form.
        If MastControl1(2303) = "M2303F" Then txtPrintDocument.TextBox1.Text = "N"
        If MastControl1(2304) = "M2304F" Then txtRePrintDocument.TextBox1.Text = "N"

        If MastControl1(2305) = "M2305F" Then txtVchItemValue.TextBox1.Text = "N"
        If MastControl1(2306) = "M2306F" Then txtReportItemValue.TextBox1.Text = "N"
        If MastControl1(2307) = "M2307F" Then txtEmailReport.TextBox1.Text = "N"
        If MastControl1(2308) = "M2308F" Then txtRALBETOReport.TextBox1.Text = "N"
        If MastControl1(2309) = "M2309F" Then txtExportReport.TextBox1.Text = "N"
        If MastControl1(2310) = "M2310F" Then txtPrintVch.TextBox1.Text = "N"
        If MastControl1(2311) = "M2311F" Then txtBackUp.TextBox1.Text = "N"
        If MastControl1(2312) = "M2312F" Then txtDataCheckList.TextBox1.Text = "N"
        If MastControl1(2313) = "M2313F" Then txtBackDateEntry.TextBox1.Text = "N"
        If MastControl1(2314) = "M2314F" Then txtBindUserHDD.TextBox1.Text = "N"
        If MastControl1(2302) = "M2302F" Then txtRistrictF9Grid.TextBox1.Text = "N"

        If MastControl1(2318) = "M2318F" Then txtAllowCreateFY.TextBox1.Text = "N"
        If MastControl1(1) = "M1F" Then txtShowMaster.TextBox1.Text = "N"
        If MastControl1(1001) = "M1001F" Then txtShowTransaction.TextBox1.Text = "N"
        If MastControl1(2501) = "M2501F" Then txtShowReport.TextBox1.Text = "N"
        If MastControl1(2001) = "M2001F" Then txtShowAdmin.TextBox1.Text = "N"
        ' Some of those missing rights are also disabled, so the operator cannot grant them at
        ' all.
        If MastControl1(2303) = "M2303F" Then txtPrintDocument.Enabled = False
        If MastControl1(2304) = "M2304F" Then txtRePrintDocument.Enabled = False
        If MastControl1(2307) = "M2307F" Then txtEmailReport.Enabled = False
        If MastControl1(2308) = "M2308F" Then txtRALBETOReport.Enabled = False
        If MastControl1(2309) = "M2309F" Then txtExportReport.Enabled = False
        If MastControl1(2310) = "M2310F" Then txtPrintVch.Enabled = False
        If MastControl1(2311) = "M2311F" Then txtBackUp.Enabled = False

        ' For an operator who is not a super user, the rights listed here that the operator does
        ' hold (a "T" token) are forced to "Y" and locked. For example, M2313T leaves back-date
        ' entry fixed at Y. A missing right among these is set to "N" above but stays editable.
        If Super_Button_Enable = False Then
            If MastControl1(2313) = "M2313T" Then txtBackDateEntry.Enabled = False
            If MastControl1(2314) = "M2314T" Then txtBindUserHDD.Enabled = False
            If MastControl1(2302) = "M2302T" Then txtRistrictF9Grid.Enabled = False

            If MastControl1(2305) = "M2305T" Then txtVchItemValue.Enabled = False
            If MastControl1(2306) = "M2306T" Then txtReportItemValue.Enabled = False
            If MastControl1(2318) = "M2318T" Then txtAllowCreateFY.Enabled = False

            If MastControl1(2313) = "M2313T" Then txtBackDateEntry.TextBox1.Text = "Y"
            If MastControl1(2314) = "M2314T" Then txtBindUserHDD.TextBox1.Text = "Y"
            If MastControl1(2302) = "M2302T" Then txtRistrictF9Grid.TextBox1.Text = "Y"

            If MastControl1(2305) = "M2305T" Then txtVchItemValue.TextBox1.Text = "Y"
            If MastControl1(2306) = "M2306T" Then txtReportItemValue.TextBox1.Text = "Y"
            If MastControl1(2318) = "M2318T" Then txtAllowCreateFY.TextBox1.Text = "Y"
        End If

        ' A hidden section also disables its tree and hides its button. This relies on the "N"
        ' values set by the rights mirroring above.
        If Me.txtShowMaster.TextBox1.Text = "N" Then txtShowMaster.Enabled = False : MasterTV.Enabled = False : CmdMaster1.Visible = False
        If Me.txtShowTransaction.TextBox1.Text = "N" Then txtShowTransaction.Enabled = False : TransTV.Enabled = False : CmdTran1.Visible = False
        If Me.txtShowReport.TextBox1.Text = "N" Then txtShowReport.Enabled = False : DispTV.Enabled = False : Button9.Visible = False
        If Me.txtShowAdmin.TextBox1.Text = "N" Then txtShowAdmin.Enabled = False : AdminTV.Enabled = False : CmdAdmin3.Visible = False

        ' The discount/markup restriction appears only when item-wise discount or item-wise markup
        ' is enabled.
        If GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount = True Or GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup = True Then
            Label25.Enabled = True
            txtRistrictDiscMarkupStucture.Visible = True
        Else
            Label25.Enabled = False
            txtRistrictDiscMarkupStucture.Visible = False
        End If

        ' MastControl1 is not declared in this method, so forcing these four tokens to "F" lasts
        ' beyond this handler. The change is made before the grid setup calls below.
        If GlobalConstant.ConfDefaultInfoVij.IRD_Normal = 1 Then
            MastControl1(1081) = "M1081F"
            MastControl1(1083) = "M1083F"
            MastControl1(1103) = "M1103F"
            MastControl1(1105) = "M1105F"
        End If


        SetupGrid_Master()
        SetupGrid_Trans()
        SetupGrid_Reports()
        SetupGrid_Config()
        SuperUserConfig = ""
        ' This NANO block runs after the rights mirroring, so its forced "N" values replace any
        ' "Y" set earlier. For example, a back-date entry value of Y set from M2313T is changed to
        ' N here.
        If CurrentEdition = NANO_Edition Then
            Label14.Enabled = False
            txtEmailReport.Visible = False
            txtEmailReport.TextBox1.Text = "N"

            Label15.Enabled = False
            txtRALBETOReport.Visible = False
            txtRALBETOReport.TextBox1.Text = "N"

            Label21.Enabled = False
            txtBackDateEntry.Visible = False
            txtBackDateEntry.TextBox1.Text = "N"

            Label20.Enabled = False
            txtBindUserHDD.Visible = False
            txtBindUserHDD.TextBox1.Text = "N"

            Label28.Enabled = False
            txtEnabletagMasterGrp.Visible = False
            txtMasterGrp.Visible = False
            txtEnabletagMasterGrp.TextBox1.Text = "N"

            Label16.Enabled = False
            txtExportReport.Visible = False
            txtExportReport.TextBox1.Text = "N"
        End If
        ' With a blank tmpUserName the form stays as a new-user form. Otherwise ModifyUser runs
        ' last, so nothing above overwrites what it sets.
        If tmpUserName = "" Then Exit Sub
        ModifyUser()
    End Sub


End Class
