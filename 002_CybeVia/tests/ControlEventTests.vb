Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The KP controls turn keys in their inner boxes into the Text_* events the forms handle. Keys are
' fed as Windows delivers them: KeyDown, then KeyPress unless KeyDown suppressed it. The controls
' stay unparented, so a list shown inside one counts as visible without showing a form.
Public Class ControlEventTests

    Private Shared Sub Raise(c As Control, name As String, e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Private Shared Function Key(box As TextBox, k As Keys, Optional ch As Char = Nothing) As KeyEventArgs
        Dim e As New KeyEventArgs(k)
        Raise(box, "OnKeyDown", e)
        If ch <> Nothing AndAlso Not e.SuppressKeyPress Then Raise(box, "OnKeyPress", New KeyPressEventArgs(ch))
        Return e
    End Function

    ' What the host form sees, with the box text at that moment.
    Private Class EventLog
        Inherits List(Of String)
        Private ReadOnly box As TextBox
        Sub New(b As TextBox)
            box = b
        End Sub
        Sub Change()
            Add("Change " & box.Text)
        End Sub
        Sub KeyDown(s As Object, e As KeyEventArgs)
            Add("KeyDown " & e.KeyCode.ToString() & " " & box.Text)
        End Sub
        Sub Validate()
            Add("Validate " & box.Text)
        End Sub
    End Class

    <Fact>
    Public Sub KPTextBox_EnterRaisesKeyDownThenValidate_InAGridTabIsEnterAndNoKeyPress()
        Using c As New KPTextBox
            Dim log As New EventLog(c.TextBox1)
            AddHandler c.Text_Change, AddressOf log.Change
            AddHandler c.Text_KeyDown, AddressOf log.KeyDown
            AddHandler c.Text_Validate, AddressOf log.Validate
            c.TextBox1.Text = "Cash"
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.False(CompInfo.EnterKey_NotValid)   ' an Enter that moves on leaves the next Enter free to move on too
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.Equal({"Change Cash", "KeyDown Enter Cash", "Validate Cash", "KeyDown Enter Cash", "Validate Cash"}, log)

            log.Clear() : c.TextFromGrid = TextFromGrid.GridText
            Assert.True(Key(c.TextBox1, Keys.Enter, ChrW(13)).SuppressKeyPress)
            Dim tab As New PreviewKeyDownEventArgs(Keys.Tab)
            Raise(c.TextBox1, "OnPreviewKeyDown", tab)
            Assert.True(tab.IsInputKey)
            Assert.Equal({"KeyDown Enter Cash", "KeyDown Enter Cash"}, log)
        End Using
    End Sub

    <Fact>
    Public Sub KPTextBarcode_ScanEndingInEnterRaisesKeyDownThenValidateWithTheCode()
        Using c As New KPTextBarcode
            Dim log As New EventLog(c.TextBox1)
            AddHandler c.Text_KeyDown, AddressOf log.KeyDown
            AddHandler c.Text_Validate, AddressOf log.Validate
            c.TextBox1.Text = "8901234" : c.TextBox1.SelectionStart = 7
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.Equal({"KeyDown Enter 8901234", "Validate 8901234"}, log)
        End Using
    End Sub

    <Fact>
    Public Sub KPListDefault_TypingPicksEntry_ArrowsMoveInList_EnterTakesItAndValidates()
        Using c As New KPListDefault
            c.ListBox1.Items.AddRange({"Cash", "Credit", "Debit"})
            Dim log As New EventLog(c.TextBox1)
            AddHandler c.Text_Change, AddressOf log.Change
            AddHandler c.Text_KeyDown, AddressOf log.KeyDown
            AddHandler c.Text_Validate, AddressOf log.Validate
            Raise(c.TextBox1, "OnGotFocus", EventArgs.Empty)   ' the empty box opens its list
            Key(c.TextBox1, Keys.C, "c"c)
            Key(c.TextBox1, Keys.Down) : Key(c.TextBox1, Keys.Down) : Key(c.TextBox1, Keys.Up)
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.Equal({"KeyDown C ", "Change Cash", "Change Credit", "KeyDown Enter Credit", "Validate Credit"}, log)
            Assert.False(c.ListBox1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PickListBoxes_AltLetterIsTheFormsShortcut_TheBoxKeepsItsValue()
        Using c As New KPListDefault, l As New KPListBox
            c.ListBox1.Items.AddRange({"FIFO", "Self Evaluation"}) : c.TextBox1.Text = "FIFO"
            l.ListBox1.Items.AddRange({"Punjab", "Sikkim"}) : l.TextBox1.Text = "Punjab" : l.ListBox1.SelectedIndex = 0
            For Each box As TextBox In {c.TextBox1, l.TextBox1}
                ' Alt+S as Mono hands it on after the form's KeyDown took it as Save
                Dim args As Object() = {Message.Create(IntPtr.Zero, &H106, New IntPtr(AscW("s"c)), IntPtr.Zero)}
                box.GetType().GetMethod("ProcessKeyMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, args)
            Next
            Assert.Equal("FIFO", c.TextBox1.Text)
            Assert.Equal("Punjab", l.ListBox1.Text)   ' the entry Enter would take
        End Using
    End Sub

    <Fact>
    Public Sub KPDate_AltLetterIsTheFormsShortcut_NoDigitsOnlyMessage()
        Using c As New KPDate, T As New Timer With {.Interval = 200}
            Dim Msgs As New List(Of String)
            AddHandler T.Tick, Sub()
                                   For Each Open As frmMsgOk In Application.OpenForms.OfType(Of frmMsgOk)().ToList()
                                       Msgs.Add(Open.lblMsg.Text) : Open.Close()
                                   Next
                               End Sub
            T.Start()
            c.TextBox1.Text = "12-04-2026"
            ' Alt+P as Mono hands it on after the voucher form's KeyDown took it as Print
            Dim args As Object() = {Message.Create(IntPtr.Zero, &H106, New IntPtr(AscW("p"c)), IntPtr.Zero)}
            c.TextBox1.GetType().GetMethod("ProcessKeyMessage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c.TextBox1, args)
            Assert.Empty(Msgs)
            Assert.Equal("12-04-2026", c.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub KPListBox_TypingMovesHighlight_EnterTakesItAndValidates_LockedPassesNothing()
        Using c As New KPListBox
            c.ListBox1.Items.AddRange({"Cash", "Credit", "Debit"})
            c.ListBox1.Visible = True
            Dim log As New EventLog(c.TextBox1)
            AddHandler c.Text_Change, AddressOf log.Change
            AddHandler c.Text_KeyDown, AddressOf log.KeyDown
            AddHandler c.Text_Validate, AddressOf log.Validate
            Key(c.TextBox1, Keys.D, "d"c)
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.Equal({"KeyDown D ", "KeyDown Enter ", "Change Debit", "Validate Debit"}, log)
            Assert.False(c.ListBox1.Visible)

            log.Clear() : c.TextListLocked = TextListLocked.LockTrue
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Assert.Empty(log)
        End Using
    End Sub

    <Fact>
    Public Sub KPListBox_LeftWithoutEnter_ValidatesOnLeaving_LeftAfterEnter_NotAgain()
        Using c As New KPListBox
            Dim log As New EventLog(c.TextBox1)
            AddHandler c.Text_Validate, AddressOf log.Validate
            AddHandler c.TextLostFocus_Validate, AddressOf log.Validate
            c.TextBox1.Text = "Debit"   ' as a click in its list picks it
            Raise(c, "OnLeave", EventArgs.Empty)
            Key(c.TextBox1, Keys.Enter, ChrW(13))
            Raise(c, "OnLeave", EventArgs.Empty)
            Assert.Equal({"Validate Debit", "Validate Debit"}, log)
        End Using
    End Sub

    <Fact>
    Public Sub KPGridW_EnterGoesToTheHostsRowColEnter_NotAsACharacter_AndTheGridStaysOnItsRow()
        Using f As New Form, c As New KPGridW
            f.Controls.Add(c) : f.CreateControl()
            c.Grid.ColumnCount = 2 : c.Grid.RowCount = 3
            c.Grid.CurrentCell = c.Grid(1, 0)
            Dim seen As New List(Of Keys)
            AddHandler c.RowColEnter, Sub(s, e) seen.Add(e.KeyCode)
            Dim typed As New List(Of Char)
            AddHandler c.RowColKeyPress, Sub(s, e) typed.Add(e.KeyChar)
            Raise(c.Grid, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Raise(c.Grid, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            Raise(c.Grid, "OnKeyPress", New KeyPressEventArgs("C"c))
            Assert.Equal(Keys.Enter, Assert.Single(seen))
            Assert.Equal("C"c, Assert.Single(typed))   ' no Chr(13) for the host's RowColKeyPress to open its editor or list with
            Assert.Equal(0, c.Grid.CurrentCell.RowIndex)
        End Using
    End Sub

    ' Payment > Add, End on a line's Credit, then BackSpace: the grid's last columns are hidden; End is left to the host as
    ' Enter is, so the line keeps its current cell for the next key's RowColEnter to read.
    <Fact>
    Public Sub KPGridW_EndIsLeftToTheHost_TheCurrentCellStaysForTheNextKey()
        Using f As New Form, c As New KPGridW
            f.Controls.Add(c) : f.CreateControl()
            c.Grid.ColumnCount = 4 : c.Grid.RowCount = 3
            c.Grid.Columns(3).Visible = False
            c.Grid.CurrentCell = c.Grid(1, 1)
            Dim seen As New List(Of Integer)
            AddHandler c.RowColEnter, Sub(s, e) seen.Add(c.Grid.CurrentCell.ColumnIndex)
            Raise(c.Grid, "OnKeyDown", New KeyEventArgs(Keys.End))
            Raise(c.Grid, "OnKeyDown", New KeyEventArgs(Keys.Back))
            Assert.Equal({1, 1}, seen)
        End Using
    End Sub

    ' A decimal box (KPText) left with two decimal points or a lone minus sign, by Enter or by leaving it, shows zero as an
    ' empty one does; a number typed there is formatted as before.
    <Fact>
    Public Sub KPText_DecimalBoxWithNoNumber_ShowsZero_ANumberIsFormatted()
        For Each Typed As String() In {New String() {"1.2.3", "0.00"}, New String() {"-", "0.00"}, New String() {"", "0.00"}, New String() {"1234.5", "1,234.50"}}
            For Each Leave As Boolean In {False, True}
                Using c As New KPText
                    c.TextBox1.Text = Typed(0)   ' as typed: the box formats only text set while it has no focus
                    c.TextELoadType = TextELoadType.NumbericDeci
                    If Leave Then Raise(c.TextBox1, "OnValidated", EventArgs.Empty) Else Key(c.TextBox1, Keys.Enter, ChrW(13))
                    Assert.Equal(Typed(1), c.TextBox1.Text)
                End Using
            Next
        Next
    End Sub

    ' The sale/purchase party list of the financial year is laid out as the plain party list: its master info panel
    ' stays under the list.
    <Fact>
    Public Sub KPListBox_YearPartyList_IsLaidOutAsThePartyList()
        Using c As New KPListBox, y As New KPListBox
            c.ListLoadType = ListLoadType.AccountSalePurchase
            y.ListLoadType = ListLoadType.AccountSalePurchaseFY
            Assert.NotEqual(142, c.Height)
            Assert.Equal(c.Height, y.Height)
        End Using
    End Sub

    ' An item list with additional fields opens as wide as its own item fields, whatever the account list's field count.
    <Fact>
    Public Sub KPListBoxText_ItemListWithAdditionalFields_IsAsWideAsTheItemFields()
        Dim WasAcc = GALRAZO.GlobalConstant.ConfAccMasterOpnFldVij, WasItm = GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij
        Try
            GALRAZO.GlobalConstant.ConfAccMasterOpnFldVij.ConfigMasterAccNoOfField = 0
            GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableBottomDetail = False
            GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmEnableAdditionField = True
            GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmNoOfField = 2
            GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField1Width = 20
            GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij.ConfigMasterItmField2Width = 15
            Using c As New KPListBoxText With {.ListLoadType = ListLoadType.Item}
                GetType(KPListBoxText).GetMethod("SetListWidths", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, Nothing)
                Assert.Equal(CInt(8.2 * (50 + 20 + 15)), c.LBI.Width)
            End Using
        Finally
            GALRAZO.GlobalConstant.ConfAccMasterOpnFldVij = WasAcc : GALRAZO.GlobalConstant.ConfItmMasterOpnFldVij = WasItm
        End Try
    End Sub
End Class
