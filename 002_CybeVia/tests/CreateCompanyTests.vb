' Drives the company creation and editing forms and a company-creation date box as the menu would,
' answering or closing their message boxes from a timer. The tests that save switch the registry's
' data folder and the shared company state, then restore both in Finally. Where a save leaves a
' new company open, the test company is reopened. Calendar runs before each test that loads a
' creation form or a date box.
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Create Company as the company menu opens it.
Public Class CreateCompanyTests
    ' The calendar the program makes in its folder at start, which the form's load copies.
    Private Shared Sub Calendar()
        ' The file sits in the program's base folder, and an existing file is kept as it is.
        Dim Cal As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NepaliDate.dds")
        If IO.File.Exists(Cal) Then Exit Sub
        IO.File.WriteAllBytes(Cal, New Byte() {})
        Dim C As New ADODB.Connection
        C.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Cal)
        C.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
        C.Close()
    End Sub

    ' The payer type shown at load is the one selected in its list, whose index the company's TDS settings keep.
    <Fact>
    Public Sub Load_PayerShown_IsThePayerSelected()
        GALRAZO.Tests.TestCompany.Open()
        Calendar()
        Dim Boxes As New List(Of String)
        Using F As New frmCreateCompany, T As New Timer With {.Interval = 200}
            ' A modal box shown during the load runs its own message loop, where this timer still
            ' ticks. Its title is recorded and the box is closed, so Assert.Empty shows that the
            ' load raised no box.
            AddHandler T.Tick, Sub()
                                   For Each B As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       Boxes.Add(B.Text) : B.Close()
                                   Next
                               End Sub
            T.Start()
            F.Show()
            Assert.Empty(Boxes)
            Assert.Equal("Individual (Residents)", F.txtPayers.TextBox1.Text)
            ' The shown text must match the list's selected item, not just the expected payer
            ' name.
            Assert.Equal(F.txtPayers.TextBox1.Text, CStr(F.txtPayers.ListBox1.SelectedItem))
        End Using
    End Sub

    ' A company whose name and address hold an apostrophe is created as typed: its CompanyInfo row, the TDS settings'
    ' address and the print settings' name keep the text, and the opened company shows its name.
    <Fact>
    Public Sub Save_NameAndAddressWithApostrophe_KeptAsTyped()
        GALRAZO.Tests.TestCompany.Open()
        Calendar()
        Const Key As String = "HKEY_CURRENT_USER\CybeVia\"
        ' The previous registry values, Nothing when absent, decide in Finally whether each one is
        ' written back or deleted.
        Dim WasModel As Object = Microsoft.Win32.Registry.GetValue(Key, "StringModel", Nothing)
        Dim WasDir As Object = Microsoft.Win32.Registry.GetValue(Key, "SetDataDir", Nothing)
        ' The current user and the company info are saved because the new company replaces them,
        ' as the name check below shows.
        Dim WasUser As String = CybeVia.CompInfo.CurrentUser, WasInfo As NewGlobalConstant.udtCompanyInfo = NewGlobalConstant.CompanyInfoIxdatix
        ' A fresh folder under the temp path, named with 8 characters of a new GUID, so runs do
        ' not share company data.
        Dim DataDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "DATA" & Guid.NewGuid().ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(DataDir)
        Microsoft.Win32.Registry.SetValue(Key, "StringModel", "Acc_Model")
        Microsoft.Win32.Registry.SetValue(Key, "SetDataDir", DataDir)
        Dim Boxes As New List(Of String)
        Try
            Using F As New frmCreateCompany, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each B As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                           If TypeOf B Is frmMsgYesNo Then
                                               ' Yes/No boxes are confirmed through their OK
                                               ' handler so the save goes on; any other modal box
                                               ' is recorded with its message and closed.
                                               B.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(B, {B, EventArgs.Empty})
                                           Else
                                               Boxes.Add(B.Text & ": " & If(TypeOf B Is frmMsgOk, CType(B, frmMsgOk).lblMsg.Text, "")) : B.Close()
                                           End If
                                       Next
                                   End Sub
                T.Start()
                F.Show()
                ' The apostrophes are the case under test, and each text is checked below in a
                ' different table.
                F.txtName.TextBox1.Text = "Sai's Traders"
                F.txtAdd1.TextBox1.Text = "Ram's Lane"
                F.txtState.TextBox1.Text = "Delhi"
                F.txtAuthentication.TextBox1.Text = "N"
                ' The save handler is invoked directly, with cmdSave as the sender, as a click
                ' would call it.
                GetType(frmCreateCompany).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.cmdSave, EventArgs.Empty})
            End Using
            Assert.Contains(Boxes, Function(b) b.Contains("Company has been created successfully."))
            ' These reads expect the company just created to be the open one.
            Dim Info As ADODB.Recordset = GALRAZO.GlobalConstant.KP_Query("select Name, Add1 from CompanyInfo", 0)
            Assert.False(Info.EOF, "CompanyInfo row")
            Assert.Equal("Sai's Traders", CStr(Info.Fields("Name").Value))
            Assert.Equal("Ram's Lane", CStr(Info.Fields("Add1").Value))
            Assert.Equal("Sai's Traders", NewGlobalConstant.CompanyInfoIxdatix.Name)
            Dim Tds As ADODB.Recordset = GALRAZO.GlobalConstant.KP_Query("select T5 from Configuration2 where MasterCode = 5 and MasterType = 5", 1)
            Assert.Equal("Ram's Lane", CStr(Tds.Fields("T5").Value))
            Dim Print1 As ADODB.Recordset = GALRAZO.GlobalConstant.KP_Query("select t54 from StandardPrintSetting where Type = 1 and code = 1321", 1)
            Assert.Equal("Sai's Traders", CStr(Print1.Fields("t54").Value))
            ' The second print setting holds the name with "For" in front, so the apostrophe is
            ' also checked inside a longer text.
            Dim Print2 As ADODB.Recordset = GALRAZO.GlobalConstant.KP_Query("select t33 from StandardPrintSetting where Type = 2 and code = 1321", 1)
            Assert.Equal("For Sai's Traders", CStr(Print2.Fields("t33").Value))
        Finally
            ' DeleteValue with False ignores a missing value, and ?. skips a missing key, so the
            ' cleanup does not throw when nothing was there.
            If WasModel IsNot Nothing Then Microsoft.Win32.Registry.SetValue(Key, "StringModel", WasModel) Else Microsoft.Win32.Registry.CurrentUser.OpenSubKey("CybeVia", True)?.DeleteValue("StringModel", False)
            If WasDir IsNot Nothing Then Microsoft.Win32.Registry.SetValue(Key, "SetDataDir", WasDir) Else Microsoft.Win32.Registry.CurrentUser.OpenSubKey("CybeVia", True)?.DeleteValue("SetDataDir", False)
            CybeVia.CompInfo.CurrentUser = WasUser : NewGlobalConstant.CompanyInfoIxdatix = WasInfo
            ' Reopens the test company so later tests do not run against the company created here.
            GALRAZO.Tests.TestCompany.Open()
        End Try
    End Sub

    ' Edit Company's save keeps Edu. & SHE Cess as set (CompanyInfo's EnableSHE), whatever the cess caption holds.
    <Fact>
    Public Sub EditCompany_Save_KeepsTheSheCessSetting()
        GALRAZO.Tests.TestCompany.Open()
        Dim WasInfo As NewGlobalConstant.udtCompanyInfo = NewGlobalConstant.CompanyInfoIxdatix
        ' The stored EnableSHE value is read first and written back in Finally with a
        ' parameterised update.
        Dim WasShe As Object = GALRAZO.GlobalConstant.KP_Query("select EnableSHE from CompanyInfo", 0).Fields(0).Value
        Dim Said As String = ""
        Dim WasFy As String = NewGlobalConstant.LoadDetails
        ' LoadDetails is set and the company info is reloaded before the form opens; both are
        ' restored in Finally.
        NewGlobalConstant.LoadDetails = "FY1" : NewGlobalConstant.CompanyInfoIxdatix = NewGlobalConstant.LoadCompanyInfoIxdatix
        Try
            Using F As New frmEditCompany, T As New Timer With {.Interval = 200}
                AddHandler T.Tick, Sub()
                                       For Each B As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                           ' Yes/No boxes are confirmed. The text of any other box
                                           ' is appended to Said, which becomes the failure
                                           ' message of the EnableSHE check.
                                           If TypeOf B Is frmMsgYesNo Then B.GetType().GetMethod("cmdOk_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(B, {B, EventArgs.Empty}) Else Said &= If(TypeOf B Is frmMsgOk, CType(B, frmMsgOk).lblMsg.Text, B.Text) : B.Close()
                                       Next
                                   End Sub
                T.Start()
                F.Show()
                F.txtEduSheCess.TextBox1.Text = "Y"
                GetType(frmEditCompany).GetMethod("cmdSave_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.cmdSave, EventArgs.Empty})
            End Using
            Assert.True(CBool(GALRAZO.GlobalConstant.KP_Query("select EnableSHE from CompanyInfo", 0).Fields(0).Value), Said)
            ' and the company it reloads still starts the voucher date boxes' year at its books' start
            Assert.Equal(NewGlobalConstant.CompanyInfoIxdatix.BooksFrom, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
        Finally
            GALRAZO.GlobalConstant.KP_Query("update CompanyInfo set EnableSHE = ?", 0, WasShe)
            NewGlobalConstant.CompanyInfoIxdatix = WasInfo : NewGlobalConstant.LoadDetails = WasFy
        End Try
    End Sub

    ' An impossible date typed in a Roman company-creation date box (F.Y. beginning, books commencing) is refused: Enter
    ' goes on to the form with the box, its day and its date back at the last date; a real date is taken as before.
    <Fact>
    Public Sub DateBox_ImpossibleDateOnEnter_IsRefused_ARealDateIsTaken()
        GALRAZO.Tests.TestCompany.Open()
        Calendar()
        ' Each pair is the typed text and the expected result. Both impossible dates fall back to
        ' 01-04-2024, the last date set below, while 15-05-2024 is kept.
        For Each Typed As String() In {New String() {"31-02-2024", "01-04-2024"}, New String() {"01-13-2024", "01-04-2024"}, New String() {"15-05-2024", "15-05-2024"}}
            Using c As New KPDate With {.KPDateLoadType = KPDateLoadType.DateText, .TextLoadDateType = KPDateType.DateCreateCompany, .TextDateStyle = KPDateStyle.Roman, .TextLoadDateFormat = KPDateFormat.DateDDMMYYYY}
                c.TextDateBefore = New Date(2024, 4, 1)
                Dim Passed As Boolean = False
                ' Passed shows that Enter still reaches the host's Text_KeyDown when the date is
                ' refused.
                AddHandler c.Text_KeyDown, Sub(s, e) Passed = True
                c.TextBox1.Text = Typed(0)
                ' OnKeyDown is looked up on TextBox and invoked on the control's inner box, so any
                ' override the box has runs.
                GetType(TextBox).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, {New KeyEventArgs(Keys.Enter)})
                Assert.True(Passed, Typed(0))
                Assert.Equal(Typed(1), c.TextBox1.Text)
                Assert.Equal(Typed(1), c.TextDateBefore.ToString("dd-MM-yyyy"))
                ' The day is the first two characters of the expected text: 1 for the refused
                ' dates and 15 for the real one.
                Assert.Equal(CLng(Typed(1).Substring(0, 2)), c.RomanDay)
            End Using
        Next
    End Sub
End Class
