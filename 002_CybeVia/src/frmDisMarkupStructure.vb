''' <summary>
''' Edits one discount or markup structure master: a name, a step count of one to five, and one grid
''' row per step with its caption, nature, the price a percentage is calculated on, whether and to
''' which account it posts, and whether it affects cost of goods sold. MarkupDiscountType picks the
''' kind (master type 30 for "Discount", 31 otherwise), and ModMasterCode picks the stored master to
''' load, with 0 meaning a new one. Key handlers place list overlays and a caption box over the
''' current cell, and their Enter handlers write the choice back into the grid. ModifyMaster_Load
''' turns stored numeric codes into list captions, and cmdSave_Click turns them back before handing
''' the structure to the master configuration. The shared globals Master_F3, Master_AltM and
''' CopiedMaster carry names and codes between this form, the account form, the form that opened it
''' and the copy/paste shortcuts.
''' </summary>
Public Class frmDisMarkupStructure

    ''' <summary>
    ''' Set by the caller when this form adds a master for another form. After a save, cmdSave_Click
    ''' puts the saved name in Master_F3, clears this flag and closes.
    ''' </summary>
    Public Master_F3New As Boolean
    ''' <summary>
    ''' When True, GMarkupStructure_Load loads the master and then zeroes ModMasterCode. The loaded
    ''' steps are then saved as a new master, and the title reads "Copy of '&lt;name&gt;'".
    ''' </summary>
    Public Master_Duplicate As Boolean
    ''' <summary>
    ''' Code of the master on screen; 0 while adding. It decides whether Delete and Copy show,
    ''' whether the modify right applies on save, and what arr.MasterCode carries. Page Up/Down,
    ''' paste and duplicate all change it.
    ''' </summary>
    Public ModMasterCode As Long
    ''' <summary>
    ''' Grid column indexes 0 to 5. Other code counts on their order: GrdTag_ValueCalulted - 1 is
    ''' the nature column, GrdTag_AccountHeadPost - 1 the posting column and GrdTag_AccountHeadPost
    ''' + 1 the cost-of-goods column. cmdSave_Click's reset and the Enter handler's "&lt;&gt; 5" use
    ''' the raw numbers.
    ''' </summary>
    Private GrdTag_Markup_Caption As Integer = 0
    Private GrdTag_Nature_Markup As Integer = 1
    Private GrdTag_ValueCalulted As Integer = 2
    Private GrdTag_AccountPostingYesNo As Integer = 3
    Private GrdTag_AccountHeadPost As Integer = 4
    Private GrdTag_AffectThegoodSold As Integer = 5

    ''' <summary>
    ''' "Discount" selects discount structures, with master type 30 and the DiscountStructure_*
    ''' rights. Any other value, Nothing included, selects markup, with type 31 and the
    ''' MarkupStructure_* rights. It must be set before the form loads, because Load reads it.
    ''' </summary>
    Public MarkupDiscountType As String
    ''' <summary>
    ''' Set by KpGridW1_RowColEnter to one past the current column when its scan to the right
    ''' reaches the end of the columns.
    ''' </summary>
    Private lastVisible_Colindex As Integer

    ''' <summary>
    ''' Wires the events that carry no Handles clause: the form's KeyDown and Load, the step-count
    ''' box's Validated and Text_Change, and the entry group's KeyDown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf GMarkupStructure_KeyDown
        AddHandler Me.Load, AddressOf GMarkupStructure_Load
        AddHandler txtMaxNo.Validated, AddressOf KpTextBox1_Validated
        AddHandler txtMaxNo.Text_Change, AddressOf KpTextBox1_Text_Change
        AddHandler KpGroup1.KeyDown, AddressOf KpGroup1_KeyDown
    End Sub

    ''' <summary>
    ''' Steps to the structure before the current one by name. LoadPrvMasterCode gives the previous
    ''' name for the text in txtName, and MasterName2Code turns it into a code of this form's type.
    ''' A failed lookup keeps the current master and shows "No More Records Found.". A new, unsaved
    ''' master (code 0) has nothing to step from, so the key does nothing.
    ''' </summary>
    Private Sub PageUp_MasterPrv()
        If MarkupDiscountType = "Discount" Then

            If ModMasterCode = 0 Then Exit Sub
            Dim tmpmastercode As Long
            tmpmastercode = ModMasterCode
            ' The name found is looked up again as a code, with every apostrophe doubled, so "A'B"
            ' is passed as "A''B".
            ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "DiscountStruct").Replace("'", "''"), 30)
            ' A code of 0 means there is no earlier name. The saved code is put back so the form
            ' and ModifyMaster_Load stay on the master shown.
            If ModMasterCode = 0 Then
                ModMasterCode = tmpmastercode
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else

                If ModMasterCode = 0 Then
                    ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "DiscountStruct").Replace("'", "''"), 30)
                End If
                ' ModifyMaster_Load reads ModMasterCode, so the code has to be assigned before
                ' this call.
                ModifyMaster_Load()
            End If

        Else

            If ModMasterCode = 0 Then Exit Sub
            Dim tmpmastercode1 As Long
            tmpmastercode1 = ModMasterCode
            ' Same walk as the discount branch, using the "MarkupStruct" list and master type 31.
            ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "MarkupStruct").Replace("'", "''"), 31)
            If ModMasterCode = 0 Then
                ModMasterCode = tmpmastercode1
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Previous Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                If ModMasterCode = 0 Then ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadPrvMasterCode(txtName.TextBox1.Text, "MarkupStruct").Replace("'", "''"), 31)
                ModifyMaster_Load()
            End If

        End If
    End Sub
    ' Sets up the screen: shortcut captions (as KpBackScreen1_ShortCutId reads them), the grid's six columns and the
    ' pick lists of its cells (the captions cmdSave_Click and ModifyMaster_Load translate), one default row, then
    ' loads the master being modified.
    Private Sub GMarkupStructure_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Computed once. The column captions and the default first-row caption ("Discount 1" or
        ' "MarkUp 1") both depend on it.
        Dim Discount As Boolean = (MarkupDiscountType = "Discount")
        KpBackScreen1.frm = Me
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        ' Delete and Copy/Duplicate make sense only for a stored master, so their captions show
        ' only when ModMasterCode > 0.
        KpBackScreen1.lbl_Short4.Visible = ModMasterCode > 0
        KpBackScreen1.lbl_Short5.Visible = ModMasterCode > 0
        ' Save is disabled and its caption hidden when the user lacks the add right, or lacks the
        ' modify right while an existing master is open. F2 then does nothing, because
        ' GMarkupStructure_KeyDown checks cmdSave.Enabled.
        If Discount Then
            If (NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Modify = False And ModMasterCode > 0) Or NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Add = False Then cmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
            KpBackScreen1.lbl_Short7.Visible = NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_List
        Else
            If (NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False And ModMasterCode > 0) Or NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Add = False Then cmdSave.Enabled = False : KpBackScreen1.lbl_Short3.Visible = False
            KpBackScreen1.lbl_Short7.Visible = NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_List
        End If
        ' The form spans the full screen width and the screen height less 112, placed 22 down from
        ' the top.
        Me.Height = CInt(ScreenHeight - 112)
        Me.Width = CInt(ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' Label1 holds no text (zero width); shown, it put the grid, the group box and the back screen
        ' over the name, the count and the buttons.
        Label1.Visible = False

        ' Six columns, one per GrdTag_* index. Their names change between discount and markup
        ' wording for the first two columns only.
        KpGridW1.Grid.ColumnCount = 6
        KpGridW1.Grid.Columns(GrdTag_Markup_Caption).Name = If(Discount, "Discount Caption", "Markup Caption")
        KpGridW1.Grid.Columns(GrdTag_Nature_Markup).Name = If(Discount, "Nature of Discount", "Nature of Markup")
        KpGridW1.Grid.Columns(GrdTag_ValueCalulted).Name = "Value Calculated On"
        KpGridW1.Grid.Columns(GrdTag_AccountPostingYesNo).Name = "Account Posting"
        KpGridW1.Grid.Columns(GrdTag_AccountHeadPost).Name = "Account Head to Post"
        KpGridW1.Grid.Columns(GrdTag_AffectThegoodSold).Name = "Affect Cost of Goods Sold"
        NatureList.ListBox1.Items.Clear()
        ' These texts must match, character for character, the strings ModifyMaster_Load writes
        ' and cmdSave_Click compares. Those methods map "Percentage" to 0 through "Multiplication"
        ' to 6 by text, not by position in this list.
        For Each Nature As String In New String() {"Percentage", "Absolute Amt", "Per Main Qty", "Per Alt. Qty", "Per Sub. Qty", "Percentage Including", "Multiplication"}
            NatureList.ListBox1.Items.Add(Nature)
        Next
        ItemCalOn.ListBox1.Items.Clear()
        ' Item Price, Item MRP and Item List Price are stored as ValueCalOn 0, 1 and 2.
        ' cmdSave_Click also maps "Item Amount" to 3; that text is not in this list.
        For Each CalOn As String In New String() {"Item Price", "Item MRP", "Item List Price"}
            ItemCalOn.ListBox1.Items.Add(CalOn)
        Next
        ' ListYesNo feeds the Account Posting column and ListYesNo2 the cost-of-goods column. Both
        ' offer only "Y" and "N", the texts MasterYesNo2TrueFalse converts on save.
        For Each YesNo As KPListDefault In New KPListDefault() {ListYesNo, ListYesNo2}
            YesNo.ListBox1.Items.Clear()
            YesNo.ListBox1.Items.Add("Y")
            YesNo.ListBox1.Items.Add("N")
        Next

        ' A new structure starts with one step: caption "<kind> 1", posting "N" and cost of goods
        ' "Y". These are the same defaults cmdSave_Click puts back after adding a master.
        txtMaxNo.TextBox1.Text = 1
        KpGridW1.Grid.Rows(0).Cells(GrdTag_Markup_Caption).Value = If(Discount, "Discount ", "MarkUp ") & 1
        KpGridW1.Grid.Rows(0).Cells(GrdTag_AccountPostingYesNo).Value = "N"
        KpGridW1.Grid.Rows(0).Cells(GrdTag_AffectThegoodSold).Value = "Y"
        ' ModifyMaster_Load runs while the code is still set, so it reads the source master. For a
        ' duplicate, the code is zeroed only afterwards, and the save then adds a new master
        ' instead of changing the source.
        If ModMasterCode > 0 Then
            ModifyMaster_Load()
            If Master_Duplicate = True Then ModMasterCode = 0 : KpBackScreen1.lblTitleSeries.Visible = True : KpBackScreen1.lblTitleSeries.Text = "Copy of '" & txtName.TextBox1.Text & "'"
        End If
    End Sub

    ' The form's keys run the shortcut of the same caption (KpBackScreen1_ShortCutId); Page Up / Page Down move
    ' to the previous / next structure.
    Private Sub GMarkupStructure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Caption stays empty for keys that are not shortcuts. Page Up/Down and the Escape that
        ' closes an overlay are handled directly and never reach KpBackScreen1_ShortCutId.
        Dim Caption As String = ""
        ' The first Escape only closes an open grid list or box, as the other grid lists do.
        If e.KeyCode = Keys.Escape And (NatureList.Visible Or ItemCalOn.Visible Or ListYesNo.Visible Or ListYesNo2.Visible Or ListMaster.Visible Or txtCaption.Visible) Then
            ' The cell-focus handler hides every overlay without writing a choice, so the cell
            ' keeps its value.
            KpGridW1_Grid_CellGotFocus(sender, e) : KpGridW1.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Caption = "Esc - Quit"
        ElseIf e.KeyCode = Keys.F2 Or (e.Alt And e.KeyCode = Keys.S) Then
            ' F2 obeys the rights check from Load. With Save disabled, the key is ignored rather
            ' than reporting a refusal.
            If cmdSave.Enabled = False Then Exit Sub
            Caption = "F2/Alt S - Save"
        ElseIf e.KeyCode = Keys.F8 Or (e.Alt And e.KeyCode = Keys.D) Then
            Caption = "F8/Alt D - Delete"
        ElseIf e.KeyCode = Keys.F12 Then
            Caption = "F12- Copy/Duplicate"
        ElseIf e.Alt And e.KeyCode = Keys.V Then
            Caption = "Alt V - Paste"
        ElseIf e.KeyCode = Keys.F11 Then
            Caption = "F11 - Show List"
        ElseIf e.Alt And e.KeyCode = Keys.F1 Then
            Caption = "Alt F1 - Help"
        ElseIf e.Alt And e.KeyCode = Keys.F Then
            Caption = "Alt F - Configuration"
        ElseIf e.KeyCode = Keys.PageUp Then
            PageUp_MasterPrv()
        ElseIf e.KeyCode = Keys.PageDown Then
            PageDown_MasterNext()
        End If
        ' A throwaway Label carries the caption, because KpBackScreen1_ShortCutId reads
        ' sender.text. The key then runs the same branch as clicking that shortcut, so these
        ' captions must match those set in Load and tested there.
        If Caption <> "" Then KpBackScreen1_ShortCutId(New Label With {.Text = Caption}, e)
    End Sub

    ' Keys pressed while the entry group has the focus work as the form's keys.
    Private Sub KpGroup1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        GMarkupStructure_KeyDown(sender, e)
    End Sub

    ' The number of steps sets the grid's rows, each headed by its step number.
    Private Sub KpTextBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The grid always keeps at least one row. Val gives 0 for a blank or non-numeric count,
        ' and CInt rounds fractions, so "2.6" gives 3 rows headed 1, 2 and 3. Typing "8" shows
        ' eight rows until the box is left. KpTextBox1_Validated then writes 5, and this handler
        ' trims the grid to five rows, dropping the values below.
        KpGridW1.Grid.RowCount = Math.Max(1, CInt(Val(txtMaxNo.TextBox1.Text)))
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)
        Next
    End Sub

    ' A voucher line carries five discount and five markup values (Discount1..5, Markup1..5), so a structure has
    ' one to five steps.
    Private Sub KpTextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Each write to the box raises Text_Change again, which resizes the grid to the corrected
        ' count.
        If Val(txtMaxNo.TextBox1.Text) > 5 Then txtMaxNo.TextBox1.Text = 5
        If Val(txtMaxNo.TextBox1.Text) < 1 Then txtMaxNo.TextBox1.Text = 1
    End Sub

    ''' <summary>
    ''' Fills the form from the stored structure of ModMasterCode. It sets the name and step count,
    ''' then fills row by row: natures 0–6 and calculated-on 0–2 become list captions, true/false
    ''' values become Y/N through MasterTrueFalse2YesNo, and the account code becomes its name. When
    ''' both check-list settings are on, it then builds the added/modified label.
    ''' </summary>
    Private Sub ModifyMaster_Load()
        Dim mDis As GALRAZO.MasterConfig.udtMasterDisStruc
        mDis = GlobalConstant.C_MConfig.LoadDisStruct(ModMasterCode)
        txtName.TextBox1.Text = mDis.Name
        ' The loop below writes Rows(i) for each stored step, so the grid must already hold that
        ' many rows. Setting the count here sizes the grid through KpTextBox1_Text_Change.
        txtMaxNo.TextBox1.Text = (mDis.MaxNo)
        ' Stops at the first row whose SrNo is 0. Rows below the last loaded one keep
        ' whatever the grid already held.
        For i As Integer = 0 To UBound(mDis.udtDisStrdetails)
            If (Val(mDis.udtDisStrdetails(i).SrNo) = 0) Then Exit For
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup_Caption).Value = (mDis.udtDisStrdetails(i).DisCaption)
            ' A NatureDis outside 0–6 matches no branch, and the cell keeps whatever it held
            ' before.
            If (mDis.udtDisStrdetails(i).NatureDis = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Percentage")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 1) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Absolute Amt")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 2) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Main Qty")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 3) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Alt. Qty")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 4) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Sub. Qty")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 5) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Percentage Including")
            ElseIf (mDis.udtDisStrdetails(i).NatureDis = 6) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Multiplication")
            End If

            ' ValueCalOn is translated for every row; the check below then blanks it for natures
            ' that are not percentages.
            If (mDis.udtDisStrdetails(i).ValueCalOn = 0) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item Price")
            ElseIf (mDis.udtDisStrdetails(i).ValueCalOn = 1) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item MRP")
            ElseIf (mDis.udtDisStrdetails(i).ValueCalOn = 2) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item List Price")
            End If

            ' Calculated-on only applies to the two percentage natures. A row stored with
            ' NatureDis 1 and ValueCalOn 0 therefore shows "Absolute Amt" with an empty
            ' calculated-on cell.
            If (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value <> "Percentage") And (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value <> "Percentage Including") Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("")
            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPostingYesNo).Value = (GlobalConstant.MasterTrueFalse2YesNo(mDis.udtDisStrdetails(i).AccPost))
            ' The account code becomes its name for display. cmdSave_Click turns the name back
            ' into a code with MasterName2Code and type 2, so a renamed account still matches at
            ' save time.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountHeadPost).Value = (GlobalConstant.C_MS.MasterCode2Name(mDis.udtDisStrdetails(i).AccHeadPost))
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AffectThegoodSold).Value = (GlobalConstant.MasterTrueFalse2YesNo(mDis.udtDisStrdetails(i).AffCostGood))
        Next

        ' The label shows only when both settings are on, in the form "(Added By - user date ;
        ' Modify By - user date)". Either part is missing when no check-list row of that kind
        ' exists.
        If GlobalConstant.ConfGeneralVij.EnableUserDetailVchMaster = True And GlobalConstant.ConfGeneralVij.EnableDataCheckList = True Then
            LblCheckListDetail.Visible = True
            LblCheckListDetail.Text = "("
            Dim mrs As New ADODB.Recordset
            Dim mSql As String : mrs = New ADODB.Recordset : mrs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Check-list rows of type 1 record masters; method 1 is the addition. ModMasterCode is
            ' a Long, so concatenating it adds only digits to the query.
            mSql = "select username,entrydate from checklist where type=1 and method=1 and vchcode=" & ModMasterCode & ""
            mrs = C_EQ.RunSqlQueryReturn(mSql, 1)
            If mrs.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "Added By - " & mrs.Fields("username").Value & "  " & mrs.Fields("entrydate").Value
            End If
            ' The label starts as "(" (length 1), so a length over 5 means an Added By part was
            ' appended and needs the separator.
            If Len(Trim(LblCheckListDetail.Text)) > 5 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & "  ;  "
            End If
            ' Method 2 rows are modifications. Only the latest by entrydate1 is shown.
            mSql = "select top 1 username,entrydate from checklist where type=1 and method=2 and vchcode=" & ModMasterCode & " order by entrydate1 desc"
            mrs = C_EQ.RunSqlQueryReturn(mSql, 1)
            If mrs.RecordCount > 0 Then
                LblCheckListDetail.Text = LblCheckListDetail.Text & " Modify By - " & mrs.Fields("username").Value & "  " & mrs.Fields("entrydate").Value
            End If
            LblCheckListDetail.Text = LblCheckListDetail.Text & ")"
        Else
            LblCheckListDetail.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Walks to the next structure by name through LoadNextMasterCode and this form's type. It
    ''' reaches the end when the lookup returns the code already shown, and then shows "No More
    ''' Records Found." without reloading.
    ''' </summary>
    Private Sub PageDown_MasterNext()
        If ModMasterCode = 0 Then Exit Sub
        If MarkupDiscountType = "Discount" Then
            If ModMasterCode = 0 Then Exit Sub
            Dim tmpmastercode As Long
            tmpmastercode = ModMasterCode
            ' As with Page Up, the name is converted back to a code with apostrophes doubled. The
            ' comparison below uses the code from before the lookup.
            ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "DiscountStruct").Replace("'", "''"), 30)
            If tmpmastercode = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                ModifyMaster_Load()
            End If

        Else
            If ModMasterCode = 0 Then Exit Sub
            Dim tmpmastercode As Long
            tmpmastercode = ModMasterCode
            ' Markup counterpart of the branch above, using "MarkupStruct" and master type 31.
            ModMasterCode = C_MS.MasterName2Code(GlobalConstant.LoadNextMasterCode(txtName.TextBox1.Text, "MarkupStruct").Replace("'", "''"), 31)
            If tmpmastercode = ModMasterCode Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Next Voucher "
                frmMsgOk.lblMsg.Text = "No More Records Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            Else
                ModifyMaster_Load()
            End If
        End If

    End Sub
    ''' <summary>
    ''' CompInfo.bValidateTextBox is cleared while the pointer is over Quit and set again when it
    ''' leaves.
    ''' </summary>
    Private Sub cmdQuit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseEnter
        CompInfo.bValidateTextBox = False
    End Sub
    Private Sub cmdQuit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdQuit.MouseLeave
        CompInfo.bValidateTextBox = True
    End Sub
    ''' <summary>
    ''' Runs a shortcut chosen by its caption text. Sender is either the clicked caption label or
    ''' the Label built in GMarkupStructure_KeyDown, so the text tests here must match the captions
    ''' set in Load.
    ''' </summary>
    Private Sub KpBackScreen1_ShortCutId(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpBackScreen1.ShortCutId

        If (sender.text = "Alt F1 - Help") Then
            frmMsgOk.MsgImg.Image = My.Resources.Question
            frmMsgOk.lblTitle.Text = "Alert !"
            frmMsgOk.lblMsg.Text = "Help file Coming Soon."
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
        ElseIf (sender.text = "Alt F - Configuration") Then
            frmShortCut.lblTitle.Text = "Configuration Type"
            frmShortCut.ShowDialog(Me)
            frmShortCut.Dispose()

        ElseIf (sender.text = "Alt C - Copy") Then
        ElseIf (sender.text = "Alt V - Paste") Then
            ' CopiedMaster holds the code stored by the F12 Copy option; 0 means nothing has been
            ' copied yet.
            If GlobalConstant.CopiedMaster = 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "No Master Available !"
                frmMsgOk.lblMsg.Text = "No Master is available in Clip Board for copying."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf GlobalConstant.CopiedMaster > 0 Then
                ' YesNoClick is reset to 0 before the dialog, so closing it without an answer
                ' counts as No.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.Question
                frmMsgYesNo.lblTitle.Text = "Paste Master ?"
                frmMsgYesNo.lblMsg.Text = GlobalConstant.C_MS.MasterCode2Name(GlobalConstant.CopiedMaster)
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then Exit Sub
                ' The copied master's steps and name are loaded through ModifyMaster_Load, and the
                ' code is then zeroed. A save therefore adds a new master and leaves the copied
                ' one unchanged.
                ModMasterCode = GlobalConstant.CopiedMaster
                ModifyMaster_Load()
                ModMasterCode = 0
            End If
        ElseIf sender.text = "F11 - Show List" Then
            ' The list opens on the master type that matches this form: 30 for discount, 31 for
            ' markup.
            If (MarkupDiscountType = "Discount") Then
                frmMasterList.NewMasterType = 30
            Else
                frmMasterList.NewMasterType = 31
            End If

            frmMasterList.ShowDialog(Me)
            frmMasterList.Dispose()

        ElseIf sender.text = "Esc - Quit" Then
            ' Quitting checks no name: Mono validates the boxes on Close, and an Enter pressed
            ' before would report a blank name.
            CompInfo.refreshTest = False
            ' Closing cancels nothing already saved; the grid's unsaved changes are simply
            ' dropped.
            Me.Close()
        ElseIf (sender.text = "F2/Alt S - Save") Then
            ' Save through the shortcut goes through the same checks as clicking the button.
            cmdSave_Click(sender, e)
        ElseIf (sender.text = "F12- Copy/Duplicate") Then
            ' YesNoClick is preset to 1 and the dialog buttons are relabelled "Copy" and
            ' "Duplicate". A result of 0 opens a duplicate; a result of 1 on a stored master puts
            ' its code on the clip board for Alt V.
            CompInfo.YesNoClick = 1
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Duplicate."
            frmMsgYesNo.cmdOk.Text = "Copy" : frmMsgYesNo.cmdCancel.Text = "Duplicate"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()
            If (CompInfo.YesNoClick = 0) Then
                Dim newfrm As frmDisMarkupStructure

                newfrm = New frmDisMarkupStructure
                ' A duplicate also leaves the source code in CopiedMaster, so Alt V can paste it
                ' afterwards.
                CopiedMaster = Me.ModMasterCode
                newfrm.KpBackScreen1.lblTitle.Text = "Duplicate  Master"
                ' The second instance loads this master and then, because Master_Duplicate is set,
                ' zeroes its own code in Load. Saving there adds a new master, and this form's
                ' master is left unchanged.
                newfrm.ModMasterCode = Me.ModMasterCode : newfrm.Master_Duplicate = True
                newfrm.ShowDialog(Me)
                newfrm.Dispose()
            ElseIf (CompInfo.YesNoClick = 1) And ModMasterCode > 0 Then
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Master Copied !"
                frmMsgOk.lblMsg.Text = "Master Copied to Clip Board."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                CopiedMaster = Me.ModMasterCode
            End If
        ElseIf (sender.text = "F8/Alt D - Delete") And (ModMasterCode > 0) Then
            If ModMasterCode > 0 Then
                If Len(Trim(GetMasterExistInMaster(ModMasterCode))) > 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.delete
                    frmMsgOk.lblTitle.Text = "Delete Master ?"
                    frmMsgOk.lblMsg.Text = GetMasterExistInMaster(ModMasterCode)
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                Else
                    CompInfo.YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.delete
                    frmMsgYesNo.lblTitle.Text = "Delete Master ?"
                    frmMsgYesNo.lblMsg.Text = "Do you want to delete this Master ?"
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    ' A result of 0 or 27 cancels. Only a confirmed delete reaches DeleteMaster,
                    ' after which the form closes.
                    If CompInfo.YesNoClick = 0 Or CompInfo.YesNoClick = 27 Then Exit Sub
                    DeleteMaster(ModMasterCode, 0)
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub DollarForm1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' Both names are cleared so that a form reading them after this one closes finds no saved
        ' name. cmdSave_Click sets them only when a save succeeds.
        Master_F3 = "" : Master_AltM = ""
        Me.Close()
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub txtName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.Validated
        ' A blank name is reported only while CompInfo.refreshTest is True; the Esc shortcut
        ' clears it before closing. Either way the duplicate check below still runs.
        If Len(Trim(Me.txtName.TextBox1.Text)) = 0 And CompInfo.refreshTest Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Structrue Name Can't be Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
        End If
        ' Both branches cover every value, so masttype is always 30 or 31 here.
        Dim masttype As Integer = 0
        If MarkupDiscountType = "Discount" Then
            masttype = 30
        ElseIf MarkupDiscountType <> "Discount" Then
            masttype = 31
        End If

        ' A name is rejected when it belongs to another master of the same type. Editing master 12
        ' and keeping its own name finds 12 and passes; a new master (code 0) with that name finds
        ' 12 and is stopped.
        If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, masttype) > 0 And (ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, masttype)) Then
            Dim msg As String
            ' The code check is repeated only to choose the message, so a deactivated master's
            ' name is reported as such.
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtName.TextBox1.Text.Replace("'", "''"), masttype)) Then
                msg = "Master Name Already Exists as Deactivated Master."
            Else
                msg = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
        End If

    End Sub
    Private Sub KpGridW1_RowColEnter2(ByVal sender As Object)

    End Sub
    Private Sub KpGridW1_RowColKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub


    ''' <summary>
    ''' Any cell taking focus hides every overlay and highlights the selection in silver.
    ''' GMarkupStructure_KeyDown calls this to close an open overlay on Escape.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        NatureList.Visible = False
        ItemCalOn.Visible = False
        ListYesNo.Visible = False
        ListMaster.Visible = False
        ListYesNo2.Visible = False
        txtCaption.Visible = False
    End Sub
    ''' <summary>
    ''' The selection goes back to white when the cell loses focus, for example to an overlay.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    ''' <summary>
    ''' A keypress in a cell opens that column's editor over it. The nature list always opens, the
    ''' calculated-on list only for a percentage nature, and the Y/N lists always. The account list
    ''' opens only when posting is "Y", and the caption box opens for column 0.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' Tab (character 9) is left to the grid so it moves to the next cell without opening an
        ' editor.
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' Enter opens a list cell's list with an empty box; a typed character goes into the box.
        Dim Typed As String = If(Char.IsControl(e.KeyChar), "", e.KeyChar)
        Dim rtr As Rectangle
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Nature_Markup) Then
            NatureList.TextBox1.Text = "" : NatureList.TextBox1.SelectionStart = 1
            ' The overlay sits on the form, so the cell's rectangle inside the grid is offset by
            ' the grid's position. A cell at (120, 40) in a grid at (10, 60) puts the overlay at
            ' (130, 100).
            NatureList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            NatureList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            NatureList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            NatureList.Visible = True
            NatureList.Focus()
            ' The typed key is put into the overlay after it gets focus, so the first keystroke is
            ' not lost. SelectionStart 1 puts the caret after that character, and the list marks the
            ' first entry it starts, as a typed key does (Enter takes the marked entry).
            NatureList.TextBox1.Text = Typed : NatureList.TextBox1.SelectionStart = 1
            NatureList.ListBox1.SelectedIndex = NatureList.ListBox1.FindString(Typed)


        ElseIf (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ValueCalulted) And (((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells((GrdTag_ValueCalulted - 1)).Value = "Percentage")) Or ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells((GrdTag_ValueCalulted - 1)).Value = "Percentage Including"))) Then
            ItemCalOn.TextBox1.Text = "" : ItemCalOn.TextBox1.SelectionStart = 1
            ItemCalOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ItemCalOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ItemCalOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ItemCalOn.Visible = True
            ItemCalOn.Focus()
            ItemCalOn.TextBox1.Text = Typed : ItemCalOn.TextBox1.SelectionStart = 1
            ItemCalOn.ListBox1.SelectedIndex = ItemCalOn.ListBox1.FindString(Typed)

        End If

        ' Separate If blocks each test their own column, so at most one opens for the current
        ' cell.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountPostingYesNo) Then
            ListYesNo.TextBox1.Text = "" : ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo.Visible = True
            ListYesNo.Focus()
            ListYesNo.TextBox1.Text = Typed : ListYesNo.TextBox1.SelectionStart = 1
            ListYesNo.ListBox1.SelectedIndex = ListYesNo.ListBox1.FindString(Typed)

        End If


        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AffectThegoodSold) Then
            ListYesNo2.TextBox1.Text = "" : ListYesNo2.TextBox1.SelectionStart = 1
            ListYesNo2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListYesNo2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListYesNo2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListYesNo2.Visible = True
            ListYesNo2.Focus()
            ListYesNo2.TextBox1.Text = Typed : ListYesNo2.TextBox1.SelectionStart = 1
            ListYesNo2.ListBox1.SelectedIndex = ListYesNo2.ListBox1.FindString(Typed)

        End If
        If Asc(e.KeyChar) = 9 Then Exit Sub
        ' GrdTag_AccountHeadPost - 1 is the posting column. With posting "N" or blank, no account
        ' can be picked for the row.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountHeadPost) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_AccountHeadPost - 1).Value = "Y") Then
            ListMaster.TextBox1.Text = "" : ListMaster.TextBox1.SelectionStart = 1
            ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            ListMaster.Visible = True
            ListMaster.Focus()
            ' The account box takes e.KeyChar as it is, unlike the boxes above that use Typed. The
            ' space and backspace queued after it reach the focused box and cancel each other in
            ' its text.
            ListMaster.TextBox1.Text = e.KeyChar : ListMaster.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            SendKeys.Send("{backspace}")


        End If
        ' Column 0 is the caption column (GrdTag_Markup_Caption), which uses a free-text box
        ' instead of a list.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
            txtCaption.TextBox1.Text = "" : txtCaption.TextBox1.SelectionStart = 1
            txtCaption.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtCaption.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtCaption.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtCaption.Visible = True
            txtCaption.Focus()
            ' Reached by Enter the box holds the cell's caption, so Enter keeps it; the caret goes to its end.
            txtCaption.TextBox1.Text = If(Typed = "", KpGridW1.Grid.CurrentCell.Value & "", Typed) : txtCaption.TextBox1.SelectionStart = Len(txtCaption.TextBox1.Text)

        End If
    End Sub

    Private Sub NatureList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NatureList.Load
    End Sub
    ''' <summary>
    ''' Any change in the nature box blanks the row's calculated-on cell. NatureList_Text_KeyDown
    ''' then fills in "Item Price" again when a percentage nature is chosen.
    ''' </summary>
    Private Sub NatureList_Text_Change(sender As Object, e As EventArgs) Handles NatureList.Text_Change

        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted).Value = ("")
    End Sub
    Private Sub NatureList_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NatureList.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter stores the list's marked entry, not the typed text. With no entry marked,
            ' ListBox1.Text is empty and the cell becomes blank.
            NatureList.TextBox1.Text = NatureList.ListBox1.Text
            ' The current cell is set back to the row's nature cell, so the value lands in that
            ' column whatever cell the grid had moved to.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Nature_Markup)
            KpGridW1.Grid.CurrentCell.Value = NatureList.TextBox1.Text
            ' The Text_Change handler above has already emptied calculated-on, and an empty cell
            ' compares equal to Nothing here. Choosing "Percentage" therefore sets "Item Price";
            ' choosing "Absolute Amt" leaves the cell blank.
            If (NatureList.TextBox1.Text = "Percentage" Or NatureList.TextBox1.Text = "Percentage Including") And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted).Value = Nothing) Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted).Value = "Item Price"
            End If
            NatureList.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub ItemCalOn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCalOn.Load
    End Sub
    Private Sub ItemCalOn_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ItemCalOn.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ItemCalOn.TextBox1.Text = ItemCalOn.ListBox1.Text
            ' The value goes into the calculated-on cell of the current row, whichever cell was
            ' current before.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted)
            KpGridW1.Grid.CurrentCell.Value = ItemCalOn.TextBox1.Text
            ItemCalOn.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub ListYesNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListYesNo.Load
    End Sub

    Private Sub ListYesNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListYesNo.TextBox1.Text = ListYesNo.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPostingYesNo)
            KpGridW1.Grid.CurrentCell.Value = ListYesNo.TextBox1.Text
            ' Choosing "N" also blanks the row's account head, so a row that does not post carries
            ' no account into the save.
            If KpGridW1.Grid.CurrentCell.Value = "N" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value = ""
            End If
            ListYesNo.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub

    Private Sub ListYesNo2_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListYesNo2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ListYesNo2.TextBox1.Text = ListYesNo2.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AffectThegoodSold)
            KpGridW1.Grid.CurrentCell.Value = ListYesNo2.TextBox1.Text
            ListYesNo2.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Checks the modify right for a stored master, a blank name and a name held by another master
    ''' of this type. It then builds the structure from the grid and writes it through the discount
    ''' or markup setter with the current user. Editing or adding for another form ends by closing;
    ''' a plain add resets the form for the next structure.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The add right was already checked in Load by disabling Save. Here only the modify right
        ' is checked, and only when a stored master is open.
        If NewGlobalConstant.ConfUserControl.MasterDetails.DiscountStructure_Modify = False And Me.ModMasterCode > 0 And MarkupDiscountType = "Discount" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        ElseIf NewGlobalConstant.ConfUserControl.MasterDetails.MarkupStructure_Modify = False And Me.ModMasterCode > 0 And MarkupDiscountType <> "Discount" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "You are not authorized to Modify this master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        Dim msg As String
        ' A name of only spaces counts as blank, since it is trimmed before the length test.
        If Len(Trim(txtName.TextBox1.Text)) = 0 Then
            CompInfo.YesNoClick = 0


            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
            Me.cmdSave.Enabled = True
            Exit Sub
        Else
            If MarkupDiscountType = "Discount" Then
                If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 30) > 0 And (ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 30)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Master Name Already Exists."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.cmdSave.Enabled = True
                    Me.txtName.Focus()
                    Exit Sub
                End If

            Else
                If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 31) > 0 And (ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, 31)) Then
                    CompInfo.YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Master Name Already Exists."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Me.cmdSave.Enabled = True
                    Me.txtName.Focus()
                    Exit Sub
                End If

            End If

        End If
        ' This check also reports a name held by a deactivated master of this type with its own
        ' message.
        Dim masttype As Integer = 0
        If MarkupDiscountType = "Discount" Then
            masttype = 30
        ElseIf MarkupDiscountType <> "Discount" Then
            masttype = 31
        End If
        If C_MS.MasterName2Code(Me.txtName.TextBox1.Text, masttype) > 0 And (ModMasterCode <> C_MS.MasterName2Code(Me.txtName.TextBox1.Text, masttype)) Then
            If C_MS.IsMasterDeactivate(C_MS.MasterName2Code(Me.txtName.TextBox1.Text.Replace("'", "''"), masttype)) Then
                msg = "Master Name Already Exists as Deactivated Master."
            Else
                msg = "Master Name Already Exists."
            End If
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = msg
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.txtName.Focus()
            Me.cmdSave.Enabled = True

            Exit Sub

        End If
        ' Save and Quit stay disabled while the structure is built and written. The add path
        ' re-enables them at its end.
        Me.cmdSave.Enabled = False : Me.cmdQuit.Enabled = False
        Dim arr As GALRAZO.MasterConfig.udtMasterDisStruc

        ' MasterCode carries ModMasterCode, with 0 for a new master. Each step carries the same
        ' code.
        arr.MasterCode = ModMasterCode
        arr.Name = Me.txtName.TextBox1.Text
        ' MaxNo comes from the count box, not from the rows collected. A count of 3 with a blank
        ' caption in row 2 stores MaxNo 3 and one step.
        arr.MaxNo = (Val((Me.txtMaxNo.TextBox1.Text)))
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Collection stops at the first row with an empty caption; an unset cell also equals
            ' "" here. Steps are numbered SrNo 1, 2, …, which is why ModifyMaster_Load can stop at
            ' the first SrNo of 0.
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "" Then Exit For
            ' The array grows by one element per row read, so it ends with exactly as many steps
            ' as were collected.
            ReDim Preserve arr.udtDisStrdetails(i)
            arr.udtDisStrdetails(i).SrNo = (i + 1)
            arr.udtDisStrdetails(i).MasterCode = ModMasterCode
            arr.udtDisStrdetails(i).DisCaption = (KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup_Caption).Value)

            ' A nature text matching no branch, such as a blank cell, leaves NatureDis at the
            ' field's default.
            If (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = "Percentage") Then
                arr.udtDisStrdetails(i).NatureDis = (0)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Absolute Amt")) Then
                arr.udtDisStrdetails(i).NatureDis = (1)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Main Qty")) Then
                arr.udtDisStrdetails(i).NatureDis = (2)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Alt. Qty")) Then
                arr.udtDisStrdetails(i).NatureDis = (3)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Per Sub. Qty")) Then
                arr.udtDisStrdetails(i).NatureDis = (4)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Percentage Including")) Then
                arr.udtDisStrdetails(i).NatureDis = 5
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_Nature_Markup).Value = ("Multiplication")) Then
                arr.udtDisStrdetails(i).NatureDis = 6
            End If
            ' Non-percentage rows have an empty calculated-on cell, which matches no branch and
            ' leaves ValueCalOn at its default.
            If (KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = "Item Price") Then
                arr.udtDisStrdetails(i).ValueCalOn = (0)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item MRP")) Then
                arr.udtDisStrdetails(i).ValueCalOn = (1)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item List Price")) Then
                arr.udtDisStrdetails(i).ValueCalOn = (2)
            ElseIf (KpGridW1.Grid.Rows(i).Cells(GrdTag_ValueCalulted).Value = ("Item Amount")) Then
                arr.udtDisStrdetails(i).ValueCalOn = (3)
            End If

            arr.udtDisStrdetails(i).AccPost = (GlobalConstant.MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPostingYesNo).Value))

            ' The account name is looked up as master type 2, the type the account form's modify
            ' path also uses for these names.
            arr.udtDisStrdetails(i).AccHeadPost = (GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountHeadPost).Value, 2))

            arr.udtDisStrdetails(i).AffCostGood = (GlobalConstant.MasterYesNo2TrueFalse(KpGridW1.Grid.Rows(i).Cells(GrdTag_AffectThegoodSold).Value))

        Next
        If MarkupDiscountType = "Discount" Then
            GlobalConstant.C_MConfig.SetDiscountStructureMaster(arr, CompInfo.CurrentUser)
        Else
            GlobalConstant.C_MConfig.SetMarkupStructureMaster(arr, CompInfo.CurrentUser)
        End If


        ' Close does not leave the method, so the reset lines below still run after an edit or an
        ' F3 add closes the form. Master_AltM and Master_F3 hand the saved name to the form that
        ' opened this one.
        If (ModMasterCode > 0) Then Master_AltM = arr.Name : Me.Close()
        If Master_F3New = True Then Master_F3 = arr.Name : Master_F3New = False : Me.Close()
        ' Passing through "0" makes the text change even when it already read "1". Both changes
        ' raise Text_Change, which trims the grid to one row.
        Me.txtMaxNo.TextBox1.Text = 0
        Me.txtMaxNo.TextBox1.Text = 1
        If MarkupDiscountType = "Discount" Then
            ' Row 0 gets the same defaults GMarkupStructure_Load sets: "<kind> 1", no nature or
            ' calculated-on, posting "N", no account and cost of goods "Y".
            Me.KpGridW1.Grid.Rows(0).Cells(0).Value = "Discount " & 1
        Else
            Me.KpGridW1.Grid.Rows(0).Cells(0).Value = "MarkUp " & 1
        End If
        ' The name is cleared and focused so the next structure can be typed straight away.
        Me.txtName.TextBox1.Text = "" : Me.txtName.Focus()
        Me.KpGridW1.Grid.Rows(0).Cells(1).Value = ""
        Me.KpGridW1.Grid.Rows(0).Cells(2).Value = ""
        Me.KpGridW1.Grid.Rows(0).Cells(3).Value = "N"
        Me.KpGridW1.Grid.Rows(0).Cells(4).Value = ""
        Me.KpGridW1.Grid.Rows(0).Cells(5).Value = "Y"
        Me.cmdSave.Enabled = True : Me.cmdQuit.Enabled = True
    End Sub
    Private Sub ListMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMaster.Load
    End Sub


    Private Sub ListMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' F3 or Alt+C adds an account through frmAccount when the user has the add right. The new
        ' name comes back in Master_F3 and becomes the list's only entry.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            ' Master_F3 is cleared first, so a blank value after the dialog means no account was
            ' saved, and the list is left as it was.
            frmAccount.Master_F3New = True : Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        ' Alt+M or Ctrl+M opens the account named in the box for changes, if the user has the
        ' modify right. A saved name comes back in Master_AltM and replaces the list's entries.
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The account's code is found from the box text as master type 2. A name that matches
            ' nothing opens the form on whatever code that lookup returns.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(ListMaster.TextBox1.Text, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_AltM)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

        If e.KeyCode = Keys.Enter Then
            ' Enter stores the marked list entry in the row's account cell.
            ListMaster.TextBox1.Text = ListMaster.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost)
            KpGridW1.Grid.CurrentCell.Value = ListMaster.TextBox1.Text
            ' A row whose posting is "N" keeps no account, even when one was just picked.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPostingYesNo).Value = "N" Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value = ""
            End If
            ListMaster.Visible = False
            ' After the account, focus moves to the cost-of-goods column next to it, and stays there: the list's own
            ' Tab after Enter is left out (it moved on past that column).
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost + 1) : ListMaster.StopValidListAfterEnter = True
            KpGridW1.Focus()
            Application.DoEvents()
        End If
    End Sub
    Private Sub KpGridW1_RowColValid(ByVal sender As Object)
        CompInfo.GridValueValid = True
    End Sub
    Private Sub txtMaxNo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxNo.Load
    End Sub

    Private Sub KpGridW1_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load
    End Sub


    Private Sub KpGridW1_RowColKeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txtCaption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaption.Load
    End Sub

    Private Sub txtCaption_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCaption.Text_KeyDown
        ' Only Enter writes the caption back; every other key is left to the box's own editing.
        If e.KeyCode <> Keys.Return Then Exit Sub
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
        KpGridW1.Grid.CurrentCell.Value = txtCaption.TextBox1.Text
        txtCaption.Visible = False : KpGridW1.Focus() : System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Handles keys on a grid cell. On the account column, F3 or Alt+C adds an account and
    ''' Alt/Ctrl+M modifies the one named in the cell, both written straight into the cell. Enter on
    ''' an empty list cell opens its list; otherwise Enter moves right, then to the next row's first
    ''' column, and after the last row to Save.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True)) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountHeadPost) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True : Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The name the account form saved in Master_F3 becomes the cell's value. Both globals
            ' are cleared so a later dialog starts from blank.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value = Master_F3
            Master_F3 = "" : Master_AltM = ""
        End If
        If ((e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M)) And (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountHeadPost) Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value, 2)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value = Master_AltM
            Master_AltM = ""
        End If
        ' Enter on an empty nature cell opens its list, queues a space to the focused box and sets
        ' CompInfo.EnterKey_NotValid.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Nature_Markup And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Nature_Markup).Value) = 0 Then
            NatureList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            NatureList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            NatureList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Application.DoEvents() : NatureList.Visible = True : Application.DoEvents()
            NatureList.Focus() : NatureList.TextBox1.Text = "" : NatureList.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True
        Else
            ' The calculated-on list opens only for an empty cell in a row whose nature is
            ' "Percentage" or "Percentage Including".
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ValueCalulted And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted).Value) = 0) _
               And (((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted - 1).Value = "Percentage")) Or ((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted - 1).Value = "Percentage Including"))) Then
                ItemCalOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ItemCalOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ItemCalOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Application.DoEvents() : ItemCalOn.Visible = True : Application.DoEvents()
                ItemCalOn.Focus() : ItemCalOn.TextBox1.Text = "" : ItemCalOn.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                CompInfo.EnterKey_NotValid = True
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountPostingYesNo And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPostingYesNo).Value) = 0) Then
                ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Application.DoEvents() : ListYesNo.Visible = True : Application.DoEvents()
                ListYesNo.Focus() : ListYesNo.TextBox1.Text = "" : ListYesNo.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                CompInfo.EnterKey_NotValid = True
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AffectThegoodSold And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AffectThegoodSold).Value) = 0) Then
                ListYesNo2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                ListYesNo2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                ListYesNo2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Application.DoEvents() : ListYesNo2.Visible = True : Application.DoEvents()
                ListYesNo2.Focus() : ListYesNo2.TextBox1.Text = "" : ListYesNo2.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                CompInfo.EnterKey_NotValid = True
            End If
            ' Reached when Enter found no empty nature cell, or for another key. An empty nature
            ' cell only has its list moved over the cell here, not shown.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Nature_Markup And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Nature_Markup).Value) = 0) Then
                NatureList.TextBox1.Text = "" : NatureList.TextBox1.SelectionStart = 1
                NatureList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                NatureList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                NatureList.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            Else
                Dim i As Integer
                ' Looks for the next visible cell to the right. With all columns visible, the scan
                ' from column 3 stops at 4. Starting from the last column, it ends with i equal to
                ' the current column.
                If KpGridW1.Grid.CurrentCell.ColumnIndex + 1 <> KpGridW1.Grid.ColumnCount Then
                    For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount
                        If i = KpGridW1.Grid.ColumnCount Then
                            i = KpGridW1.Grid.CurrentCell.ColumnIndex
                            Me.lastVisible_Colindex = i + 1
                            Exit For
                        ElseIf (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True) Then
                            Exit For
                        End If
                    Next
                Else
                    i = KpGridW1.Grid.CurrentCell.ColumnIndex
                End If
                ' These blocks only position the calculated-on and Y/N lists over an empty cell.
                ' Whether one is visible decides, below, whether Enter moves on.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ValueCalulted And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ValueCalulted).Value) = 0 Then
                    ItemCalOn.TextBox1.Text = "" : ItemCalOn.TextBox1.SelectionStart = 1
                    ItemCalOn.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ItemCalOn.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ItemCalOn.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountPostingYesNo And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPostingYesNo).Value) = 0 Then
                    ListYesNo.TextBox1.Text = "" : ListYesNo.TextBox1.SelectionStart = 1
                    ListYesNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListYesNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListYesNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AffectThegoodSold And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AffectThegoodSold).Value) = 0 Then
                    ListYesNo2.TextBox1.Text = "" : ListYesNo2.TextBox1.SelectionStart = 1
                    ListYesNo2.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListYesNo2.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListYesNo2.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                End If
                ' The account list opens and takes focus for an empty account cell in a row that
                ' posts ("Y"), whichever key reached here.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AccountHeadPost And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountHeadPost).Value) = 0) And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPostingYesNo).Value = "Y") Then
                    ListMaster.TextBox1.Text = "" : ListMaster.TextBox1.SelectionStart = 1
                    ListMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    ListMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    ListMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    ListMaster.Visible = True
                    ListMaster.Focus()
                ElseIf e.KeyCode = Keys.Enter And Not (ItemCalOn.Visible Or ListYesNo.Visible Or ListYesNo2.Visible) Then
                    ' An empty list cell's list, opened above by this Enter, stays open for a choice: Enter moves on otherwise.
                    If KpGridW1.Grid.CurrentCell.ColumnIndex <> 5 Then
                        ' Columns 0–4 step one to the right; column 5, cost of goods, is the last.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex + 1)
                        KpGridW1.Focus()

                    ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        ' After the last column of the last row (the grid has as many rows as steps), Enter goes to Save.
                        cmdSave.Focus()
                    Else
                        ' From the last column of any row but the last, Enter goes to the first
                        ' column of the next row. On row 2 of 3, it moves to row 3 column 0.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the master history report filtered to this master's code. The label is shown only when
    ''' ModifyMaster_Load has built the check-list text.
    ''' </summary>
    Private Sub LblCheckListDetail_Click(sender As Object, e As EventArgs) Handles LblCheckListDetail.Click
        Dim newfrm As New frmReportLst
        newfrm.NewMasterType = "Mastercodehistory"
        newfrm.ReportFilters.Add(ModMasterCode)
        newfrm.ShowDialog(Me)
        newfrm.Dispose()
    End Sub

    Private Sub txtName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.Text_KeyDown
        ' F7 in an empty name box fills in the name of this type's master with the highest code;
        ' with text already in the box the key does nothing.
        If e.KeyCode = Keys.F7 And Len(Trim(txtName.TextBox1.Text)) = 0 Then
            Dim mrs As New ADODB.Recordset : Dim mSql As String
            mrs = New ADODB.Recordset : mrs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            If MarkupDiscountType = "Discount" Then
                mrs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 30 & " order by code desc ", 1)
            Else
                mrs = C_EQ.RunSqlQueryReturn("SELECT top 1 Name FROM Master1  where mastertype =" & 31 & " order by code desc ", 1)
            End If
            ' With no master of this type stored, the box stays empty.
            If mrs.RecordCount > 0 Then txtName.TextBox1.Text = mrs.Fields("Name").Value

        End If
    End Sub
End Class
