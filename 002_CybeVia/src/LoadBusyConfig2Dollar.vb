''' <summary>
''' A form that compares configuration values read from an XML file with the settings the program
''' already holds, and on request copies the file's values into those settings and into the
''' database. FilePath and ConfigType must be set before the form loads: ConfigType 1 takes the
''' account path (ConfAcctVij), and any other value takes the item path (ConfInventoryVij). On load,
''' AccConfiguration2 or ItemConfiguration2 fill MastList with one row per feature, holding the
''' file's text as Source and the held setting as Target, and write nothing. On save,
''' AccConfiguration or ItemConfiguration write the values. The settings are then reloaded, and the
''' matching display method runs again so the Target column shows the result.
''' </summary>
Public Class LoadBusyConfig2Dollar
    ''' <summary>
    ''' Path of the XML file that all four configuration methods open. The file must exist and be
    ''' readable when the form loads, because the FileStream constructor throws otherwise and no
    ''' method here catches that.
    ''' </summary>
    Public FilePath As String
    ''' <summary>
    ''' Selects the path in both Load and Save. Only 1 means account. The default 0, or any other
    ''' number, runs the item methods.
    ''' </summary>
    Public ConfigType As Integer
    ''' <summary>
    ''' Escape closes the form. Alt+S or F2 runs the same save as clicking cmdSave, but only while
    ''' cmdSave is enabled.
    ''' </summary>
    Private Sub LoadBusyConfig2Dollar_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        Else
            ' The outer parentheses make the cmdSave.Enabled test cover both key combinations.
            ' cmdSave_Click disables the button before writing, so after one save these keys no
            ' longer start a second import.
            If ((e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2) And cmdSave.Enabled Then
                ' The KeyEventArgs is passed as the EventArgs argument. cmdSave_Click reads
                ' neither of its arguments.
                cmdSave_Click(sender, e)
            Else

            End If
        End If
    End Sub
    ''' <summary>
    ''' Loading only fills the comparison list, so opening the form never changes settings. Writing
    ''' happens only through cmdSave_Click.
    ''' </summary>
    Private Sub LoadBusyConfig2Dollar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If ConfigType = 1 Then
            AccConfiguration2()
        Else
            ItemConfiguration2()
        End If
        ' Button1 stays hidden until a save has finished. cmdSave_Click shows it and gives it
        ' focus, and Button1_Click closes the form.
        Button1.Visible = False
    End Sub
    ''' <summary>
    ''' Reads the account flags from the file and lists each beside the matching ConfAcctVij value.
    ''' Source shows the raw InnerText, and Target shows the held Boolean as text, so a row whose
    ''' source reads "True" next to a True setting looks identical.
    ''' </summary>
    Private Sub AccConfiguration2()
        Dim XmlD As New Xml.XmlDocument
        Dim XmlDList As Xml.XmlNodeList
        ' The stream is opened read-only and closed in the Finally block even when XmlD.Load
        ' throws on malformed XML, so the file is released before the exception leaves this
        ' method.
        Dim File As New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim billByBill As String = ""
        Dim CreditLimits As String = ""
        Dim Brokers As String = ""
        Dim Targets As String = ""
        Dim BillByBillRefNarration As String = ""
        Dim CostCentres As String = ""
        Dim EnforceFullAmt As String = ""
        Dim MultiCurrency As String = ""
        Dim EnablePDC As String = ""
        Dim BankReconciliation As String = ""
        Dim CompDep As String = ""
        Dim Budgets As String = ""
        Dim EnableGrpRef As String = ""
        Dim ShowPendingRef As String = ""
        Try
            XmlD.Load(File)
        Finally
            File.Close()
        End Try
        ' GetElementsByTagName finds Config elements at any depth. Each pass of the loop
        ' overwrites every variable, so when several Config elements exist the last one wins. When
        ' there are none, every value stays "".
        XmlDList = XmlD.GetElementsByTagName("Config")
        For Each XN As Xml.XmlNode In XmlDList
            ' SelectSingleNode gives Nothing for a missing child, and reading InnerText from
            ' Nothing raises a NullReferenceException. Every one of these fourteen children
            ' therefore has to be present in each Config element, unlike the item path, which
            ' checks each lookup first.
            billByBill = XN.SelectSingleNode("BillByBill").InnerText
            CreditLimits = XN.SelectSingleNode("CreditLimits").InnerText
            Brokers = XN.SelectSingleNode("Brokers").InnerText
            MultiCurrency = XN.SelectSingleNode("MultiCurrency").InnerText
            EnablePDC = XN.SelectSingleNode("EnablePDC").InnerText
            BankReconciliation = XN.SelectSingleNode("BankReconciliation").InnerText
            CompDep = XN.SelectSingleNode("CompDep").InnerText
            Budgets = XN.SelectSingleNode("Budgets").InnerText
            Targets = XN.SelectSingleNode("Targets").InnerText
            CostCentres = XN.SelectSingleNode("CostCentres").InnerText
            EnableGrpRef = XN.SelectSingleNode("BillByBillRefGroup").InnerText
            EnforceFullAmt = XN.SelectSingleNode("EnableFullAdjustment").InnerText
            ShowPendingRef = XN.SelectSingleNode("ShowPendRefsTillDate").InnerText
            BillByBillRefNarration = XN.SelectSingleNode("BillByBillRefNarration").InnerText
        Next
        ' Budgets and Targets share one row. The Source column reads "True" unless both are
        ' exactly "False", the same rule AccConfiguration applies when saving. Example: Budgets
        ' "False" and Targets "True" give "True". Both "False" stay "False". With no Config
        ' element both are "", which also gives "True".
        If Budgets <> "False" Or Targets <> "False" Then
            Budgets = "True"
        End If
        ' Columns and items are cleared before being added, so the second run after a save
        ' rebuilds the list instead of appending a second set of rows and columns.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Feature", 250, HorizontalAlignment.Left)
        MastList.Columns.Add("Source", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Target", 100, HorizontalAlignment.Left)

        ' arr is refilled for each row, with index 0 as Feature, 1 as Source and 2 as Target,
        ' matching the three columns just added. Index 3 is never assigned.
        Dim arr(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        arr(0) = ""
        arr(1) = ""
        arr(2) = ""
        ' Each row follows the same steps: set the three cells, build a ListViewItem from arr, and
        ' add it. The order of these rows is the order shown to the user.
        arr(0) = "Bill By Bill"
        arr(1) = billByBill
        arr(2) = ConfAcctVij.BillByBill
        Dim lvi As ListViewItem
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Bill By Bill Ref. Group"
        arr(1) = EnableGrpRef
        ' The bill-by-bill sub-settings live in the nested udtAccountBillByBillConfigDet value,
        ' not directly on ConfAcctVij.
        arr(2) = ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Bill By Bill Narration"
        arr(1) = BillByBillRefNarration
        arr(2) = ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Credit Limit"
        arr(1) = CreditLimits
        arr(2) = ConfAcctVij.CreditLimit
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Salesman/Broker"
        arr(1) = Brokers
        arr(2) = ConfAcctVij.SalesManBroker
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Multi Currency"
        arr(1) = MultiCurrency
        arr(2) = ConfAcctVij.MultiCurrency
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "PDC"
        arr(1) = EnablePDC
        arr(2) = ConfAcctVij.PostDated
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Bank Reconcilation"
        arr(1) = BankReconciliation
        arr(2) = ConfAcctVij.BankReconcilation
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Company Act Deprecition"
        arr(1) = CompDep
        arr(2) = ConfAcctVij.CompanyActDeprecition
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        ' Source here is the combined Budgets value computed above, not the raw Budgets element,
        ' so it lines up with the single ConfAcctVij.Budgets flag.
        arr(0) = "Budget/Target"
        arr(1) = Budgets
        arr(2) = ConfAcctVij.Budgets
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
        arr(0) = "Cost Center"
        arr(1) = CostCentres
        arr(2) = ConfAcctVij.CostCentres
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)
    End Sub
    ''' <summary>
    ''' Copies the file's account flags into ConfAcctVij and then writes them to the Configuration2
    ''' row selected by MasterCode 1 and MasterType 1. It reads the file exactly as
    ''' AccConfiguration2 does, so the same elements must be present.
    ''' </summary>
    Private Sub AccConfiguration()
        Dim XmlD As New Xml.XmlDocument
        Dim XmlDList As Xml.XmlNodeList
        Dim File As New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim billByBill As String = ""
        Dim CreditLimits As String = ""
        Dim Brokers As String = ""
        Dim Targets As String = ""
        Dim BillByBillRefNarration As String = ""
        Dim CostCentres As String = ""
        Dim EnforceFullAmt As String = ""
        Dim MultiCurrency As String = ""
        Dim EnablePDC As String = ""
        Dim BankReconciliation As String = ""
        Dim CompDep As String = ""
        Dim Budgets As String = ""
        Dim EnableGrpRef As String = ""
        Dim ShowPendingRef As String = ""
        Try
            XmlD.Load(File)
        Finally
            File.Close()
        End Try
        XmlDList = XmlD.GetElementsByTagName("Config")
        For Each XN As Xml.XmlNode In XmlDList
            billByBill = XN.SelectSingleNode("BillByBill").InnerText
            CreditLimits = XN.SelectSingleNode("CreditLimits").InnerText
            Brokers = XN.SelectSingleNode("Brokers").InnerText
            MultiCurrency = XN.SelectSingleNode("MultiCurrency").InnerText
            EnablePDC = XN.SelectSingleNode("EnablePDC").InnerText
            BankReconciliation = XN.SelectSingleNode("BankReconciliation").InnerText
            CompDep = XN.SelectSingleNode("CompDep").InnerText
            Budgets = XN.SelectSingleNode("Budgets").InnerText
            Targets = XN.SelectSingleNode("Targets").InnerText
            CostCentres = XN.SelectSingleNode("CostCentres").InnerText
            EnableGrpRef = XN.SelectSingleNode("BillByBillRefGroup").InnerText
            EnforceFullAmt = XN.SelectSingleNode("EnableFullAdjustment").InnerText
            ShowPendingRef = XN.SelectSingleNode("ShowPendRefsTillDate").InnerText
            BillByBillRefNarration = XN.SelectSingleNode("BillByBillRefNarration").InnerText
        Next
        ' Each flag changes only when the text is exactly "True" or "False". Any other text, such
        ' as "1", "yes" or "", leaves the held value as it was. Example: a file with CreditLimits
        ' "1" keeps whatever ConfAcctVij.CreditLimit already held.
        If billByBill = "False" Then ConfAcctVij.BillByBill = False
        If billByBill = "True" Then ConfAcctVij.BillByBill = True
        If CreditLimits = "False" Then ConfAcctVij.CreditLimit = False
        If CreditLimits = "True" Then ConfAcctVij.CreditLimit = True
        If Brokers = "False" Then ConfAcctVij.SalesManBroker = False
        If Brokers = "True" Then ConfAcctVij.SalesManBroker = True
        If MultiCurrency = "False" Then ConfAcctVij.MultiCurrency = False
        If MultiCurrency = "True" Then ConfAcctVij.MultiCurrency = True
        If EnablePDC = "False" Then ConfAcctVij.PostDated = False
        If EnablePDC = "True" Then ConfAcctVij.PostDated = True
        If BankReconciliation = "False" Then ConfAcctVij.BankReconcilation = False
        If BankReconciliation = "True" Then ConfAcctVij.BankReconcilation = True
        ' Budgets is set to True first and cleared only when both Budgets and Targets are exactly
        ' "False". Unlike the other flags, an unrecognised value therefore forces True rather than
        ' keeping the old setting. Example: Budgets "" and Targets "" give True.
        ConfAcctVij.Budgets = True
        If Budgets = "False" And Targets = "False" Then ConfAcctVij.Budgets = False
        If CostCentres = "False" Then ConfAcctVij.CostCentres = False
        If CostCentres = "True" Then ConfAcctVij.CostCentres = True
        If CompDep = "False" Then ConfAcctVij.CompanyActDeprecition = False
        If CompDep = "True" Then ConfAcctVij.CompanyActDeprecition = True
        If EnableGrpRef = "False" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = False
        If EnableGrpRef = "True" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef = True
        If EnforceFullAmt = "False" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt = False
        If EnforceFullAmt = "True" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt = True
        If ShowPendingRef = "False" Then ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef = False
        If ShowPendingRef = "True" Then ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef = True
        If BillByBillRefNarration = "False" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = False
        If BillByBillRefNarration = "True" Then ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration = True
        ' The UPDATE is built by concatenation. Each Boolean becomes the text "True" or "False",
        ' so the finished statement reads like " Update Configuration2 set B1 = True,B2 =
        ' False,... where MasterCode = 1 and MasterType = 1 ".
        Dim sqlQuery As String
        sqlQuery = ""
        sqlQuery = " Update Configuration2 set "
        sqlQuery = sqlQuery & "B1 = " & ConfAcctVij.BillByBill & ""
        sqlQuery = sqlQuery & ",B2 = " & ConfAcctVij.CreditLimit & ""
        sqlQuery = sqlQuery & ",B3 = " & ConfAcctVij.SalesManBroker & ""
        sqlQuery = sqlQuery & ",B5 =  " & ConfAcctVij.MultiCurrency & ""
        sqlQuery = sqlQuery & ",B11 = " & ConfAcctVij.PostDated & ""
        sqlQuery = sqlQuery & ",B12 = " & ConfAcctVij.BankReconcilation & ""
        sqlQuery = sqlQuery & ",B18 = " & ConfAcctVij.Budgets & ""
        sqlQuery = sqlQuery & ",B19 = " & ConfAcctVij.CostCentres & ""
        sqlQuery = sqlQuery & ",B23 = " & ConfAcctVij.CompanyActDeprecition & ""
        ' The four bill-by-bill sub-settings go to B27 through B30, in the same order they were
        ' set above.
        sqlQuery = sqlQuery & ",B27 = " & ConfAcctVij.udtAccountBillByBillConfigDet.EnableGrpRef & ""
        sqlQuery = sqlQuery & ",B28 = " & ConfAcctVij.udtAccountBillByBillConfigDet.EnforceFullAmt & ""
        sqlQuery = sqlQuery & ",B29 = " & ConfAcctVij.udtAccountBillByBillConfigDet.ShowPendingRef & ""
        sqlQuery = sqlQuery & ",B30 = " & ConfAcctVij.udtAccountBillByBillConfigDet.EnableBillRefNarration & ""
        sqlQuery = sqlQuery & " where MasterCode = 1 and MasterType = 1 "
        ' The finished statement is handed to C_EQ.RunSqlQueryExecute with the same trailing
        ' arguments (1, 0, "") that every write in this form uses.
        C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")
    End Sub
    'Function For ItemConfiguration2
    Private Sub ItemConfiguration2()

        ' Reads the item settings from the file and lists them beside ConfInventoryVij without
        ' writing anything. importXmlXlsResponse is reset to 0 before reading, as
        ' ItemConfiguration does. Unlike the account path, each element is looked up before its
        ' InnerText is read, so a missing element keeps the default declared below.
        importXmlXlsResponse = 0
        Dim XmlD As New Xml.XmlDocument
        Dim XmlDList As Xml.XmlNodeList
        ' As in the account path, the read-only stream is closed in Finally whether or not
        ' XmlD.Load succeeds.
        Dim File As New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim EnableBatch As String = ""
        Dim MaintainMRPWithBatch As String = ""
        Dim MaintainSalesPriceBatch As String = ""
        Dim BatchMfgDateFormat As String = ""
        Dim BatchExpDateFormat As String = ""
        Dim QtyDecimal As String = ""
        Dim MultiGodown As String = ""
        Dim MCAtItemLevel As String = ""
        Dim EnableMRPWiseStock As String = ""
        Dim EnableFreeQty As String = ""
        Dim EnableSerialNo As String = ""
        Dim EnableSerialNoMRP As String = ""
        Dim EnableSerialNoSalesPrice As String = ""
        Dim SerialNoImage As String = ""
        Dim SerialNoImagePath As String = ""
        Dim IsAltUnit As String = ""
        Dim IsAltUnitDesc As String = ""
        Dim MaintainAltUnitDesc As String = ""
        Dim NoOfParameter As String = ""
        Dim Parameter1 As String = ""
        Dim Parameter2 As String = ""
        Dim Parameter3 As String = ""
        Dim MaintainMRPWithParam As String = ""
        Dim MaintainSalesPriceWithParam As String = ""
        Dim EnableParamBCNGeneration As String = ""
        Dim ItemSNWarranty As String = ""
        ' Each parameter starts with a max-char default of "10" and a type of "1". Those values
        ' are shown when no ParamConfig element matches that parameter's caption or the matching
        ' element lacks the child. Example: a caption with no ParamConfig shows max char 10 and
        ' type Open.
        Dim Parameter1ParaMaxChar As String = "10"
        Dim Parameter1Type As String = "1"
        Dim Parameter1Val As String = ""
        Dim Parameter2ParaMaxChar As String = "10"
        Dim Parameter2Type As String = "1"
        Dim Parameter2Val As String = ""
        Dim Parameter3ParaMaxChar As String = "10"
        Dim Parameter3Type As String = "1"
        Dim Parameter3Val As String = ""
        Dim DescLines As String = ""
        Dim EnableMultiParamStock As String = ""
        Dim ConfigDescDetail As GlobalConstant.MasterDetails
        Dim ConfigDescDetail2 As GlobalConstant.MasterDetails
        Try
            XmlD.Load(File)
        Finally
            File.Close()
        End Try
        XmlDList = XmlD.GetElementsByTagName("Config")
        For Each XN As Xml.XmlNode In XmlDList
            ' Each element is read only if SelectSingleNode found it. When several Config elements
            ' exist, a later one overwrites only the values it actually contains.
            If IsNothing(XN.SelectSingleNode("BatchByBatch")) = False Then
                EnableBatch = XN.SelectSingleNode("BatchByBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithBatch")) = False Then
                MaintainMRPWithBatch = XN.SelectSingleNode("MaintainMRPWithBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithBatch")) = False Then
                MaintainSalesPriceBatch = XN.SelectSingleNode("MaintainSalesPriceWithBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("BatchMfgDateFormat")) = False Then
                BatchMfgDateFormat = XN.SelectSingleNode("BatchMfgDateFormat").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("BatchExpDateFormat")) = False Then
                BatchExpDateFormat = XN.SelectSingleNode("BatchExpDateFormat").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("AlternateUnit")) = False Then
                IsAltUnit = XN.SelectSingleNode("AlternateUnit").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("QtyDecimal")) = False Then
                QtyDecimal = XN.SelectSingleNode("QtyDecimal").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MultiGodown")) = False Then
                MultiGodown = XN.SelectSingleNode("MultiGodown").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MCAtItemLevel")) = False Then
                MCAtItemLevel = XN.SelectSingleNode("MCAtItemLevel").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableMRPWiseStock")) = False Then
                EnableMRPWiseStock = XN.SelectSingleNode("EnableMRPWiseStock").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableFreeQty")) = False Then
                EnableFreeQty = XN.SelectSingleNode("EnableFreeQty").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableSerialNoTracking")) = False Then
                EnableSerialNo = XN.SelectSingleNode("EnableSerialNoTracking").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithSrNo")) = False Then
                EnableSerialNoMRP = XN.SelectSingleNode("MaintainMRPWithSrNo").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithSrNo")) = False Then
                EnableSerialNoSalesPrice = XN.SelectSingleNode("MaintainSalesPriceWithSrNo").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSerialNoImage")) = False Then
                SerialNoImage = XN.SelectSingleNode("MaintainSerialNoImage").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("SerialNoImagePath")) = False Then
                SerialNoImagePath = XN.SelectSingleNode("SerialNoImagePath").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainItemSNAltUnitAlso")) = False Then
                IsAltUnitDesc = XN.SelectSingleNode("MaintainItemSNAltUnitAlso").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainItemSerialNoDescAlso")) = False Then
                MaintainAltUnitDesc = XN.SelectSingleNode("MaintainItemSerialNoDescAlso").InnerText
            End If
            ' Here DescLines defaults to "", so a file without ItemSNDescLines shows an empty
            ' Source cell. ItemConfiguration starts it at "1" instead.
            If IsNothing(XN.SelectSingleNode("ItemSNDescLines")) = False Then
                DescLines = XN.SelectSingleNode("ItemSNDescLines").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("ItemSNWarranty")) = False Then
                ItemSNWarranty = XN.SelectSingleNode("ItemSNWarranty").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableMultiParamStock")) = False Then
                EnableMultiParamStock = XN.SelectSingleNode("EnableMultiParamStock").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("NoOfStockParam")) = False Then
                NoOfParameter = XN.SelectSingleNode("NoOfStockParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter1")) = False Then
                Parameter1 = XN.SelectSingleNode("Parameter1").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter2")) = False Then
                Parameter2 = XN.SelectSingleNode("Parameter2").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter3")) = False Then
                Parameter3 = XN.SelectSingleNode("Parameter3").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithParam")) = False Then
                MaintainMRPWithParam = XN.SelectSingleNode("MaintainMRPWithParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithParam")) = False Then
                MaintainSalesPriceWithParam = XN.SelectSingleNode("MaintainSalesPriceWithParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableParamBCNGeneration")) = False Then
                EnableParamBCNGeneration = XN.SelectSingleNode("EnableParamBCNGeneration").InnerText
            End If
        Next

        ' A second pass over the same Config elements finds ParamStockConfig children, then
        ' ParamConfig elements inside them, and matches each by ParamName against the three
        ' captions read above. Every ParamConfig reached must contain ParamName, since its
        ' InnerText is read without a check.
        For InXN = 0 To XmlDList.Count - 1
            For Each XNX As Xml.XmlNode In XmlDList(InXN).SelectNodes("ParamStockConfig")
                For Each XN As Xml.XmlNode In XNX.SelectNodes("ParamConfig")
                    ' The If/ElseIf chain gives Parameter1 priority. A ParamConfig whose name
                    ' equals both Parameter1 and Parameter2 updates only Parameter1. A caption
                    ' left at "" matches a ParamConfig with an empty ParamName. A later matching
                    ' ParamConfig overwrites values taken from an earlier one.
                    If Parameter1 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter1ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter1Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter1Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    ElseIf Parameter2 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter2ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter2Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter2Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    ElseIf Parameter3 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter3ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter3Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter3Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    End If
                Next
            Next
        Next

        ' The list is rebuilt from scratch so the redisplay after a save replaces the earlier
        ' rows.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Feature", 250, HorizontalAlignment.Left)
        MastList.Columns.Add("Source", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Target", 100, HorizontalAlignment.Left)

        Dim arr(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        arr(0) = ""
        arr(1) = ""
        arr(2) = ""
        ' Target cells show ConfInventoryVij values as their text form. Booleans read "True" or
        ' "False", and numbers read as digits.
        arr(0) = "Enable Batch"
        arr(1) = EnableBatch
        arr(2) = ConfInventoryVij.EnableBatch
        Dim lvi As ListViewItem
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Batch MRP"
        arr(1) = MaintainMRPWithBatch
        arr(2) = ConfInventoryVij.udtInvBatchDet.MaintainMRP
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Batch Sales Price"
        arr(1) = MaintainSalesPriceBatch
        arr(2) = ConfInventoryVij.udtInvBatchDet.MaintainSalePrice
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Batch Mfg. Date Format"
        ' Source and target share the codes 0, 1 and 2 for the date format. A source value outside
        ' 0 to 2 is shown as it is.
        arr(1) = BatchMfgDateFormat
        If BatchMfgDateFormat = "0" Then
            arr(1) = "Full Date Format"
        End If
        If BatchMfgDateFormat = "1" Then
            arr(1) = "Month Year Format"
        End If
        If BatchMfgDateFormat = "2" Then
            arr(1) = "Not Required"
        End If

        ' A stored type outside 0 to 2 leaves arr(2) with the previous row's text.
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0 Then
            arr(2) = "Full Date Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1 Then
            arr(2) = "Month Year Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 2 Then
            arr(2) = "Not Required"
        End If
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Uses the same code-to-text mapping as the manufacturing row. Here a stored
        ' ExpiryDateType outside 0 to 2 would carry over the Mfg. row's Target text, because
        ' arr(2) is not reset between rows.
        arr(0) = "Batch Exp. Date Format"
        arr(1) = BatchExpDateFormat
        If BatchExpDateFormat = "0" Then
            arr(1) = "Full Date Format"
        End If
        If BatchExpDateFormat = "1" Then
            arr(1) = "Month Year Format"
        End If
        If BatchExpDateFormat = "2" Then
            arr(1) = "Not Required"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0 Then
            arr(2) = "Full Date Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1 Then
            arr(2) = "Month Year Format"
        End If
        If ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 2 Then
            arr(2) = "Not Required"
        End If
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' The file's serial-number tracking flag is compared with SerialNoWiseDetails. The
        ' serial-number sub-settings that follow come from udtInvSerialNoDet.
        arr(0) = "Enable Serial No."
        arr(1) = EnableSerialNo
        arr(2) = ConfInventoryVij.SerialNoWiseDetails
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Serial No. MRP"
        arr(1) = EnableSerialNoMRP
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainMRP
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Serial No. Sales Price"
        arr(1) = EnableSerialNoSalesPrice
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' IsAltUnitDesc holds the MaintainItemSNAltUnitAlso element and is compared with
        ' MaintainAltSubQty. The next row's MaintainAltUnitDesc holds MaintainItemSerialNoDescAlso
        ' and is compared with MaintainDescription.
        arr(0) = "Serial No Alt. Unit"
        arr(1) = IsAltUnitDesc
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Serial No. Desc."
        arr(1) = MaintainAltUnitDesc
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainDescription
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Source is the raw ItemSNDescLines text, and Target is the held DescriptionNumber shown
        ' as digits. For example, "3" against 3 look the same.
        arr(0) = "Serial No. Desc. Lines"
        arr(1) = DescLines
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Serial No. Image"
        arr(1) = SerialNoImage
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainImage
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' The image path is text on both sides, compared as written.
        arr(0) = "Serial No. Image Path"
        arr(1) = SerialNoImagePath
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Serial No. Warranty"
        arr(1) = ItemSNWarranty
        arr(2) = ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Enable Parameter"
        arr(1) = EnableMultiParamStock
        arr(2) = ConfInventoryVij.ParameterDetails
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)


        ' NoOfParameter is shown exactly as the file gives it. ItemConfiguration later converts it
        ' with Val, so what is stored can differ from what is shown here, e.g. "3 " is stored as
        ' 3.
        arr(0) = "No. Of Parameter"
        arr(1) = NoOfParameter
        arr(2) = ConfInventoryVij.udtInvParameterDet.NumberofParameter
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)


        arr(0) = "Parameter 1"
        arr(1) = Parameter1
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Max char shows the matched ParamConfig value or the "10" default, against the held
        ' ParaMaxChr1.
        arr(0) = "Parameter1 Max. Char"
        arr(1) = Parameter1ParaMaxChar
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Parameter 1 Type"
        ' Source type 1/2 and target Predefine 0/1 both show as Open/Predefine. For example, a
        ' source type of 2 and a target Predefine of 1 display the same word. A source value other
        ' than 1 or 2 is shown as it is.
        arr(1) = Parameter1Type
        ' Parameter1Type is a String compared with the number 1, so VB converts it to a number
        ' first. A ParamType of "2" becomes 2 and shows Predefine, while non-numeric text raises
        ' an InvalidCastException here.
        If Parameter1Type = 1 Then
            arr(1) = "Open"
        End If
        If Parameter1Type = 2 Then
            arr(1) = "Predefine"
        End If
        ' On the target side a Predefine1 other than 0 or 1 leaves arr(2) with the previous row's
        ' Target text, the held ParaMaxChr1.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then
            arr(2) = "Open"
        End If
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then
            arr(2) = "Predefine"
        End If
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)


        arr(0) = "Parameter 2"
        arr(1) = Parameter2
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Parameter 2 Max. Char"
        arr(1) = Parameter2ParaMaxChar
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Same mapping as Parameter 1 Type, using Parameter2Type and Predefine2. A value outside
        ' the mapped ones leaves the previous row's cell text in place.
        arr(0) = "Parameter 2 Type"
        arr(1) = Parameter2Type
        If Parameter2Type = 1 Then
            arr(1) = "Open"
        End If
        If Parameter2Type = 2 Then
            arr(1) = "Predefine"
        End If
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then
            arr(2) = "Open"
        End If
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then
            arr(2) = "Predefine"
        End If
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Parameter 3"
        arr(1) = Parameter3
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Parameter 3 Max. Char"
        arr(1) = Parameter3ParaMaxChar
        arr(2) = ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Same mapping again, for the third parameter, with Predefine3 on the target side.
        arr(0) = "Parameter 3 Type"
        arr(1) = Parameter3Type
        If Parameter3Type = 1 Then

            arr(1) = "Open"
        End If
        If Parameter3Type = 2 Then
            arr(1) = "Predefine"
        End If
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then
            arr(2) = "Open"
        End If
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then
            arr(2) = "Predefine"
        End If
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Parameter-level MRP, sales price and barcode flags come from udtInvParameterDet.
        ' ItemConfiguration writes each of these from its own XML element.
        arr(0) = "Parameter MRP"
        arr(1) = MaintainMRPWithParam
        arr(2) = ConfInventoryVij.udtInvParameterDet.MaintainMRP
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Parameter Sales Price"
        arr(1) = MaintainSalesPriceWithParam
        arr(2) = ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Param UBC/Barcode Generation"
        arr(1) = EnableParamBCNGeneration
        arr(2) = ConfInventoryVij.udtInvParameterDet.MaintainBarcode
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' The remaining rows cover top-level inventory flags and the multi-godown sub-setting held
        ' in udtInvMultiGodownDet.
        arr(0) = "Alternate Unit"
        arr(1) = IsAltUnit
        arr(2) = ConfInventoryVij.AltUnit
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        ' Source QtyDecimal is raw text here. On save it goes through CInt, so the stored number
        ' can differ, e.g. "2.5" is stored as 2 under VB's round-half-to-even rule.
        arr(0) = "Qty. Decimal"
        arr(1) = QtyDecimal
        arr(2) = ConfInventoryVij.QtyDecimal
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Multi Godown"
        arr(1) = MultiGodown
        arr(2) = ConfInventoryVij.EnableMultiGodown
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "MC At Item Level"
        arr(1) = MCAtItemLevel
        arr(2) = ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Enable MRP"
        arr(1) = EnableMRPWiseStock
        arr(2) = ConfInventoryVij.MRPWiseDetails
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

        arr(0) = "Enable Free Qty"
        arr(1) = EnableFreeQty
        arr(2) = ConfInventoryVij.EnableFreeQtyinVch
        lvi = New ListViewItem(arr)
        MastList.Items.Add(lvi)

    End Sub
    ''' <summary>
    ''' Reads the file exactly as ItemConfiguration2 does, copies the values into ConfInventoryVij,
    ''' and then writes them. The writes are three Configuration2 updates, one ParameterConfig
    ''' update or insert, and PreDefineParameter inserts for new parameter values. The
    ''' ConfigDescription rows for type 2 are rebuilt last.
    ''' </summary>
    Private Sub ItemConfiguration()

        importXmlXlsResponse = 0
        Dim XmlD As New Xml.XmlDocument
        Dim XmlDList As Xml.XmlNodeList
        Dim File As New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
        Dim EnableBatch As String = ""
        Dim MaintainMRPWithBatch As String = ""
        Dim MaintainSalesPriceBatch As String = ""
        Dim BatchMfgDateFormat As String = ""
        Dim BatchExpDateFormat As String = ""
        Dim QtyDecimal As String = ""
        Dim MultiGodown As String = ""
        Dim MCAtItemLevel As String = ""
        Dim EnableMRPWiseStock As String = ""
        Dim EnableFreeQty As String = ""
        Dim EnableSerialNo As String = ""
        Dim EnableSerialNoMRP As String = ""
        Dim EnableSerialNoSalesPrice As String = ""
        Dim SerialNoImage As String = ""
        Dim SerialNoImagePath As String = ""
        Dim IsAltUnit As String = ""
        Dim IsAltUnitDesc As String = ""
        Dim MaintainAltUnitDesc As String = ""
        Dim NoOfParameter As String = ""
        Dim Parameter1 As String = ""
        Dim Parameter2 As String = ""
        Dim Parameter3 As String = ""
        Dim MaintainMRPWithParam As String = ""
        Dim MaintainSalesPriceWithParam As String = ""
        Dim EnableParamBCNGeneration As String = ""
        Dim ItemSNWarranty As String = ""
        Dim Parameter1ParaMaxChar As String = "10"
        Dim Parameter1Type As String = "1"
        Dim Parameter1Val As String = ""
        Dim Parameter2ParaMaxChar As String = "10"
        Dim Parameter2Type As String = "1"
        Dim Parameter2Val As String = ""
        Dim Parameter3ParaMaxChar As String = "10"
        Dim Parameter3Type As String = "1"
        Dim Parameter3Val As String = ""
        ' DescLines starts at "1" here, so a file without ItemSNDescLines still converts cleanly
        ' and produces one description row, Desc1, at the end of this method.
        Dim DescLines As String = "1"
        Dim strConfActivity As String
        Dim ConfigDescReq As String
        Dim DescMasterType As String
        Dim DescMasterCode As String
        Dim DescMasterCode2 As String
        Dim DescFlag As String
        Dim EnableMultiParamStock As String = ""
        Dim ConfigDescDetail As GlobalConstant.MasterDetails
        Dim ConfigDescDetail2 As GlobalConstant.MasterDetails

        Try
            XmlD.Load(File)
        Finally
            File.Close()
        End Try
        XmlDList = XmlD.GetElementsByTagName("Config")
        For Each XN As Xml.XmlNode In XmlDList
            ' As in ItemConfiguration2, a missing element is tolerated: its value keeps the
            ' default declared above.
            If IsNothing(XN.SelectSingleNode("BatchByBatch")) = False Then
                EnableBatch = XN.SelectSingleNode("BatchByBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithBatch")) = False Then
                MaintainMRPWithBatch = XN.SelectSingleNode("MaintainMRPWithBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithBatch")) = False Then
                MaintainSalesPriceBatch = XN.SelectSingleNode("MaintainSalesPriceWithBatch").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("BatchMfgDateFormat")) = False Then
                BatchMfgDateFormat = XN.SelectSingleNode("BatchMfgDateFormat").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("BatchExpDateFormat")) = False Then
                BatchExpDateFormat = XN.SelectSingleNode("BatchExpDateFormat").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("AlternateUnit")) = False Then
                IsAltUnit = XN.SelectSingleNode("AlternateUnit").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("QtyDecimal")) = False Then
                QtyDecimal = XN.SelectSingleNode("QtyDecimal").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MultiGodown")) = False Then
                MultiGodown = XN.SelectSingleNode("MultiGodown").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MCAtItemLevel")) = False Then
                MCAtItemLevel = XN.SelectSingleNode("MCAtItemLevel").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableMRPWiseStock")) = False Then
                EnableMRPWiseStock = XN.SelectSingleNode("EnableMRPWiseStock").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableFreeQty")) = False Then
                EnableFreeQty = XN.SelectSingleNode("EnableFreeQty").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableSerialNoTracking")) = False Then
                EnableSerialNo = XN.SelectSingleNode("EnableSerialNoTracking").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithSrNo")) = False Then
                EnableSerialNoMRP = XN.SelectSingleNode("MaintainMRPWithSrNo").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithSrNo")) = False Then
                EnableSerialNoSalesPrice = XN.SelectSingleNode("MaintainSalesPriceWithSrNo").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSerialNoImage")) = False Then
                SerialNoImage = XN.SelectSingleNode("MaintainSerialNoImage").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("SerialNoImagePath")) = False Then
                SerialNoImagePath = XN.SelectSingleNode("SerialNoImagePath").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainItemSNAltUnitAlso")) = False Then
                IsAltUnitDesc = XN.SelectSingleNode("MaintainItemSNAltUnitAlso").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainItemSerialNoDescAlso")) = False Then
                MaintainAltUnitDesc = XN.SelectSingleNode("MaintainItemSerialNoDescAlso").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("ItemSNDescLines")) = False Then
                DescLines = XN.SelectSingleNode("ItemSNDescLines").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("ItemSNWarranty")) = False Then
                ItemSNWarranty = XN.SelectSingleNode("ItemSNWarranty").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableMultiParamStock")) = False Then
                EnableMultiParamStock = XN.SelectSingleNode("EnableMultiParamStock").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("NoOfStockParam")) = False Then
                NoOfParameter = XN.SelectSingleNode("NoOfStockParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter1")) = False Then
                Parameter1 = XN.SelectSingleNode("Parameter1").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter2")) = False Then
                Parameter2 = XN.SelectSingleNode("Parameter2").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("Parameter3")) = False Then
                Parameter3 = XN.SelectSingleNode("Parameter3").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainMRPWithParam")) = False Then
                MaintainMRPWithParam = XN.SelectSingleNode("MaintainMRPWithParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("MaintainSalesPriceWithParam")) = False Then
                MaintainSalesPriceWithParam = XN.SelectSingleNode("MaintainSalesPriceWithParam").InnerText
            End If
            If IsNothing(XN.SelectSingleNode("EnableParamBCNGeneration")) = False Then
                EnableParamBCNGeneration = XN.SelectSingleNode("EnableParamBCNGeneration").InnerText
            End If
        Next

        ' Same caption-matching pass as in ItemConfiguration2. Parameter1 takes priority, later
        ' matches overwrite earlier ones, and ParamName must be present in every ParamConfig.
        For InXN = 0 To XmlDList.Count - 1
            For Each XNX As Xml.XmlNode In XmlDList(InXN).SelectNodes("ParamStockConfig")
                For Each XN As Xml.XmlNode In XNX.SelectNodes("ParamConfig")
                    If Parameter1 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter1ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter1Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter1Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    ElseIf Parameter2 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter2ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter2Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter2Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    ElseIf Parameter3 = XN.SelectSingleNode("ParamName").InnerText Then
                        If IsNothing(XN.SelectSingleNode("ParamMaxChar")) = False Then
                            Parameter3ParaMaxChar = XN.SelectSingleNode("ParamMaxChar").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamType")) = False Then
                            Parameter3Type = XN.SelectSingleNode("ParamType").InnerText
                        End If
                        If IsNothing(XN.SelectSingleNode("ParamVal")) = False Then
                            Parameter3Val = XN.SelectSingleNode("ParamVal").InnerText
                        End If
                    End If
                Next
            Next
        Next

        ' Flags change only on exact "True" or "False" text, and date types only on "0", "1" or
        ' "2". Any other value keeps what ConfInventoryVij already held. Example:
        ' BatchExpDateFormat "3" leaves ExpiryDateType unchanged.
        If EnableBatch = "False" Then ConfInventoryVij.EnableBatch = False
        If EnableBatch = "True" Then ConfInventoryVij.EnableBatch = True
        If BatchMfgDateFormat = "0" Then ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 0
        If BatchMfgDateFormat = "1" Then ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 1
        If BatchMfgDateFormat = "2" Then ConfInventoryVij.udtInvBatchDet.ManufatureDateType = 2
        If BatchExpDateFormat = "0" Then ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 0
        If BatchExpDateFormat = "1" Then ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 1
        If BatchExpDateFormat = "2" Then ConfInventoryVij.udtInvBatchDet.ExpiryDateType = 2
        If IsAltUnit = "False" Then ConfInventoryVij.AltUnit = False
        If IsAltUnit = "True" Then ConfInventoryVij.AltUnit = True
        ' CInt needs numeric text. The default "" (no QtyDecimal element) raises an
        ' InvalidCastException, and fractional text is rounded half-to-even, so "2.5" gives 2 and
        ' "3.5" gives 4.
        ConfInventoryVij.QtyDecimal = CInt(QtyDecimal)
        If MultiGodown = "False" Then ConfInventoryVij.EnableMultiGodown = False
        If MultiGodown = "True" Then ConfInventoryVij.EnableMultiGodown = True
        If EnableMRPWiseStock = "False" Then ConfInventoryVij.MRPWiseDetails = False
        If EnableMRPWiseStock = "True" Then ConfInventoryVij.MRPWiseDetails = True
        If EnableFreeQty = "False" Then ConfInventoryVij.EnableFreeQtyinVch = False
        If EnableFreeQty = "True" Then ConfInventoryVij.EnableFreeQtyinVch = True
        If EnableSerialNo = "False" Then ConfInventoryVij.SerialNoWiseDetails = False
        If EnableSerialNo = "True" Then ConfInventoryVij.SerialNoWiseDetails = True
        ' Unlike the flags, the image path is always overwritten, even with "" when the element is
        ' missing.
        ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath = SerialNoImagePath
        ' The same CInt rule applies to DescLines. The "1" default keeps a file without
        ' ItemSNDescLines from failing here.
        ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber = CInt(DescLines)
        If EnableMultiParamStock = "False" Then ConfInventoryVij.ParameterDetails = False
        If EnableMultiParamStock = "True" Then ConfInventoryVij.ParameterDetails = True
        ' Val is more forgiving than CInt: it reads leading digits and gives 0 for "". Example: ""
        ' gives 0 and "3x" gives 3.
        ConfInventoryVij.udtInvParameterDet.NumberofParameter = Val(NoOfParameter)
        If MCAtItemLevel = "False" Then ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = False
        If MCAtItemLevel = "True" Then ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC = True
        If MaintainMRPWithBatch = "False" Then ConfInventoryVij.udtInvBatchDet.MaintainMRP = False
        If MaintainMRPWithBatch = "True" Then ConfInventoryVij.udtInvBatchDet.MaintainMRP = True
        ' One file value drives two settings. MaintainSalesPriceWithBatch sets both
        ' MaintainRowWiseAmt and MaintainSalePrice, and below MaintainSalesPriceWithParam likewise
        ' sets both MaintainRowWisePriceAmt and MaintainSalesPrice.
        If MaintainSalesPriceBatch = "False" Then ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = False
        If MaintainSalesPriceBatch = "True" Then ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt = True
        If MaintainSalesPriceBatch = "False" Then ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = False
        If MaintainSalesPriceBatch = "True" Then ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True
        If MaintainSalesPriceWithParam = "False" Then ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = False
        If MaintainSalesPriceWithParam = "True" Then ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True
        If MaintainSalesPriceWithParam = "False" Then ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = False
        If MaintainSalesPriceWithParam = "True" Then ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True
        If MaintainMRPWithParam = "False" Then ConfInventoryVij.udtInvParameterDet.MaintainMRP = False
        If MaintainMRPWithParam = "True" Then ConfInventoryVij.udtInvParameterDet.MaintainMRP = True
        If EnableParamBCNGeneration = "False" Then ConfInventoryVij.udtInvParameterDet.MaintainBarcode = False
        If EnableParamBCNGeneration = "True" Then ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True


        If EnableSerialNoSalesPrice = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = False
        If EnableSerialNoSalesPrice = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True
        If EnableSerialNoMRP = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainMRP = False
        If EnableSerialNoMRP = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainMRP = True
        If IsAltUnitDesc = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty = False
        If IsAltUnitDesc = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty = True
        If MaintainAltUnitDesc = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainDescription = False
        If MaintainAltUnitDesc = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainDescription = True
        If ItemSNWarranty = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty = False
        If ItemSNWarranty = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty = True
        If SerialNoImage = "False" Then ConfInventoryVij.udtInvSerialNoDet.MaintainImage = False
        If SerialNoImage = "True" Then ConfInventoryVij.udtInvSerialNoDet.MaintainImage = True

        ' Captions are always overwritten, so a file that lacks Parameter2 clears that caption to
        ' "".
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1 = Parameter1
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2 = Parameter2
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3 = Parameter3
        ' Max-char values go through CInt. A matched ParamMaxChar must be numeric text, while an
        ' unmatched parameter uses the "10" default.
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 = CInt(Parameter1ParaMaxChar)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 = CInt(Parameter2ParaMaxChar)
        ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 = CInt(Parameter3ParaMaxChar)

        ' File type 1 is stored as Predefine 0 and type 2 as Predefine 1, the same pairing the
        ' display shows as Open and Predefine. Any other type leaves the held value unchanged.
        If Parameter1Type = 1 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0
        If Parameter1Type = 2 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1
        If Parameter2Type = 1 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0
        If Parameter2Type = 2 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1
        If Parameter3Type = 1 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0
        If Parameter3Type = 2 Then ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1

        ' The first update targets the Configuration2 row with MasterCode 6 and MasterType 6.
        ' Booleans are written as True or False and numbers as digits. Only T14 is quoted, with
        ' single quotes doubled, so a path a'b is written as 'a''b'.
        Dim sqlQuery As String
        sqlQuery = ""
        sqlQuery = " Update Configuration2 set "
        sqlQuery = sqlQuery & "B36 = " & ConfInventoryVij.EnableBatch & ""
        sqlQuery = sqlQuery & ",B57 = " & ConfInventoryVij.AltUnit & ""
        sqlQuery = sqlQuery & ",B1 = " & ConfInventoryVij.EnableMultiGodown & ""
        sqlQuery = sqlQuery & ",B4 = " & ConfInventoryVij.MRPWiseDetails & ""
        sqlQuery = sqlQuery & ",B15 = " & ConfInventoryVij.EnableFreeQtyinVch & ""
        sqlQuery = sqlQuery & ",B3 = " & ConfInventoryVij.SerialNoWiseDetails & ""
        sqlQuery = sqlQuery & ",B2 = " & ConfInventoryVij.ParameterDetails & ""
        sqlQuery = sqlQuery & ",V28 = " & ConfInventoryVij.udtInvBatchDet.ManufatureDateType & ""
        sqlQuery = sqlQuery & ",V29 = " & ConfInventoryVij.udtInvBatchDet.ExpiryDateType & ""
        sqlQuery = sqlQuery & ",V7 = " & ConfInventoryVij.QtyDecimal & ""
        sqlQuery = sqlQuery & ",V47 = " & ConfInventoryVij.udtInvSerialNoDet.DescriptionNumber & ""
        sqlQuery = sqlQuery & ",V25 = " & ConfInventoryVij.udtInvParameterDet.NumberofParameter & ""
        sqlQuery = sqlQuery & ",T14 = '" & Replace(ConfInventoryVij.udtInvSerialNoDet.MaintainImagePath, "'", "''") & "'"
        sqlQuery = sqlQuery & " where MasterCode = 6 and MasterType = 6 "
        C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")

        ' The second update targets MasterType 5. Column names such as B57 recur across these
        ' statements, but each statement changes only the row its where clause selects.
        sqlQuery = " Update Configuration2 set "
        sqlQuery = sqlQuery & "B57 =" & ConfInventoryVij.udtInvMultiGodownDet.EnableItemLevelMC & ""
        sqlQuery = sqlQuery & ",B85 =" & ConfInventoryVij.udtInvBatchDet.MaintainMRP & ""
        sqlQuery = sqlQuery & ",B79 =" & ConfInventoryVij.udtInvBatchDet.MaintainRowWiseAmt & ""
        sqlQuery = sqlQuery & ",B84 =" & ConfInventoryVij.udtInvBatchDet.MaintainSalePrice & ""
        sqlQuery = sqlQuery & ",B61 =" & ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt & ""
        sqlQuery = sqlQuery & ",B62 =" & ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice & ""
        sqlQuery = sqlQuery & ",B63 =" & ConfInventoryVij.udtInvParameterDet.MaintainMRP & ""
        sqlQuery = sqlQuery & ",B69 =" & ConfInventoryVij.udtInvParameterDet.MaintainBarcode & ""
        sqlQuery = sqlQuery & " where MasterCode = 6 and MasterType = 5 "
        C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")


        ' The third update targets MasterType 4 and holds the serial-number sub-settings.
        sqlQuery = " Update Configuration2 set "
        sqlQuery = sqlQuery & "B1 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice & ""
        sqlQuery = sqlQuery & ",B2 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainMRP & ""
        sqlQuery = sqlQuery & ",B3 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainAltSubQty & ""
        sqlQuery = sqlQuery & ",B4 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainDescription & ""
        sqlQuery = sqlQuery & ",B9 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainItemSerialWarranty & ""
        sqlQuery = sqlQuery & ",B15 =" & ConfInventoryVij.udtInvSerialNoDet.MaintainImage & ""
        sqlQuery = sqlQuery & " where MasterCode = 6 and MasterType = 4 "
        C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")

        ' The number of ParameterConfig rows with ItemGrpCode -1 decides between updating them and
        ' inserting one.
        Dim rstPara As New ADODB.Recordset
        rstPara.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim p As Long, bL As String, arrPare() As String, arrStock() As String, arrBcd() As String, arrImg() As String
        rstPara = C_EQ.RunSqlQueryReturn("SELECT *  FROM ParameterConfig where ItemGrpCode = " & -1 & " ", 1)
        If rstPara.RecordCount > 0 Then
            sqlQuery = " Update ParameterConfig set "
            sqlQuery = sqlQuery & "NumberOfParameter= " & ConfInventoryVij.udtInvParameterDet.NumberofParameter & ""
            sqlQuery = sqlQuery & ",P1= '" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1, "'", "''") & "'"
            sqlQuery = sqlQuery & ",P2='" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2, "'", "''") & "'"
            sqlQuery = sqlQuery & ",P3= '" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3, "'", "''") & "'"
            sqlQuery = sqlQuery & ",V1= " & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & ""
            sqlQuery = sqlQuery & ",V2=" & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & ""
            sqlQuery = sqlQuery & ",V3= " & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & ""
            sqlQuery = sqlQuery & ",V6= " & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 & ""
            sqlQuery = sqlQuery & ",V7=  " & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 & ""
            sqlQuery = sqlQuery & ",V8= " & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 & ""
            sqlQuery = sqlQuery & " where ItemGrpCode = -1 "
            C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")
        Else
            ' The insert lists its columns explicitly, in the same order and with the same quoting
            ' as the update branch.
            sqlQuery = " insert into ParameterConfig (ItemGrpCode,NumberOfParameter,P1,P2,P3,V1,V2,V3,V6,V7,V8) values (" & -1 & ", "
            sqlQuery = sqlQuery & "" & ConfInventoryVij.udtInvParameterDet.NumberofParameter & ""
            sqlQuery = sqlQuery & ",'" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1, "'", "''") & "'"
            sqlQuery = sqlQuery & ",'" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2, "'", "''") & "'"
            sqlQuery = sqlQuery & ",'" & Replace(ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3, "'", "''") & "'"
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & ""
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & ""
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & ""
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 & ""
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 & ""
            sqlQuery = sqlQuery & "," & ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 & ")"
            C_EQ.RunSqlQueryExecute(sqlQuery, 1, 0, "")
        End If
        bL = "N"


        ' A parameter value list is split into groups on "ú", and each group into fields on "ü",
        ' read three at a time as name, second field and number. Both loops stop one short of
        ' UBound, so the piece after the last separator is skipped. Example: "RedüRü5üú" gives one
        ' group, Red, R and 5.
        If Len(Trim(Parameter1Val)) > 0 Then
            arrPare = Split(Parameter1Val, "ú")
            For inArr = 0 To UBound(arrPare) - 1
                arrStock = Split(arrPare(inArr), "ü")
                For inSArr = 0 To UBound(arrStock) - 1 Step 3
                    ' The name is passed to C_MS.MasterParaName2Code with single quotes doubled. A
                    ' row is inserted only when that call returns 0, so names it already reports
                    ' are not added again.
                    If C_MS.MasterParaName2Code(arrStock(inSArr).Replace("'", "''"), 1, 0, -1) = 0 Then
                        ' The new row's first column takes its code from C_MS.ParaMaxCode, called
                        ' once per inserted row.
                        p = C_MS.ParaMaxCode()
                        ' The third field is compared with 0 after conversion to a number, so it
                        ' must be numeric. A positive value sets bL to "Y", and 0 or a negative
                        ' value sets "N". Example: "5" gives "Y".
                        If arrStock(inSArr + 2) > 0 Then bL = "Y" Else bL = "N"
                        ' Column values in order are the code, the parameter index 1, -1, the
                        ' name, the second field, the bL flag, the number, the "N" flag and 0.
                        ' CDbl parses the number with the current culture, and ToString with
                        ' InvariantCulture writes it with a "." decimal point, e.g. 2.5 as 2.5.
                        C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & p & "," & 1 & "," & -1 & ",'" & arrStock(inSArr).Replace("'", "''") & "','" & arrStock(inSArr + 1).Replace("'", "''") & "'," & GlobalConstant.MasterYesNo2TrueFalse(bL) & " ," & CDbl(arrStock(inSArr + 2)).ToString(Globalization.CultureInfo.InvariantCulture) & "," & GlobalConstant.MasterYesNo2TrueFalse("N") & ",0)", 1, 0, "")
                    End If
                Next

            Next

        End If

        ' Same parsing and insert as for the first parameter, using Parameter2Val and parameter
        ' index 2.
        If Len(Trim(Parameter2Val)) > 0 Then
            arrPare = Split(Parameter2Val, "ú")
            For inArr = 0 To UBound(arrPare) - 1
                arrBcd = Split(arrPare(inArr), "ü")
                For inSArr = 0 To UBound(arrBcd) - 1 Step 3
                    If C_MS.MasterParaName2Code(arrBcd(inSArr).Replace("'", "''"), 2, 0, -1) = 0 Then
                        p = C_MS.ParaMaxCode()
                        If arrBcd(inSArr + 2) > 0 Then bL = "Y" Else bL = "N"
                        C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & p & "," & 2 & "," & -1 & ",'" & arrBcd(inSArr).Replace("'", "''") & "','" & arrBcd(inSArr + 1).Replace("'", "''") & "'," & GlobalConstant.MasterYesNo2TrueFalse(bL) & " ," & CDbl(arrBcd(inSArr + 2)).ToString(Globalization.CultureInfo.InvariantCulture) & "," & GlobalConstant.MasterYesNo2TrueFalse("N") & ",0)", 1, 0, "")
                    End If
                Next

            Next

        End If

        ' Same again for the third parameter, using Parameter3Val and index 3.
        If Len(Trim(Parameter3Val)) > 0 Then
            arrPare = Split(Parameter3Val, "ú")
            For inArr = 0 To UBound(arrPare) - 1
                arrImg = Split(arrPare(inArr), "ü")
                For inSArr = 0 To UBound(arrImg) - 1 Step 3
                    If C_MS.MasterParaName2Code(arrImg(inSArr).Replace("'", "''"), 3, 0, -1) = 0 Then
                        p = C_MS.ParaMaxCode()
                        If arrImg(inSArr + 2) > 0 Then bL = "Y" Else bL = "N"
                        C_EQ.RunSqlQueryExecute("Insert into  PreDefineParameter VALUES (" & p & "," & 3 & "," & -1 & ",'" & arrImg(inSArr).Replace("'", "''") & "','" & arrImg(inSArr + 1).Replace("'", "''") & "'," & GlobalConstant.MasterYesNo2TrueFalse(bL) & " ," & CDbl(arrImg(inSArr + 2)).ToString(Globalization.CultureInfo.InvariantCulture) & "," & GlobalConstant.MasterYesNo2TrueFalse("N") & ",0)", 1, 0, "")
                    End If
                Next

            Next

        End If
        ' ConfigDescription rows of type 2 are deleted and then recreated, one per description
        ' line. Running the save twice therefore leaves the same rows instead of duplicates.
        strConfActivity = ""
        strConfActivity = " "
        strConfActivity = "Delete from ConfigDescription where ConfigDesType = " & 2
        C_EQ.RunSqlQueryExecute(strConfActivity, 1, 0, "")
        ' DescLines is text, converted to a number for the loop bound. "3" creates rows 1 to 3
        ' named Desc1, Desc2 and Desc3, while "0" creates none.
        For i = 0 To DescLines - 1
            ConfigDescReq = "Desc" & (i + 1)
            ' These String variables take numbers and are concatenated into the statement as
            ' digits.
            DescMasterType = 2
            DescMasterCode2 = 2
            DescMasterCode = 0
            DescFlag = GlobalConstant.MasterYesNo2TrueFalse("N")
            ' Each row holds type 2, the line number, the name DescN, 0, 2 and the "N" flag, in
            ' the table's column order, since no column list is given.
            strConfActivity = "Insert into ConfigDescription values (" & DescMasterType & "," & (i + 1) & ", '" & ConfigDescReq & "', " & DescMasterCode & ", " & DescMasterCode2 & ", " & GlobalConstant.MasterYesNo2TrueFalse("N") & ") "
            C_EQ.RunSqlQueryExecute(strConfActivity, 1, 0, "")
        Next
    End Sub
    ''' <summary>
    ''' Closes without saving. Nothing is written unless cmdSave_Click has already run.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save writes first, then reloads the held settings, then redisplays. The order matters:
    ''' calling the display method before the reload would show the old Target values. cmdSave is
    ''' disabled at the start, so neither a second click nor the Alt+S or F2 shortcut can run the
    ''' import again on this form.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If ConfigType = 1 Then
            cmdSave.Enabled = False
            AccConfiguration()
            ' The account settings loaded by C_Config.LoadConfigAccount replace ConfAcctVij, so
            ' the Target column built next shows those loaded values rather than the values just
            ' assigned.
            ConfAcctVij = C_Config.LoadConfigAccount()
            AccConfiguration2()
            ' The success message uses frmMsgOk, shown modally over this form and disposed
            ' afterwards. If any earlier step throws, this point is never reached, and cmdSave
            ' stays disabled with Button1 still hidden.
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Alert"
            frmMsgOk.lblMsg.Text = "Configuration Sucessfully Matched."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' Button1 is shown and focused so the user can close the form directly after a save.
            Button1.Visible = True
            Button1.Focus()
        Else
            ' The item path follows the same order: disable, write through ItemConfiguration,
            ' reload ConfInventoryVij through C_Config.LoadConfigInventory, and rebuild the list.
            cmdSave.Enabled = False
            ItemConfiguration()
            ConfInventoryVij = C_Config.LoadConfigInventory()
            ItemConfiguration2()
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Alert"
            frmMsgOk.lblMsg.Text = "Configuration Sucessfully Matched."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Button1.Visible = True
            Button1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shown only after a successful save. Like cmdQuit, it closes the form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
