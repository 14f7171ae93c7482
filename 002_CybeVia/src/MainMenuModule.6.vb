' Routes a chosen administration menu entry, passed in as its node text, to the form or utility
' that handles it. Most branches build a new form, set the one or two properties that tell a
' shared form which variant to run (a master type, print type, import number, mode string or
' report ID), show it modally and dispose it once it closes. A few branches work on the default
' instances of forms instead, such as the message boxes, the packing list and the voucher modify
' form; Visual Basic creates a fresh default instance on next use after Dispose. The user
' management entries first read the current user's UserControl row to decide what may be opened.
' The maintenance utilities first ask for a backup confirmation and read the answer from the
' shared YesNoClick global.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports BarcodeLib.Barcode

Partial Module MainMenuModule
    ''' <summary>
    ''' Every dialog is opened with ShowDialog, so each branch waits there until the user closes the
    ''' form, and the form is disposed right after to release it before the call returns.
    ''' </summary>
    Public Sub AdminEnterClick(ByVal NodeText As String)
        ' NodeText is compared as a whole string against each literal key, so a menu node must
        ' pass exactly one of these values to reach its branch.
        Select Case NodeText
            Case "FeatureOptions"
                Dim frms As New frmFeatureOption
                frms.ShowDialog()
                frms.Dispose()
                ' This runs only after the feature options dialog has closed, so
                ' CompInfo.LastCheckDate is set to the books-from date whatever the user did
                ' inside that dialog.
                CompInfo.LastCheckDate = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
            Case "VoucherConfig"
                Dim frms As New frmConfigVoucher
                ' The title is set before ShowDialog so the configuration form shows this caption
                ' from the moment it appears.
                frms.KpBackScreen1.lblTitle.Text = "Voucher Configuration"
                frms.ShowDialog()
                frms.Dispose()
            Case "VoucherGrpingConfig"
                Dim frms As New FrmConfigVoucherGrouping
                frms.ShowDialog()
                frms.Dispose()
            Case "StandardInvDocPrintConfig"

                Dim frms As New frmConfigStandardPrint
                ' frmConfigStandardPrint serves both print configuration entries, and MasterType
                ' 105 here or 106 in the next case is the only thing that differs between them.
                frms.MasterType = 105
                frms.ShowDialog()
                frms.Dispose()
            Case "InvDocPrintConfig"
                Dim frms As New frmConfigStandardPrint
                frms.MasterType = 106
                frms.ShowDialog()
                frms.Dispose()
            Case "StandardAccVchPrintConfig"
                Dim frms As New frmConfigPrint
                frms.KpBackScreen1.lblTitle.Text = "Invoice /Document Printing Configuration"
                ' PrintingTypeInvAccount selects the voucher family for the shared print
                ' configuration form: 1 in this branch and 2 in the branch below.
                frms.PrintingTypeInvAccount = 1
                frms.ShowDialog()
                frms.Dispose()
            Case "AccVchPrintConfig"
                Dim frms As New frmConfigPrint
                frms.KpBackScreen1.lblTitle.Text = "Accounting Voucher Printing Configuration"
                frms.PrintingTypeInvAccount = 2   '' 1 For Inventory Voucher 2 For Accounting Voucher
                frms.ShowDialog()
                frms.Dispose()
            Case "ChequePrintSetting"
                Dim frms As New FrmChequeFormats
                frms.ShowDialog()
                frms.Dispose()
            Case "inventoryregisters"
                Dim frms As New frmInventoryReg
                frms.KpBackScreen1.lblTitle.Text = "Inventory Register Configuration"
                frms.ShowDialog()
                frms.Dispose()
            Case "MastersConfig"
                Dim frms As New frmConfigMaster
                frms.KpBackScreen1.lblTitle.Text = "Master Configurations"
                frms.ShowDialog()
                frms.Dispose()
            Case "HardwareConfig"
                Dim frms As New frmConfigHardware
                frms.ShowDialog()
                frms.Dispose()
            Case "WarningAlarams"
                Dim frms As New frmWarningAlarms
                frms.ShowDialog()
                frms.Dispose()
            Case "BackupConfiguration"
                Dim frms As New frmBackupConfiguration
                frms.ShowDialog()
                frms.Dispose()
            Case "AgeSlabsAccount"
                Dim frms As New frmAgeSlab
                ' The same age slab form opens with ModMasterCode 3 for the account entry and 4
                ' for the inventory entry; nothing else differs.
                frms.ModMasterCode = 3
                frms.ShowDialog()
                frms.Dispose()
            Case "AgeSlabsInventory"
                Dim frms As New frmAgeSlab
                frms.ModMasterCode = 4
                frms.ShowDialog()
                frms.Dispose()
            Case "EMailConfiguration"
                Dim frms As New frmConfigEmailSend
                frms.ShowDialog()
                frms.Dispose()
            Case "RALBETOConfiguration"
                Dim frms As New frmConfigRALBETOSend
                frms.ShowDialog()
                frms.Dispose()
            Case "ReportSizeFont"
                Dim frms As New frmSetReportSizeFont
                frms.ShowDialog()
                frms.Dispose()
            Case "LoYalityProgram"
                Dim frms As New frmConfigCustMembership
                frms.ShowDialog()
                frms.Dispose()
            Case "PartyItemWiseSales"
                Dim frms As New frmPartyWiseSaleDiscMark
                ' tmpVchtype 9 for the sales entry and 2 for the purchase entry is the only
                ' difference between these two uses of frmPartyWiseSaleDiscMark.
                frms.tmpVchtype = 9
                frms.ShowDialog()
                frms.Dispose()
            Case "PartyItemWisePurc"
                Dim frms As New frmPartyWiseSaleDiscMark
                frms.tmpVchtype = 2
                frms.ShowDialog()
                frms.Dispose()
            Case "ClearBBBRef"
                Dim frms As New FrmRefManagement
                ' ActionType 1 for clearing and 2 for auto adjusting selects the mode of the
                ' shared FrmRefManagement form.
                frms.ActionType = 1
                frms.ShowDialog()
                frms.Dispose()
            Case "AutoAdjustBBBRef"
                Dim frms As New FrmRefManagement
                frms.ActionType = 2
                frms.ShowDialog()
                frms.Dispose()
            Case "UserAdd"
                Dim rs As ADODB.Recordset
                rs = New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                    ' Reads the logged-in user's row, doubling each single quote in the name so
                    ' that a name such as A'B becomes A''B and stays inside the SQL string
                    ' literal.
                    rs = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'", 0)
                    ' When the current user has no row, RecordCount is 0: neither the warning nor
                    ' the user form opens, and only the close below runs.
                    If rs.RecordCount > 0 Then
                        ' Only a user with UT 1 who is not a SuperUser is refused. A UT 1
                        ' SuperUser, or a user with any other UT value, reaches the Add New User
                        ' form.
                        If rs.Fields("UT").Value = 1 And rs.Fields("SuperUser").Value = 0 Then
                            
                            ' frmMsgOk is used through its default instance, so the image, title
                            ' and text are set on every use; Dispose after the dialog discards
                            ' them.
                            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Warning !"
                            frmMsgOk.lblMsg.Text = "You have not Permission to Add New User. "
                            frmMsgOk.ShowDialog()
                            frmMsgOk.Dispose()
                        Else
                            Dim frms As New frmUsers
                            frms.KpBackScreen1.lblTitle.Text = "Add New User"
                            frms.ShowDialog()
                            frms.Dispose()
                        End If

                    End If
                    ' This close sits outside the RecordCount test, so it runs whether a row was
                    ' found or not.
                    rs.Close()

            Case "UserModify"
                Dim rs As ADODB.Recordset
                rs = New ADODB.Recordset
                rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                    rs = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'", 0)
                    If rs.RecordCount > 0 Then

                        ' A UT 1 user is sent only to the password change form. Every other user,
                        ' and the case where the current user has no row at all, gets the user
                        ' picker.
                        If rs.Fields("UT").Value = 1 Then
                            Dim frms As New frmChangePassword
                            frms.ShowDialog()
                            frms.Dispose()
                        Else
                            Dim frms As New frmModMaster
                            frms.KpBackScreen1.lblTitle.Text = "Select User to Modify"
                            ' NewMasterType 99999 is what points the general master picker at
                            ' users. The no-row branch below sets the same value, so both paths
                            ' open the same picker with the same title.
                            frms.NewMasterType = 99999
                            frms.ShowDialog()
                            frms.Dispose()
                        End If

                    Else
                        Dim frms As New frmModMaster
                        frms.KpBackScreen1.lblTitle.Text = "Select User to Modify"
                        frms.NewMasterType = 99999
                        frms.ShowDialog()
                        frms.Dispose()
                    End If
                    rs.Close()


            Case "UserList"
                Dim frms As New frmReportLst
                ' Unlike the report filter entries, which set ReportID, the report list form
                ' receives its key through NewMasterType, here as a string.
                frms.NewMasterType = "UserList"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpAccMasterExcel"
                Dim frms As New frmImportExcelAccount
                ' The global EnterKey_NotValid flag is raised before each import form opens, and
                ' this routine does not reset it after the form closes.
                EnterKey_NotValid = True
                ' tempimportfilenum selects the import kind in frmImportExcelAccount: 1 account
                ' master, 2 item master, 3 account group, 4 item group, 5 item parameter, 6 job
                ' card opening and 7 job card opening reference, matching the title each branch
                ' sets.
                frms.tempimportfilenum = 1
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Account Master"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpAccVchFromExcel"
                Dim frms As New FrmImportExcelAccVoucher
                EnterKey_NotValid = True
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Accounting Voucher"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpItemsMasterExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 2
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Item Master"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpAccGrpMasterExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 3
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Account Group Master"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpItemGrpMasterExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 4
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Item Group Master"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpItemParameterMasterExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 5
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Item Parameter Master"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpOpnJobCardMasterExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 6
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Open Job Card Opening"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpOpnJobCardRefExcel"
                Dim frms As New frmImportExcelAccount
                EnterKey_NotValid = True
                frms.tempimportfilenum = 7
                frms.KpBackScreen1.lblTitle.Text = "Import From Excel Open Job Card Opening Ref"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpVchFromExcel"
                Dim frms As New frmImportVchFromExcel
                EnterKey_NotValid = True
                frms.KpBackScreen1.lblTitle.Text = "Import Voucher From Excel."
                frms.ShowDialog()
                frms.Dispose()
            Case "ImpBusy2CybeVia"
                Dim frms As New frmBusy2CybeViaMaster
                frms.ShowDialog()
                frms.Dispose()

            Case "ExportData"
                Dim frms As New FrmExportMasterInXML
                frms.ShowDialog()
                frms.Dispose()
            Case "ImportFromSql"
                Dim frms As New ImportFromAcessSql
                ' ImportFrom is the string Sql here and Access in the next case; one form handles
                ' both sources.
                frms.ImportFrom = "Sql"
                frms.ShowDialog()
                frms.Dispose()
            Case "ImportFromAccess"
                Dim frms As New ImportFromAcessSql
                frms.ImportFrom = "Access"
                frms.ShowDialog()
                frms.Dispose()
            Case "FrmDashBoard1"
                Dim frms As New frmDashBoard
                frms.ShowDialog()
                frms.Dispose()

            Case "UpdateDailyMessage"
                Dim frms As New frmUpdateDailyMessage
                frms.ShowDialog()
                frms.Dispose()
            Case "DailyMessageList"
                Dim frms As New frmRepFilter
                ' frmRepFilter is one filter form shared by many report entries. ReportID carries
                ' the node text itself so the form knows which report to build.
                frms.ReportID = "DailyMessageList"
                frms.ShowDialog()
                frms.Dispose()
            Case "UpdateTransportDetails"
                Dim frms As New frmUpdTrportDtailFilter
                frms.ShowDialog()
                frms.Dispose()
            Case "WorkerLabourCharges"
                Dim frms As New FrmConfigLabourCharges
                frms.ShowDialog()
                frms.Dispose()


            Case "UpdateSettlement"
                Dim frms As New frmRepFilter
                frms.ReportID = "UpdateSettlement"
                frms.ShowDialog()
                frms.Dispose()

            Case "MisPackingList"
                Dim rs As ADODB.Recordset
                ' WaitQryResponse fills rs from the query, with frmMain passed as its form. The
                ' query takes at most one row from Master1 with MasterType 21 and v1 equal to 35,
                ' the same number later given to the packing list form as its voucher type.
                NewGlobalConstant.WaitQryResponse(frmMain, rs, " select top 1  [Name],Code  from Master1   where Mastertype  = 21 and  v1 = " & 35 & "    ")
                ' Because of top 1 the count can only be 0 or 1. The packing list opens only when
                ' such a row exists; otherwise nothing is shown.
                If rs.RecordCount = 1 Then
                    frmVchPackingList2.KpBackScreen1.lblTitleSeries.Text = "Series Name : " & rs.Fields("Name").Value


                    ' Both the name and the code from this row go to the form. The code is also
                    ' stored in the global SelectVchSeriesCode before the dialog opens.
                    frmVchPackingList2.tmpSeriesName = rs.Fields("Name").Value
                    frmVchPackingList2.KpBackScreen1.lblTitle.Text = "Add Packing List Voucher"
                    frmVchPackingList2.InventryVchtype = 35
                    SelectVchSeriesCode = rs.Fields("Code").Value
                    frmVchPackingList2.tmpSeriescode = SelectVchSeriesCode
                    ' The recordset is closed before ShowDialog, once every field needed from it
                    ' has been copied, so it is not held open while the voucher form is in use.
                    rs.Close()
                    frmVchPackingList2.ShowDialog()
                    frmVchPackingList2.Dispose()
                    ' sssss is cleared only after the packing list dialog has closed. The no-row
                    ' branch below sets YesNoClick to 1 instead and leaves sssss as it was.
                    sssss = False
                Else
                    rs.Close()
                    YesNoClick = 1
                End If

            Case "MismatchAccVch"
                Dim frms As New frmRepFilter
                frms.ReportID = "MismatchAccVch"
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemVsParameter"
                Dim frms As New frmRepFilter
                frms.ReportID = "ItemVsParameter"
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemVsParameterVsBin"
                Dim frms As New frmRepFilter
                frms.ReportID = "ItemVsParameterVsBin"
                frms.ShowDialog()
                frms.Dispose()


            Case "PartyItemList" ''Report List
                Dim frms As New frmRepFilter
                frms.ReportID = "PartyItemList"
                frms.ShowDialog()
                frms.Dispose()

            Case "ItemVsParameter2" ''Item Vs Parameter For Multilevel Attigrade
                Dim frms As New frmRepFilter
                frms.ReportID = "ItemVsParameter2"
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemVsSerialNo"
                Dim frms As New frmRepFilter
                frms.ReportID = "ItemVsSerialNo"
                frms.ShowDialog()
                frms.Dispose()

            Case "ItemVsBatch"
                Dim frms As New frmRepFilter
                frms.ReportID = "ItemVsBatch"
                frms.ShowDialog()
                frms.Dispose()
            Case "ReGenerateItmMastStk"

                Dim frms As New RegenerateItemStock
                frms.ShowDialog()
                frms.Dispose()

            Case "HSNUpdateUtility"

                Dim frms As New frmHSNUpdateUtility
                frms.ShowDialog()
                frms.Dispose()

            Case "PartyWiseItmCode"

                Dim frms As New frmPartyWiseItem
                frms.ShowDialog()
                frms.Dispose()


            Case "AccountsAdd"
                Dim frms As New frmMultipleMaster
                ' frmMultipleMaster takes Mastertype 2 for accounts and 6 for items, with
                ' MasterModifyCode 0 for the Add entries and 1 for the Modify entries; the four
                ' branches cover the four combinations.
                frms.Mastertype = 2
                frms.MasterModifyCode = 0
                frms.ShowDialog()
                frms.Dispose()
            Case "AccountsModify"
                Dim frms As New frmMultipleMaster
                frms.Mastertype = 2
                frms.MasterModifyCode = 1
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemsAdd"
                Dim frms As New frmMultipleMaster
                frms.Mastertype = 6
                frms.MasterModifyCode = 0
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemsModify"
                Dim frms As New frmMultipleMaster
                frms.Mastertype = 6
                frms.MasterModifyCode = 1
                frms.ShowDialog()
                frms.Dispose()
            Case "MergeAccounts"
                Dim frms As New frmMergeItemAccount
                ' MergeType 1 for the account entry and 2 for the item entry selects what the
                ' shared frmMergeItemAccount form merges.
                frms.MergeType = 1
                frms.ShowDialog()
                frms.Dispose()
            Case "MergeItems"
                Dim frms As New frmMergeItemAccount
                frms.MergeType = 2
                frms.ShowDialog()
                frms.Dispose()
            Case "CalSalePriceFromIncomingPurcVch"
                ' This branch works on the frmModifyVch default instance rather than a new form.
                ' MasterVchType 2 here or 4 in the MRN case is set together with tmpCalSalePrice
                ' True. Disposing the instance afterwards means the next reference gets a fresh
                ' form without these settings.
                frmModifyVch.MasterVchType = 2
                frmModifyVch.tmpCalSalePrice = True
                frmModifyVch.KpBackScreen1.lblTitle.Text = "Calculate Sale Price From Incoming Vch."
                frmModifyVch.ShowDialog()
                frmModifyVch.Dispose()
            Case "CalSalePriceFromIncomingMRNVch"
                frmModifyVch.MasterVchType = 4
                frmModifyVch.tmpCalSalePrice = True
                frmModifyVch.KpBackScreen1.lblTitle.Text = "Calculate Sale Price From Incoming Vch."
                frmModifyVch.ShowDialog()
                frmModifyVch.Dispose()

            Case "ParameterWiseCriticalLevel"
                Dim frms As New frmConfigParameterCriticalLevel
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemSerialNoInstallDetails"
                Dim frms As New frmItmSrNoInstallDetails
                frms.ShowDialog()
                frms.Dispose()

            Case "AddPartyWiseDiscountRate"
                Dim frms As New frmPartyDiscInterestSlab
                ' ModType is the string Discount here and Intrest in the interest entry, spelled
                ' exactly as the form receives it.
                frms.ModType = "Discount"
                frms.ShowDialog()
                frms.Dispose()

            Case "ListPartyWiseDiscountRate"

            Case "AddPartyWiseIntrestRate"
                Dim frms As New frmPartyDiscInterestSlab
                frms.ModType = "Intrest"
                frms.ShowDialog()
                frms.Dispose()

            Case "ListPartyWiseIntrestRate"

            Case "BulkUpdation"
                Dim frms As New frmBulkItemFeatureUpdate
                frms.ShowDialog()
                frms.Dispose()
            Case "ItemWisePriceList"
                Dim frms As New frmPriceList
                frms.ShowDialog()
                frms.Dispose()
            Case "MasterBlock"
                Dim frms As New frmMasterBlock
                frms.ShowDialog()
                frms.Dispose()
            Case "MasterBlockDeactive"
                Dim frms As New frmMasterBlockDeactive
                frms.ShowDialog()
                frms.Dispose()

            Case "ItemAliasBulk"
                Dim frms As New frmConfigAutoAliasBulk
                ' AliasType, Item here or Account in the next case, picks which masters the bulk
                ' alias form works on.
                frms.AliasType = "Item"
                frms.ShowDialog()
                frms.Dispose()

            Case "AccAliasBulk"
                Dim frms As New frmConfigAutoAliasBulk
                frms.AliasType = "Account"
                frms.ShowDialog()
                frms.Dispose()

            Case "ClearedJobIdInRef"
                Dim frms As New frmClearJobWorkInRef
                ' JobWorkType is passed as IN here and Out in the next case, with that exact
                ' casing, to the one clearing form.
                frms.JobWorkType = "IN"
                frms.ShowDialog()
                frms.Dispose()
            Case "ClearedJobIdOutRef"
                Dim frms As New frmClearJobWorkInRef
                frms.JobWorkType = "Out"
                frms.ShowDialog()
                frms.Dispose()

            Case "BarcodeConfig"
                Dim frms As New FrmMainBarCode
                frms.ShowDialog()
                frms.Dispose()


            Case "UpdateHSNSACDescription"
                Dim frms As New frmUpdateHSNDesc
                frms.ShowDialog()
                frms.Dispose()

            Case "GeneratePrintEInvEway"
                Dim frms As New frmRepFilter
                frms.ReportID = "GeneratePrintEInvEway"
                frms.ShowDialog()
                frms.Dispose()



            Case "Chatcreate"
                ' Only shows a notice through the default frmMsgOk instance; no further form
                ' opens.
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Chat !"
                frmMsgOk.lblMsg.Text = "Feature is coming soon. "
                frmMsgOk.ShowDialog()
                frmMsgOk.Dispose()



            Case "ReIndexDatabase"
                ' YesNoClick is reset to 0 before the prompt, so an answer left over from an
                ' earlier dialog cannot start the re-index. The value read after ShowDialog is the
                ' one this prompt leaves.
                YesNoClick = 0
                ' tmpYesNo and tmpfocusNo are set on the default frmMsgYesNo instance each time,
                ' because that instance is disposed after every prompt and the settings go with
                ' it.
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Re-Index Database !"
                frmMsgYesNo.lblMsg.Text = "Take Backup before starting this process. Have you taken Backup. ? "
                frmMsgYesNo.ShowDialog()
                ' Any YesNoClick value other than 27 or 0 counts as consent and opens the utility.
                ' The prompt is disposed in both branches before anything else runs.
                If YesNoClick = 27 Or YesNoClick = 0 Then   ' 0 for crass button click or Esc button
                    frmMsgYesNo.Dispose()
                Else
                    frmMsgYesNo.Dispose()
                    Dim frms As New frmReIndexTables
                    frms.ShowDialog()
                    frms.Dispose()
                End If


            Case "RegenerateMCBinMisMatch"
                ' Repeats the re-index confirmation sequence; only the prompt title and the form
                ' that opens on consent differ.
                YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Regenrate Voucher !"
                frmMsgYesNo.lblMsg.Text = "Take Backup before starting this process. Have you taken Backup. ? "
                frmMsgYesNo.ShowDialog()
                If YesNoClick = 27 Or YesNoClick = 0 Then   ' 0 for crass button click or Esc button
                    frmMsgYesNo.Dispose()
                Else
                    frmMsgYesNo.Dispose()
                    Dim frms As New frmRegenrateMCBin
                    frms.ShowDialog()
                    frms.Dispose()
                End If


            Case "RegenerateDualVch", "UpdateVchGstSummary", "RecalItemTaxAmt"
                ' Same backup prompt and answer handling as the re-index entry. The voucher GST summary
                ' update is the same rebuild without the account postings Regenerate Dual Voucher makes
                ' again; the item tax recalculation runs only its first step.
                YesNoClick = 0
                frmMsgYesNo.tmpYesNo = True
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Regenrate Voucher !"
                frmMsgYesNo.lblMsg.Text = "Take Backup before starting this process. Have you taken Backup. ? "
                frmMsgYesNo.ShowDialog()
                If YesNoClick = 27 Or YesNoClick = 0 Then   ' 0 for crass button click or Esc button
                    frmMsgYesNo.Dispose()
                Else
                    frmMsgYesNo.Dispose()
                    Dim frms As New frmRegenrate
                    ' Each flag is a Boolean comparison with the node text. RecalItemTaxAmt gives
                    ' ItemTaxOnly True and DualVch False, RegenerateDualVch gives the reverse, and
                    ' UpdateVchGstSummary gives both False.
                    frms.ItemTaxOnly = NodeText = "RecalItemTaxAmt"
                    frms.DualVch = NodeText = "RegenerateDualVch"
                    ' The title is replaced only for the two entries other than RegenerateDualVch,
                    ' which keeps the form's own caption. For example, UpdateVchGstSummary has
                    ' ItemTaxOnly False, so its title becomes Update Voucher Gst Summary.
                    If NodeText <> "RegenerateDualVch" Then frms.lblTitle.Text = If(frms.ItemTaxOnly, "Recalculate Item Tax Amount", "Update Voucher Gst Summary")
                    frms.ShowDialog()
                    frms.Dispose()
                End If


            ' A node text that matches no case ends here, and the call returns without opening any
            ' form.
            Case Else

        End Select

    End Sub

End Module
