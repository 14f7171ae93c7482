' Holds the program's shared global state and helpers: configuration structures and company
' details loaded from the CompanyInfo table, a grid-to-Excel export through late-bound COM
' automation, and converters that turn strings into numbers or quoted SQL literals. AddNewFY
' copies the newest CompanyInfo row into a new financial year and renumbers FyNo from SrNo. It
' then sets LoadDetails and reloads CompanyInfoIxdatix through LoadCompanyInfoIxdatix, so
' LoadDetails must hold the wanted FyNo before that loader runs. The timing helpers share one
' Stopwatch and act only for testing users. The last module keeps fixed-size arrays and single
' shared structures for bulk records, email settings and RALBETO sending settings.
Imports GALRAZO
Imports ADODB
Imports System.Management
Module Module1

    ''' <summary>
    ''' Fixed array of 1000 slots (indexes 0 to 999), so callers must keep their index inside that
    ''' range.
    ''' </summary>
    Public tmpUdtVchInfo(0 To 999) As udtTmpVchItemInfo
    Public Structure udtTmpVchItemInfo
        Dim Srno As String
        Dim AddFld As String
        Dim TotalCopy As Double
        Dim TotalCopy2 As Double
        Dim TotalCopy3 As Double
        ''' <summary>
        ''' Dynamic array that stays Nothing in each element until code ReDims it.
        ''' </summary>
        Dim ItemDesc() As UdtItemDesc
        Structure UdtItemDesc
            Dim DesciptionValue As String
        End Structure
    End Structure

    ''' <summary>
    ''' Writes each column's Tag to sheet row 1 and its header text to row 2, then grid rows from
    ''' sheet row 3 on. Any exception is caught and dropped by the empty Catch, so the caller gets
    ''' no result either way.
    ''' </summary>
    Public Sub ExportGridToXLS(ByRef KPGrid As KPGridW)
        Dim XL As Object
        Dim tmpWB As Object
        Dim tmpXLSheet As Object
        Dim tmpFlNm As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        Try
            ' Excel is reached by late binding through Object variables, so Excel must be
            ' installed and every member call below is resolved only at run time.
            XL = CreateObject("Excel.Application")
            tmpWB = XL.WorkBooks.Add
            tmpXLSheet = tmpWB.WorkSheets(1)

            With tmpXLSheet

                'For Col Header

                For i = 0 To KPGrid.Grid.ColumnCount - 1
                    .cells(1, i + 1) = KPGrid.Grid.Columns(i).Tag
                Next

                For i = 0 To KPGrid.Grid.ColumnCount - 1
                    .cells(2, i + 1) = KPGrid.Grid.Columns(i).HeaderCell.Value
                Next

                ' k is the next sheet row; data starts at 3 because rows 1 and 2 hold tags and
                ' headers, e.g. grid row 0 goes to sheet row 3 and grid row 4 to sheet row 7.
                k = 3

                For j = 0 To KPGrid.Grid.RowCount - 1
                    ' Len of an empty or Nothing cell is 0, so the export stops at the first row
                    ' whose first two cells are both blank; filled rows after that row are not
                    ' written.
                    If Len(KPGrid.Grid.Rows(j).Cells(0).Value) = 0 And Len(KPGrid.Grid.Rows(j).Cells(1).Value) = 0 Then
                        Exit For
                    End If
                    For i = 0 To KPGrid.Grid.Columns.Count - 1
                        .cells(k, i + 1) = KPGrid.Grid.Rows(j).Cells(i).Value
                    Next
                    k = k + 1
                Next
            End With

            XL.Visible = True

            ' The file is named after the current day in dd-MM-yyyy form at the root of C:, so two
            ' exports on the same day aim at the same name.
            tmpFlNm = "c:\" & Format(Now(), "dd-MM-yyyy") & ".xls"
            tmpXLSheet.SaveAs(tmpFlNm)

            tmpXLSheet.Workbooks.Close()
            tmpXLSheet.Quit()

            ' Clearing the references lets the COM objects be released.
            tmpXLSheet = Nothing         'release the objects
            tmpWB = Nothing
            XL = Nothing
        Catch ex As Exception
        End Try

    End Sub


End Module
Module NewGlobalConstant

    Public Const JobWorkCharge_PickNone As Integer = 0
    Public Const JobWorkCharge_PickMark1 As Integer = 1
    Public Const JobWorkCharge_PickMark2 As Integer = 2
    Public Const JobWorkCharge_PickMark3 As Integer = 3
    Public Const JobWorkCharge_PickMark4 As Integer = 4
    Public Const JobWorkCharge_PickMark5 As Integer = 5

    ''' <summary>
    ''' Record type codes for the four job work kinds, numbered 800 to 803.
    ''' </summary>
    Public Const RecTyp_Jobwork_PO As Integer = 800
    Public Const RecTyp_Jobwork_MI As Integer = 801
    Public Const RecTyp_Jobwork_SO As Integer = 802
    Public Const RecTyp_Jobwork_MR As Integer = 803

    Public Const BSunAppliedOn_NettBillAmount As Integer = 0
    Public Const BSunAppliedOn_ItemsBasicAmount As Integer = 1
    Public Const BSunAppliedOn_MRPGrandtotal As Integer = 2
    Public Const BSunAppliedOn_TaxableAmount As Integer = 3
    Public Const BSunAppliedOn_PreBSundryAmt As Integer = 4
    Public Const BSunAppliedOn_OtherBillSundry As Integer = 5
    Public Const BSunAppliedOn_NotionalAmount As Integer = 6
    Public Const BSunAppliedOn_Selective As Integer = 7

    Public Const BSCalculatedOn_Amount As Integer = 0
    Public Const BSCalculatedOn_AppliedOn As Integer = 1


    Public Const ZeroTax_Exempt As Integer = 0
    Public Const ZeroTax_ZeroRated As Integer = 1
    Public Const ZeroTax_NilRated As Integer = 2
    Public Const ZeroTax_NonGST As Integer = 3
    Public Const ZeroTax_Taxable As Integer = 4
    Public Const ZeroTax_ReverseCharge As Integer = 5
    Public Const ZeroTax_UnRegRCM As Integer = 6

    Public Const STPTTaxMRPMode_Inclusive As Integer = 0
    Public Const STPTTaxMRPMode_OverAbove As Integer = 1
    Public Const STPTTaxationType_SingleTaxVchWise As Integer = 0
    Public Const STPTTaxationType_MultiTaxVchWise As Integer = 1
    Public Const STPTTaxationType_MultiTaxItemWise As Integer = 2
    Public Const STPTTaxationType_Exempt As Integer = 3
    Public Const STPTTaxationType_NonGST As Integer = 4
    Public Const STPTTaxationType_ReverseCharge As Integer = 5
    ''' <summary>
    ''' UnRegRCM shares value 5 with ReverseCharge and TaxFree shares 6 with ZeroRated, so a
    ''' comparison against either name in a pair matches both.
    ''' </summary>
    Public Const STPTTaxationType_UnRegRCM As Integer = 5
    Public Const STPTTaxationType_ZeroRated As Integer = 6
    Public Const STPTTaxationType_TaxFree As Integer = 6
    Public Const STPTTaxationType_NilRated As Integer = 7
    Public Const STPTTaxationType_TaxPaid As Integer = 8
    Public Const STPTTaxationType_LumpSumDealer As Integer = 9

    Public Const STPTTypesRegion_Local As Integer = 0
    Public Const STPTTypesRegion_InterState As Integer = 1
    ''' <summary>
    ''' InterState, Export and Import all hold 1, so these three cannot be told apart by value.
    ''' </summary>
    Public Const STPTTypesRegion_Export As Integer = 1
    Public Const STPTTypesRegion_Import As Integer = 1
    Public Const STPTTypeTrans_StockTransfer = 0
    Public Const STPTTypeTrans_Others = 1
    Public Const STPTTypeTrans_ExportNormal = 2
    Public Const STPTTypeTrans_DeemedExport = 3
    Public Const STPTTypeTrans_SezUnit = 4
    Public Const STPTTypeTrans_ImportNormal = 5

    ''' <summary>
    ''' Declared as variables rather than Const, so other code can reassign them.
    ''' </summary>
    Public CompanyDateType_RomanDate As String = "Roman Date"
    Public CompanyDateType_NepaliDate As String = "Nepali Date"

    ''' <summary>
    ''' Starts empty and is filled by LoadCompanyInfoIxdatix, for example at the end of AddNewFY.
    ''' </summary>
    Public CompanyInfoIxdatix As udtCompanyInfo = Nothing
    Public ConfAcctIxdatix As New ConfigurationInfo.udtAccountConfiguration
    Public ConfDefaultInfoIxdatix As New ConfigurationInfo.udtDefaultInfoConfiguration
    Public ConfGeneralIxdatix As New ConfigurationInfo.udtGeneralConfiguration
    Public ConfGSTIxdatix As New ConfigurationInfo.udtGSTInfoConfiguration
    Public ConfTDSTCSIxdatix As New ConfigurationInfo.udtTDSTCSConfiguration
    Public ConfInventoryIxdatix As New ConfigurationInfo.udtInventoryConfiguration
    Public ConfVoucherSeries As ConfigurationInfo.udtVoucherSeriesConfig
    Public ConfUserControl As GALRAZO.UserControl.udtUserControl

    Public ConfInvIxdatix As New MasterStuctures.udtConfigInventory
    Public ConfigMiscIxdatix As New MasterStuctures.udtConfigMisc
    Public ConfigMiscIxdatix2 As New MasterStuctures.udtConfigMisc2
    Public ConfigMiscIxdatix3 As New MasterStuctures.udtConfigMisc3
    Public Enum MsgReturn : Save_Cancel = 0 : Esc = 27 : End Enum ' YesNoClick after frmMsgYesNo: Cancel/No, Esc
    Public ConfWarningIxdatix As New ConfigurationInfo.udtWarningAlarm
    Public ConfAccMasterOpnFldIxdatix As New ConfigurationInfo.udtAccountMasterOpFldConfig
    Public ConfItmMasterOpnFldIxdatix As New ConfigurationInfo.udtItemMasterOpFldConfig
    Public ConfMCMasterOpnFldIxdatix As New ConfigurationInfo.udtMCMasterOpFldConfig
    Public ConfContactMasterOpnFldIxdatix As New ConfigurationInfo.udtContactMasterOpFldConfig
    Public ConfHardwareIxdatix As New ConfigurationInfo.udtHardwareConfig
    Public ConfAccSlabIxdatix As New ConfigurationInfo.udtConfigAccountSlab
    Public ConfItmSlabIxdatix As New ConfigurationInfo.udtConfigItemSlab
    Public ConfReportFontSizeIxdatix As New ConfigurationInfo.udtConfigReportFontSize
    Public ConfLoyalityPointsIxdatix As New ConfigurationInfo.udtLoyalityPoints

    Public LoadDetails As String

    ''' <summary>
    ''' The CompanyInfo row of the financial year that LoadDetails names ("FY1", "FY2", ...).
    ''' </summary>
    Public Function LoadCompanyInfoIxdatix() As udtCompanyInfo
        ' Loads the library structure for the year named by LoadDetails. R is boxed as ValueType
        ' so that each reflection SetValue changes the same boxed copy, which Return then unboxes;
        ' setting fields on a plain structure variable would change a temporary copy each time.
        Dim S As CompanyInfo.udtCompanyInfo = C_CI.LoadCompanyInfo(LoadDetails), R As ValueType = New udtCompanyInfo
        ' Copies field by field by name, so every field of udtCompanyInfo must exist under the
        ' same name in CompanyInfo.udtCompanyInfo; otherwise GetField returns Nothing and GetValue
        ' throws.
        For Each F As Reflection.FieldInfo In GetType(udtCompanyInfo).GetFields() : F.SetValue(R, GetType(CompanyInfo.udtCompanyInfo).GetField(F.Name).GetValue(S)) : Next
        Return R
    End Function
    Public CurrentActiveVchSeriesCode As Long = 0
    Public CurrentActiveVchSeriesCodeEnableOpt As Long = 0
    Public AdNewFyVisible As Boolean

    Public WaitEnterResponse As Boolean = False
    Public WaitAsyncEnterResponse As Boolean = False
    Public WaitAsyncControlEnterResponse As Boolean = False

    ''' <summary>
    ''' Shows the wait cursor while the query runs and hands the recordset back through the ByRef
    ''' rs; the function itself sets no return value, so it returns Nothing.
    ''' </summary>
    Public Function WaitQryResponse(ByVal myForm As Form, ByRef rs As Recordset, ByRef SqlQuery As String)
        myForm.Cursor = Cursors.WaitCursor
        rs = C_EQ.RunSqlQueryReturn(SqlQuery, 1)
        myForm.Cursor = Cursors.Default
    End Function
    Public Sub AddNewFY()
        Dim sqlQry As String
        Dim fno As Double
        Dim fyNo As String
        Dim rs As Recordset

        ' fno becomes the year of the latest FYBegin, e.g. a latest year of 2023 gives "2023",
        ' then 2024 after the increment.
        rs = C_EQ.RunSqlQueryReturn("SELECT max(fybegin) as maxDate  FROM CompanyInfo ", 0)
        fno = 0
        fno = Format(rs.Fields("maxDate").Value, "yyyy")
        fno = fno + 1

        sqlQry = "insert into companyinfo (name ,printname,ShortName,LockUser,Country,State,FYBegin,BooksFrom,CurrSymbol,CurrString"
        sqlQry = sqlQry & ",CurrSubString,CurrFont,CurrChar,Add1,Add2,Add3,Add4,CIN,PAN,TelNo,Email,Fax,EnableGST,EnableCess,EnableACess"
        sqlQry = sqlQry & ",GSTIN,GSTType,CessCaption,ACessCaption,TypeDealer,TaxRate1,TaxRate2,EnableTDS,EnableTCS,EnableTANNo,EnableTTDSTCS"
        sqlQry = sqlQry & ",EnableSHE,PayCategory,CurrFormat,TANNo,TDSCircle,UTState,BackupDate,FyNo,SrNo,[DateType],NepaliFyDate,NepaliBooksDate,TIN) "
        ' INSERT ... SELECT TOP 1 with ORDER BY srno DESC copies only the row with the highest
        ' SrNo. It writes SrNo+1, and both FYBegin and BooksFrom are set to the new 1 April.
        sqlQry = sqlQry & " select top 1 name ,printname,ShortName,LockUser,Country,State,"
        ' The new year begins on 1 April of the year after the latest FYBegin, e.g. latest
        ' 01-04-2023 gives fno 2024 and 01-04-2024.
        sqlQry = sqlQry & KP_DateQry(DateSerial(fno, 4, 1), 0) & ","
        sqlQry = sqlQry & KP_DateQry(DateSerial(fno, 4, 1), 0) & ""
        sqlQry = sqlQry & " ,CurrSymbol,CurrString,CurrSubString,CurrFont,CurrChar,Add1,Add2,Add3,Add4,CIN,PAN,TelNo,Email,Fax,EnableGST,EnableCess"
        sqlQry = sqlQry & ",EnableACess,GSTIN,GSTType,CessCaption,ACessCaption,TypeDealer,TaxRate1,TaxRate2,EnableTDS,EnableTCS,EnableTANNo"
        ' FyNo is copied unchanged here and is corrected by the renumbering loop that follows.
        sqlQry = sqlQry & ",EnableTTDSTCS,EnableSHE,PayCategory,CurrFormat,TANNo,TDSCircle,UTState,BackupDate,FyNo,SrNo+1,[DateType],NepaliFyDate,NepaliBooksDate,TIN from companyinfo order by srno desc"
        C_EQ.RunSqlQueryExecute(sqlQry, 0, 0, "")

        ' Rewrites FyNo on every row as "FY" plus its SrNo, so a new row with SrNo 3 gets "FY3",
        ' which matches the form LoadDetails uses below.
        rs = C_EQ.RunSqlQueryReturn("SELECT SrNo FROM CompanyInfo", 0)
        Do While Not rs.EOF
            fyNo = "FY" & rs.Fields("SrNo").Value & ""
            C_EQ.RunSqlQueryExecute("Update companyinfo set FyNo ='" & fyNo & "' where SrNo=" & rs.Fields("SrNo").Value & "", 0, 0, "")
            rs.MoveNext()
        Loop

        ' The highest SrNo is the row just inserted; fno is reused here to hold that serial rather
        ' than a year.
        rs = C_EQ.RunSqlQueryReturn("SELECT max(SrNo) as maxsrno FROM CompanyInfo ", 0)
        fno = 0
        fno = rs.Fields("maxsrno").Value
        ' LoadDetails is set to the newest row's FyNo before LoadCompanyInfoIxdatix is
        ' called.
        LoadDetails = "FY" & fno
        CompanyInfoIxdatix = LoadCompanyInfoIxdatix()
        ' Copies BooksFrom into CompInfo.LastCheckDate.
        CompInfo.LastCheckDate = CompanyInfoIxdatix.BooksFrom

        ' For a Nepali company, BooksFrom's day, month and year are looked up in the Nepalidate
        ' table to get the RomanDate. If no row matches, BooksFrom_Roman keeps the value it was
        ' loaded with.
        If CompanyInfoIxdatix.NepaliCompany = True Then
            C_DB.NepaliDatabase("")

            Dim rs1 As New ADODB.Recordset
            rs1 = C_EQ.RunNepaliSqlQueryReturn("SELECT * FROM Nepalidate where NepaliDay = " & CompanyInfoIxdatix.BooksFrom.Day() & " and NepaliMonth = " & CompanyInfoIxdatix.BooksFrom.Month() & " and NepaliYear = " & CompanyInfoIxdatix.BooksFrom.Year() & " ", 1)
            If rs1.RecordCount > 0 Then
                CompanyInfoIxdatix.BooksFrom_Roman = rs1.Fields("RomanDate").Value
            End If
        ElseIf CompanyInfoIxdatix.NepaliCompany = False Then
            CompanyInfoIxdatix.BooksFrom_Roman = CompanyInfoIxdatix.BooksFrom
        End If

    End Sub
    ''' <summary>
    ''' Returns the earliest FYBegin across all CompanyInfo rows. It falls back to the loaded
    ''' company's FYBegin when MIN returns null, such as when the table is empty. The aggregate
    ''' yields one row, so the loop body runs once.
    ''' </summary>
    Public Function getFirstDate() As Date
        Dim dt As Date
        Dim rs As ADODB.Recordset
        dt = CompanyInfoIxdatix.FYBegin

        rs = C_EQ.RunSqlQueryReturn("SELECT min(FYBegin) as fydate FROM CompanyInfo", 0)
        Do While Not rs.EOF
            If Not (IsDBNull(rs.Fields("fydate").Value)) Then
                dt = rs.Fields("fydate").Value
            End If
            rs.MoveNext()
        Loop

        Return dt
    End Function

    Public FormStartTime As Double
    Public FormEndTime As Double

    ''' <summary>
    ''' Shared by start_Watch, stop_Watch and status_Watch. All three do nothing when
    ''' CompInfo.TestingUser is false, and the two string functions then return Nothing.
    ''' </summary>
    Public sWatch As New Stopwatch

    Public Function start_Watch()
        If CompInfo.TestingUser = True Then
            ' Restart already resets and starts the watch, so the Start call that follows has no
            ' further effect.
            sWatch.Restart()
            sWatch.Start()
        End If
    End Function

    Public Function stop_Watch() As String
        If CompInfo.TestingUser = True Then
            sWatch.Stop()
            Dim tmpstrelytime As String
            Dim tmpElapsed As TimeSpan = sWatch.Elapsed
            ' Parts are not zero-padded, e.g. 2 minutes 5 seconds gives "0: 2 : 5".
            tmpstrelytime = String.Format("{0}: {1} : {2}", tmpElapsed.Hours, tmpElapsed.Minutes, tmpElapsed.Seconds)
            Return tmpstrelytime
        End If
    End Function

    Public Function status_Watch(Optional ByVal FunctionString As String = "") As String
        If CompInfo.TestingUser = True Then
            Dim tmpstrhistime As String
            Dim tmpElapsed As TimeSpan = sWatch.Elapsed
            tmpstrhistime = String.Format("{0}: {1} : {2}", tmpElapsed.Hours, tmpElapsed.Minutes, tmpElapsed.Seconds)
            ' Milliseconds is only the millisecond part of the elapsed time, not the total, e.g.
            ' 1.25 s prints 250.
            Debug.Print(tmpstrhistime & "===== status_Watch " & FunctionString & "      :  " & sWatch.Elapsed.Milliseconds)
            Return tmpstrhistime
        End If
    End Function

    ''' <summary>
    ''' Blank, empty or "NaN" input becomes 0. With NumDeci above 0 the value is rounded through
    ''' FormatNumber, e.g. "3.456" with 2 gives 3.46. Any conversion error also returns 0.
    ''' </summary>
    Public Function KP_DoubleValue(ByVal tmpDoubleValue As String, Optional ByVal NumDeci As Integer = 0) As Double
        Dim tmpDblVal As Double
        On Error GoTo KP_DoubleValue_Err

        If tmpDoubleValue = "" Or tmpDoubleValue = "NaN" Or Len(tmpDoubleValue) = 0 Then
            ' Assigning 0 to the String parameter stores "0", which then converts cleanly.
            tmpDoubleValue = 0
        End If

        If NumDeci = 0 Then
            tmpDblVal = CDbl(tmpDoubleValue)
        Else
            tmpDblVal = FormatNumber(tmpDoubleValue, NumDeci)
        End If

KP_DoubleValue_Exit:
        KP_DoubleValue = tmpDblVal
        Exit Function

KP_DoubleValue_Err:
        tmpDblVal = 0
        Resume KP_DoubleValue_Exit
    End Function

    ''' <summary>
    ''' Val reads only the leading numeric part, so "12abc" gives 12 and "abc" gives 0. CLng then
    ''' rounds half to even, so "2.5" gives 2. An overflow falls to the error handler and returns 0.
    ''' </summary>
    Public Function KP_LongValue(ByVal tmpLongValue As String) As Long
        Dim tmplngVal As Long
        On Error GoTo KP_LongValue_Err

        If tmpLongValue = "" Or Len(tmpLongValue) = 0 Then
            tmpLongValue = 0
        End If

        tmplngVal = CLng(Val(tmpLongValue))

KP_LongValue_Exit:
        KP_LongValue = tmplngVal
        Exit Function

KP_LongValue_Err:
        tmplngVal = 0
        Resume KP_LongValue_Exit
    End Function

    ''' <summary>
    ''' Builds a SQL string literal by wrapping the text in single quotes and doubling any embedded
    ''' quote, e.g. O'Neil becomes 'O''Neil'. Nothing and empty input both give ''.
    ''' </summary>
    Public Function KP_StringValue(ByVal tmpStringValue As String) As String
        Dim tmpSqlFld As String
        On Error GoTo KP_SqlFldStr_Err

        If tmpStringValue = vbNullString Or Len(tmpStringValue) = 0 Then
            tmpStringValue = ""
        End If

        tmpSqlFld = "'" & Replace(tmpStringValue, "'", "''") & "'"

KP_SqlFldStr_Exit:
        KP_StringValue = tmpSqlFld
        Exit Function

KP_SqlFldStr_Err:
        tmpSqlFld = ""
        Resume KP_SqlFldStr_Exit
    End Function

    ''' <summary>
    ''' "Y" in either case maps to -1, the integer form of VB True; every other input, including
    ''' "Yes", maps to 0.
    ''' </summary>
    Public Function KP_YesNoValue(ByVal YesNo As String) As Integer
        If UCase(YesNo) = "Y" Then
            Return -1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' A simple column-name and value pair, both held as strings.
    ''' </summary>
    Public Class Galaxy
        Public Property ColumnName As String
        Public Property ColumnValue As String
        Public Sub New(ColumnName As String, ColumnValue As String)
            Me.ColumnName = ColumnName
            Me.ColumnValue = ColumnValue
        End Sub
    End Class

    ''' <summary>
    ''' LoadCompanyInfoIxdatix copies into this structure by field name, so a field added here needs
    ''' a field of the same name in CompanyInfo.udtCompanyInfo.
    ''' </summary>
    Public Structure udtCompanyInfo
        Dim Name As String
        Dim PrintName As String
        Dim ShortName As String
        Dim Country As String
        Dim State As String
        Dim FYBegin As Date
        Dim BooksFrom As Date
        Dim FirstFYDate As Date
        Dim FYBegin_Roman As Date
        Dim BooksFrom_Roman As Date
        Dim NepaliCompany As Boolean
        Dim CompanyDateType As String
        Dim CurrSymbol As String
        Dim CurrString As String
        Dim CurrSubString As String
        Dim CurrFont As String
        Dim CurrChar As String
        Dim Add1 As String
        Dim Add2 As String
        Dim Add3 As String
        Dim Add4 As String
        Dim CIN As String
        Dim PAN As String
        Dim TelNo As String
        Dim Email As String
        Dim Fax As String
        Dim EnableGST As Boolean
        Dim EnableCess As Boolean
        Dim EnableACess As Boolean
        Dim GSTIN As String
        Dim TIN As String
        Dim GSTType As String
        Dim CessCaption As String
        Dim ACessCaption As String
        Dim TypeDealer As String
        Dim TaxRate1 As Double
        Dim TaxRate2 As Double
        Dim EnableTDS As Boolean
        Dim EnableTCS As Boolean
        Dim EnableTANNo As Boolean
        Dim EnableTDSTCS As Boolean
        Dim EnableSheCess As Boolean
        Dim PayCategry As String
        Dim CurrFormat As String
        Dim TANNo As String
        Dim TDSCircle As String
        Dim UTState As Boolean
        Dim FYSrNo As Integer
    End Structure
End Module

Module OtherTransactionFunction
    Public UdtGenerateEwayCount As Long = 0
    ''' <summary>
    ''' Fixed array of 10000 slots (0 to 9999), each holding a voucher code, its Json text and
    ''' posting status.
    ''' </summary>
    Public UdtGenerateEwayInBulk(0 To 9999) As tempBulk
    Structure tempBulk
        Dim VchCode As String
        Dim Json As String
        Dim PostStatus As String
        Dim DocumentCreated As Boolean

    End Structure

    ''' <summary>
    ''' A single shared instance, so one set of mail settings is held at a time.
    ''' </summary>
    Public UdtSendEmail As tempsendemail
    Structure tempsendemail
        Dim SendEmail As Boolean
        Dim SMTPServer As String
        Dim UserName As String
        Dim Password As String
        Dim PortNumber As Integer
        Dim EmailTo As String
        Dim EmailBC As String
        Dim EmailCC As String
        Dim Subject As String
        Dim Body As String
        Dim Attached1 As String
        Dim Attached2 As String
        Dim Attached3 As String
        Dim EmailStatus As String
        Dim VchCode As Long
    End Structure
    ''' <summary>
    ''' A single shared instance holding the API parameter names, their values and the message for
    ''' one send.
    ''' </summary>
    Public UdtSendRALBETO As tempsendsms
    Structure tempsendsms
        Dim SendRALBETO As Boolean
        Dim ApiName As String
        Dim ApiUserParam As String
        Dim ApiUserName As String
        Dim ApiPasswordParam As String
        Dim ApiPassword As String
        Dim ApiSendierIDParam As String
        Dim ApiSenderID As String
        Dim ApiMobileNoParam As String
        Dim ApiMessageParam As String
        Dim ApiMobileNo As String
        Dim ApiMessage As String
        Dim ApiNoOfCharacter As String
        Dim ApiUploadPDF As String
        Dim RALBETOBody As String
        Dim Attached1 As String
        Dim Attached2 As String
        Dim Attached3 As String
        Dim RALBETOStatus As String
        Dim FormatCode As Long
        Dim VchCode As Long
        Dim FormatName As String
    End Structure

End Module
