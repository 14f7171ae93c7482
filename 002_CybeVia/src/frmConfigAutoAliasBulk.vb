' Bulk-assigns generated aliases to master1 rows of mastertype 6 (item path) or mastertype 2
' (account path), chosen by the public AliasType field, and stores a counter in v59 with each
' alias. cmdSave_Click asks for confirmation and checks the selected group's own flag, then calls
' ItemAliasGenerate or AccountAliasGenerate. Each generator picks the rows to process and finds
' the group whose settings apply through the get*GrpCode helpers. It then builds prefix + padded
' number + suffix, settles clashes and existing aliases through modal dialogs, and updates rows
' one at a time. The shared YesNoClick value carries each dialog's answer back into the loops, and
' the group text box holds each row's parent group name while a run is going. Load must run first,
' because it fills the scope list and enables or disables the group controls that the generators
' and txtGrpName_Validated test.
Imports ADODB

Public Class frmConfigAutoAliasBulk
    ''' <summary>
    ''' The opener sets this before the form loads. The value "Account" selects the account path in
    ''' Load, cmdSave_Click and txtGrpName_Validated; every other value, Nothing included, selects
    ''' the item path.
    ''' </summary>
    Public AliasType As String
    Dim ConfMisc As MasterStuctures.udtConfigMisc
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: Escape asks before closing, and Alt+S or F2 runs the same save handler
    ''' as the button. And binds tighter than Or, so the test reads (S with Alt) or F2, and F2 alone
    ''' triggers a save whatever modifiers are held.
    ''' </summary>
    Private Sub frmConfigAutoAliasBulk_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset before each dialog so that a reply left over from an earlier
            ' dialog cannot be read as this one; only 1 closes the form.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Me.Close()
        ElseIf e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 Then
            cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Progress counter shared by both generators. Each generator resets it to 1, and it supplies
    ''' the percentage shown for every row reached.
    ''' </summary>
    Dim prg As Integer
    ''' <summary>
    ''' With separate groups on, each row's settings come from its parent group when that group's B6
    ''' flag is set, and otherwise from a flagged group among its ancestors. The counter is then the
    ''' highest V59 in that group's subtree. With separate groups off, the global inventory settings
    ''' apply, along with the highest V59 over all mastertype 6 rows. Each candidate alias is
    ''' checked for clashes and then written together with its counter, unless the user keeps an
    ''' existing alias.
    ''' </summary>
    Private Sub ItemAliasGenerate()

        prg = 1

        Dim Result As Integer = 1
        Dim skipAllAlias As Boolean = False
        Dim Prefix As String = ""
        Dim Suffix As String = ""
        ' NumberLength holds the numeric part of the alias as a string, not a length; it is padded
        ' with PadLeft and incremented when a clash is found.
        Dim NumberLength As String = "1"
        ' Len is the padded width of the number; 0 leaves the number as it is, because PadLeft
        ' never shortens a string.
        Dim Len As Integer = 0
        Dim AliasName As String = ""
        Dim AllocateGrp As Integer = 0
        Dim rsmaster As New ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim mastertypeofSelectedGrp As Boolean = False
        Dim strinrange As String = ""
        Dim rsCodeRange As ADODB.Recordset
        Dim ParentCode As String
        Dim tempParentCode As Long
        Dim Aliastemp As String
        Dim rssettings As ADODB.Recordset

        ' Pre-check for All Groups: walk every mastertype 5 row and warn about each one that has
        ' no auto alias configuration, neither on itself nor on a flagged ancestor. Exit Do leaves
        ' only this warning loop; rsmaster is reassigned below and generation still runs.
        If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True And KpListDefault1.TextBox1.Text = "All Groups" Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,B6,name from master1 where mastertype=5 order by name", 1)
            If rsmaster.RecordCount > 0 Then
                Do While rsmaster.EOF = False
                    ' A row whose own B6 is 0 gets a fresh ancestor list. The trailing "-1" closes
                    ' the list that getItemGrpCode ends with ", ", so "12 ,3, 7, " becomes "12 ,3,
                    ' 7, -1".
                    If rsmaster.Fields("B6").Value = 0 Then
                        mastertypeofSelectedGrp = False
                        strinrange = getItemGrpCode(rsmaster.Fields("code").Value) & "-1"
                    End If
                    If mastertypeofSelectedGrp = False Then
                        rssettings = New Recordset
                        ' Takes the highest-coded row in the ancestor list that has both B6 and B8
                        ' set to -1; any such row means the group inherits a configuration.
                        rssettings = C_EQ.RunSqlQueryReturn("Select  top 1 code,B6,B8  from master1 where mastertype=5 and code in (" & strinrange & ") and B6=-1 and B8=-1 order by code desc ", 1)
                        If rssettings.RecordCount > 0 Then
                            If rssettings.Fields("B6").Value = -1 And rssettings.Fields("B8").Value = -1 Then
                                mastertypeofSelectedGrp = True
                            Else
                                mastertypeofSelectedGrp = False
                            End If
                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    End If
                    If mastertypeofSelectedGrp = False Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Alert !!"
                        frmMsgYesNo.lblMsg.Text = "Auto alias configuration is missing for Group " & rsmaster.Fields("name").Value & " . Do you want to proceed to check next group?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        ' 0 (the reset value) or 27 stops the warnings; 1 moves on to the next
                        ' group.
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            Exit Do
                        End If
                    Else
                    End If
                    rsmaster.MoveNext()
                Loop
            End If
        End If
        ' Choose the rows to process. The disabled-controls case is tested first because Load
        ' leaves the scope text at "Selected Group" even when both controls are disabled.
        ' Otherwise, Selected Group narrows the query to rows whose parentgrp is the chosen
        ' group's code.
        If txtGrpName.Enabled = False And KpListDefault1.Enabled = False Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=6 order by name", 1)
        ElseIf KpListDefault1.TextBox1.Text = "All Groups" And KpListDefault1.Enabled = True Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=6 order by name", 1)
        ElseIf KpListDefault1.TextBox1.Text = "Selected Group" Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=6 and parentgrp=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0) & " order by name", 1)
        End If

        ' Main loop: one alias per row. Every path to the next row goes through skipProcess.
        If rsmaster.RecordCount > 0 Then
            Do While rsmaster.EOF = False
                If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True Then
                    ' The group text box serves as scratch space here. It is set to this row's
                    ' parent group name and converted back to a code, so after a run it shows the
                    ' parent of the last processed row.
                    txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(rsmaster.Fields("ParentGrp").Value)
                    rsTemp = New Recordset
                    rsTemp = C_EQ.RunSqlQueryReturn("Select code,B6  from master1 where mastertype=5 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0) & "", 1)
                    If rsTemp.RecordCount > 0 Then
                        ' The parent group is configured itself, so the counter range is that
                        ' group plus all its descendants.
                        If rsTemp.Fields("B6").Value = -1 Then
                            mastertypeofSelectedGrp = True
                            strinrange = getItemGrpCode2(rsTemp.Fields("code").Value) & "-1"

                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    Else
                        mastertypeofSelectedGrp = False
                    End If
                    ' The parent is not configured, so look for a flagged ancestor and, if one
                    ' exists, use that ancestor's subtree as the range. All groups under one
                    ' configuring group therefore share one counter.
                    If mastertypeofSelectedGrp = False Then
                        strinrange = getItemGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0)) & "-1"
                        Dim rssettingstemp As ADODB.Recordset
                        rssettingstemp = New Recordset
                        rssettingstemp = C_EQ.RunSqlQueryReturn("Select  top 1 code,B6,B8  from master1 where mastertype=5 and code in (" & strinrange & ") and B6=-1 and B8=-1 order by code desc ", 1)
                        If rssettingstemp.RecordCount > 0 Then
                            If rssettingstemp.Fields("B6").Value = -1 And rssettingstemp.Fields("B8").Value = -1 Then
                                mastertypeofSelectedGrp = True
                                strinrange = getItemGrpCode2(rssettingstemp.Fields("code").Value) & "-1"
                            Else
                                mastertypeofSelectedGrp = False
                            End If
                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    End If

                    ' Rows with no configured group in reach get no alias and no update.
                    If mastertypeofSelectedGrp = False Then
                        GoTo skipProcess

                    ElseIf mastertypeofSelectedGrp = True Then
                        AllocateGrp = 0
                        rsCodeRange = New Recordset
                        ' AllocateGrp becomes the highest V59 among rows whose parent lies in the
                        ' range. When no such row has a V59, Max returns null and AllocateGrp
                        ' stays 0.
                        rsCodeRange = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=6 and parentgrp in (" & strinrange & ")", 1)
                        If rsCodeRange.RecordCount > 0 Then
                            If Not IsDBNull(rsCodeRange.Fields("v").Value) Then
                                AllocateGrp = Val(rsCodeRange.Fields("v").Value)
                            End If
                        Else
                            AllocateGrp = 0
                        End If

                        If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                            Prefix = ""
                            Suffix = ""
                            NumberLength = "1"
                            Len = 0
                            Aliastemp = ""
                            rssettings = New Recordset
                            ' Numbering settings from the group(s) in the range with b4 = -1: t2
                            ' is the prefix, t3 the suffix, v9 the start number, and b5 the
                            ' padding flag with t4 as the padding character and v10 as the width.
                            ' Values come from the first returned row.
                            rssettings = C_EQ.RunSqlQueryReturn("Select v9,v10,t2,t3,t4,b5 from master1 where mastertype=5 and code in (" & strinrange & ") and b4=-1", 1)
                            If rssettings.RecordCount > 0 Then
                                If Not IsDBNull(rssettings.Fields("t2").Value) Then
                                    Prefix = rssettings.Fields("t2").Value
                                End If
                                If Not IsDBNull(rssettings.Fields("t3").Value) Then
                                    Suffix = rssettings.Fields("t3").Value
                                End If
                                ' Example: v9 = 100 with a highest V59 of 5 gives a number of 105;
                                ' with no earlier allocation the number is just v9. AllocateGrp
                                ' then becomes 6, or 1 if it was 0.
                                If AllocateGrp = 0 Then
                                    If Not IsDBNull(rssettings.Fields("v9").Value) Then
                                        NumberLength = rssettings.Fields("v9").Value
                                    End If
                                Else
                                    If Not IsDBNull(rssettings.Fields("v9").Value) Then
                                        NumberLength = rssettings.Fields("v9").Value + AllocateGrp
                                    End If
                                End If
                                If rssettings.Fields("b5").Value = -1 Then
                                    Aliastemp = rssettings.Fields("t4").Value
                                    Len = rssettings.Fields("v10").Value
                                End If
                            End If
                            AliasName = ""

                            ' Example: Prefix "IT", number "105", padding "0", width 5 and Suffix
                            ' "X" give "00105" from PadLeft and the alias "IT00105X". The padding
                            ' string is converted to a Char, so only its first character is used,
                            ' and Trim removes outer spaces from the whole result.
                            AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)

                            If AllocateGrp = 0 Then
                                AllocateGrp = 1
                            Else
                                AllocateGrp = AllocateGrp + 1
                            End If

                        End If
                    End If

                ElseIf GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = False Then
                    ' Separate groups off: one counter over all mastertype 6 rows, with numbering
                    ' taken from the global inventory settings. Example: StartNumber 1000 and a
                    ' highest V59 of 0 give "1000"; with FixLength on, PaddingChr "0" and
                    ' TotalLength 6, this pads to "001000".
                    AllocateGrp = 0
                    rsCodeRange = New Recordset
                    rsCodeRange = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=6", 1)
                    If rsCodeRange.RecordCount > 0 Then
                        If Not IsDBNull(rsCodeRange.Fields("v").Value) Then
                            AllocateGrp = Val(rsCodeRange.Fields("v").Value)
                        End If
                    Else
                        AllocateGrp = 0
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableAutoAlias = True Then
                        Prefix = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Prefix

                        NumberLength = (GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.StartNumber + AllocateGrp).ToString()

                        Suffix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix
                        Aliastemp = ""
                        Len = 0
                        If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.FixLength = True Then
                            Aliastemp = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.PaddingChr
                            Len = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.TotalLength
                        End If


                        AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)
                        If AllocateGrp = 0 Then
                            AllocateGrp = 1
                        Else
                            AllocateGrp = AllocateGrp + 1
                        End If
                    End If

                End If
                ' Rebuilt from the current prefix, number, width and padding so that both branches
                ' reach the clash check through the same formula.
                AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)
                ' Clash loop: while C_MS.MasterName2Code resolves the candidate to a positive code
                ' that is not this row's, ask the user. Yes skips the row; No moves to the next
                ' number and tests again. The loop therefore ends only on a free candidate, a
                ' candidate that resolves to this row, or a skip.
                Do While rsmaster.Fields("code").Value <> C_MS.MasterName2Code(AliasName, 6, 0) And C_MS.MasterName2Code(AliasName, 6, 0) > 0
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Alert"
                    frmMsgYesNo.lblMsg.Text = "Alias Already Exist In " & C_MS.MasterAlias2Name(AliasName, 6, 0) & " Master. Want to Skip ? "
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 1 Then
                        'If the user skip save the next number by updating the V59
                        Dim rsUpdate As ADODB.Recordset
                        rsUpdate = New ADODB.Recordset
                        rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='' , v59=" & AllocateGrp + 1 & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                        ' Skipping here bypasses the progress update, the override prompt and the
                        ' normal write for this row.
                        GoTo skipProcess
                    Else
                        ' NumberLength is a String, so VB converts it for the addition and back
                        ' again on assignment: "105" becomes "106". The padded alias is then
                        ' rebuilt from it.
                        NumberLength = NumberLength + 1
                        AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)
                    End If
                Loop
                ' AllocateGrp takes the number actually used, so the v59 written below records
                ' that number, for example 106 after one retry from 105.
                AllocateGrp = NumberLength
                ' Percentage of rows reached; for example, the 3rd of 12 rows gives 25. DoEvents
                ' between the short sleeps lets the bar and the name label repaint inside this
                ' long-running handler.
                KpBackScreen1.ProgBar.Value = (prg / rsmaster.RecordCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                prg = prg + 1
                System.Threading.Thread.Sleep(1)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1)
                lblmaster.Visible = True
                lblmaster.Text = rsmaster.Fields("name").Value
                ' A row that already has a non-blank alias is only overwritten with the user's
                ' consent. Once Skip All has set Result to 2, such rows are skipped without asking
                ' for the rest of this run.
                If Strings.Len(Trim(rsmaster.Fields("alias").Value)) > 0 Then
                    If Result = 2 Then
                        GoTo skipProcess
                    End If
                    YesNoClick = 0
                    frmMsgYesNoCancel.MsgImg.Image = My.Resources.Question
                    frmMsgYesNoCancel.lblTitle.Text = "Alert"
                    frmMsgYesNoCancel.lblMsg.Text = "Alias Exist In " & rsmaster.Fields("name").Value & " Master want to Override."
                    frmMsgYesNoCancel.cmdYes.Text = "Override"
                    frmMsgYesNoCancel.cmdNo.Text = "Skip"
                    frmMsgYesNoCancel.cmdCancel.Text = "Skip All"
                    frmMsgYesNoCancel.ShowDialog(Me)
                    frmMsgYesNoCancel.Dispose()
                    ' 1 overrides the alias, 2 skips this row only, and 0 (the reset value) means
                    ' Skip All. Result goes back to 1 on either of the other two answers.
                    If YesNoClick = 1 Then
                        Result = 1
                        Dim rsUpdate As ADODB.Recordset
                        rsUpdate = New ADODB.Recordset
                        ' Single quotes in the alias are doubled for the SQL literal, so O'K is
                        ' written as O''K. v59 receives the counter so that later runs continue
                        ' past it.
                        rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='" & Replace(AliasName, "'", "''") & "' , v59=" & AllocateGrp & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                    ElseIf YesNoClick = 2 Then
                        Result = 1
                    ElseIf YesNoClick = 0 Then
                        Result = 2
                    Else
                    End If
                Else
                    Dim rsUpdate As ADODB.Recordset
                    rsUpdate = New ADODB.Recordset
                    ' Rows without an alias are written directly, without a prompt.
                    rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='" & Replace(AliasName, "'", "''") & "' , v59=" & AllocateGrp & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                End If
' Every skip path joins here so that the recordset still advances.
skipProcess:
                rsmaster.MoveNext()
            Loop
        End If
        ' Hidden once the loop ends, including when no rows were found.
        KpBackScreen1.ProgBar.Visible = False
    End Sub
    ''' <summary>
    ''' Account counterpart of ItemAliasGenerate for mastertype 2 rows. It uses mastertype 1 groups,
    ''' the b4 flag, and settings columns v6 (start number), v7 (width) and b3 (padding flag), with
    ''' t2 to t4 as in the item version. It differs in two ways: a null alias is treated as no
    ''' alias, and AllocateGrp is replaced by the final number only while it is still 0.
    ''' </summary>
    Private Sub AccountAliasGenerate()
        prg = 1
        Dim Result As Integer = 1
        Dim skipAllAlias As Boolean = False
        Dim Prefix As String = ""
        Dim Suffix As String = ""
        Dim Number As String = ""
        ' Holds the numeric part of the alias as a string; the settings branches below set it
        ' before it is used.
        Dim NumberLength As String = "0"
        Dim AliasName As String = ""
        Dim AllocateGrp As Integer = 0
        Dim rsmaster As New ADODB.Recordset
        Dim rsTemp As ADODB.Recordset
        Dim Len As Integer = 0
        Dim mastertypeofSelectedGrp As Boolean = False
        Dim strinrange As String = ""
        Dim rsCodeRange As ADODB.Recordset
        Dim tempParentCode As Long
        Dim ParentCode As String
        Dim Aliastemp As String
        Dim rssettings As ADODB.Recordset
        ' All Groups pre-check over mastertype 1 rows: a row whose own b4 is non-zero counts as
        ' configured, and any other row has its ancestors searched. As in the item version, Exit
        ' Do ends only the warnings, and generation continues.
        If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True And KpListDefault1.TextBox1.Text = "All Groups" Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,b4,name from master1 where mastertype=1 order by name", 1)
            If rsmaster.RecordCount > 0 Then
                Do While rsmaster.EOF = False
                    If rsmaster.Fields("b4").Value = 0 Then
                        mastertypeofSelectedGrp = False
                        strinrange = getItemGrpCode(rsmaster.Fields("code").Value) & "-1"
                    Else
                        mastertypeofSelectedGrp = True
                    End If
                    If mastertypeofSelectedGrp = False Then
                        Dim rssettings1 As ADODB.Recordset
                        rssettings1 = New Recordset
                        rssettings1 = C_EQ.RunSqlQueryReturn("Select  top 1 code,b4,b5  from master1 where mastertype=1 and code in (" & strinrange & ") and B6=-1 and B8=-1 order by code desc ", 1)
                        If rssettings1.RecordCount > 0 Then
                            If rssettings1.Fields("b5").Value = -1 And rssettings1.Fields("b4").Value = -1 Then
                                mastertypeofSelectedGrp = True
                            Else
                                mastertypeofSelectedGrp = False
                            End If
                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    End If
                    If mastertypeofSelectedGrp = False Then
                        YesNoClick = 0
                        frmMsgYesNo.tmpfocusNo = True
                        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                        frmMsgYesNo.lblTitle.Text = "Alert !!"
                        frmMsgYesNo.lblMsg.Text = "Auto alias configuration is missing for Group " & rsmaster.Fields("name").Value & " . Do you want to proceed to check next group?"
                        frmMsgYesNo.ShowDialog(Me)
                        frmMsgYesNo.Dispose()
                        If YesNoClick = 27 Or YesNoClick = 0 Then
                            Exit Do
                        End If
                    Else
                    End If
                    rsmaster.MoveNext()
                Loop
            End If
        End If
        ' Same row selection as the item version. The disabled case must stay first because Load
        ' also sets the scope text to "Selected Group" when the controls are disabled.
        If txtGrpName.Enabled = False And KpListDefault1.Enabled = False Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=2 order by name", 1)
        ElseIf KpListDefault1.TextBox1.Text = "All Groups" And KpListDefault1.Enabled = True Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=2 order by name", 1)
        ElseIf KpListDefault1.TextBox1.Text = "Selected Group" Then
            rsmaster = C_EQ.RunSqlQueryReturn("select code,name,alias,ParentGrp from master1 where mastertype=2 and parentgrp=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0) & " order by name", 1)
        End If
        If rsmaster.RecordCount > 0 Then
            Do While rsmaster.EOF = False
                If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                    ' The parent group name passes through the text box and back to a code, so the
                    ' last row's parent stays shown after the run.
                    txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(rsmaster.Fields("ParentGrp").Value)
                    rsTemp = New Recordset
                    rsTemp = C_EQ.RunSqlQueryReturn("Select code,b4  from master1 where mastertype=1 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0) & "", 1)
                    If rsTemp.RecordCount > 0 Then
                        If rsTemp.Fields("B4").Value = -1 Then
                            mastertypeofSelectedGrp = True
                            strinrange = getAccGrpCode2(rsTemp.Fields("code").Value) & "-1"

                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    Else
                        mastertypeofSelectedGrp = False
                    End If
                    ' The parent is not flagged, so use the highest-coded ancestor-list row with
                    ' b4 and b5 both -1, and number over that ancestor's subtree.
                    If mastertypeofSelectedGrp = False Then
                        strinrange = getAccGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0)) & "-1"
                        Dim rssettingstemp As ADODB.Recordset
                        rssettingstemp = New Recordset

                        rssettingstemp = C_EQ.RunSqlQueryReturn("Select  top 1 code,b4,b5  from master1 where mastertype=1 and code in (" & strinrange & ") and b4=-1 and b5=-1 order by code desc ", 1)
                        If rssettingstemp.RecordCount > 0 Then
                            If rssettingstemp.Fields("B4").Value = -1 And rssettingstemp.Fields("b5").Value = -1 Then
                                mastertypeofSelectedGrp = True
                                strinrange = getAccGrpCode2(rssettingstemp.Fields("code").Value) & "-1"
                            Else
                                mastertypeofSelectedGrp = False
                            End If
                        Else
                            mastertypeofSelectedGrp = False
                        End If

                    End If

                    If mastertypeofSelectedGrp = False Then
                        GoTo skipProcess

                    ElseIf mastertypeofSelectedGrp = True Then
                        AllocateGrp = 0
                        Dim rssettingstemp As ADODB.Recordset
                        rsCodeRange = New Recordset
                        ' Highest V59 among rows under the groups in the range; a null maximum
                        ' leaves AllocateGrp at 0.
                        rsCodeRange = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2 and parentgrp in (" & strinrange & ")", 1)
                        If rsCodeRange.RecordCount > 0 Then
                            If Not IsDBNull(rsCodeRange.Fields("v").Value) Then
                                AllocateGrp = Val(rsCodeRange.Fields("v").Value)
                            End If
                        Else
                            AllocateGrp = 0
                        End If

                        If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                            Prefix = ""
                            Suffix = ""
                            NumberLength = "1"
                            Len = 0
                            Aliastemp = ""

                            rssettings = New Recordset
                            ' Settings from the flagged group(s) in the range. Null columns keep
                            ' the reset values set just above, so the number starts at "1" and
                            ' stays unpadded.
                            rssettings = C_EQ.RunSqlQueryReturn("Select v6,v7,t2,t3,t4,b3 from master1 where mastertype=1 and code in (" & strinrange & ") and b4=-1", 1)
                            If rssettings.RecordCount > 0 Then
                                If Not IsDBNull(rssettings.Fields("t2").Value) Then
                                    Prefix = rssettings.Fields("t2").Value
                                End If
                                If Not IsDBNull(rssettings.Fields("t3").Value) Then
                                    Suffix = rssettings.Fields("t3").Value
                                End If
                                If AllocateGrp = 0 Then
                                    If Not IsDBNull(rssettings.Fields("v6").Value) Then
                                        NumberLength = rssettings.Fields("v6").Value
                                    End If
                                Else
                                    If Not IsDBNull(rssettings.Fields("v6").Value) Then
                                        NumberLength = rssettings.Fields("v6").Value + AllocateGrp
                                    End If
                                End If
                                If rssettings.Fields("b3").Value = -1 Then
                                    Aliastemp = rssettings.Fields("t4").Value
                                    Len = rssettings.Fields("v7").Value
                                End If
                            End If
                            AliasName = ""

                            AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)

                            If AllocateGrp = 0 Then
                                AllocateGrp = 1
                            Else
                                AllocateGrp = AllocateGrp + 1
                            End If
                        End If
                    End If

                ElseIf GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = False Then
                    AllocateGrp = 0
                    Dim rssettingstemp As ADODB.Recordset
                    rsCodeRange = New Recordset
                    ' Separate groups off: a single counter over all mastertype 2 rows, with the
                    ' global account settings. For example, StartNumber 500 with a highest V59 of
                    ' 12 gives 512.
                    rsCodeRange = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=2", 1)
                    If rsCodeRange.RecordCount > 0 Then
                        If Not IsDBNull(rsCodeRange.Fields("v").Value) Then
                            AllocateGrp = Val(rsCodeRange.Fields("v").Value)
                        End If
                    Else
                        AllocateGrp = 0
                    End If

                    If GlobalConstant.ConfAcctVij.EnableAutoAlias = True Then
                        Prefix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Prefix
                        NumberLength = (GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.StartNumber + AllocateGrp).ToString()
                        Suffix = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.Suffix
                        Aliastemp = ""
                        Len = 0
                        If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.FixLength = True Then
                            Aliastemp = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.PaddingChr
                            Len = GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.TotalLength
                        End If

                        AliasName = ""
                        AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)
                        If AllocateGrp = 0 Then
                            AllocateGrp = 1
                        Else
                            AllocateGrp = AllocateGrp + 1
                        End If

                    End If
                End If
                ' Same clash check as the item version, with 2 as the type argument to the C_MS
                ' lookups.
                AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)
                Do While rsmaster.Fields("code").Value <> C_MS.MasterName2Code(AliasName, 2, 0) And C_MS.MasterName2Code(AliasName, 2, 0) > 0
                    YesNoClick = 0
                    frmMsgYesNo.MsgImg.Image = My.Resources.Question
                    frmMsgYesNo.lblTitle.Text = "Alert"
                    frmMsgYesNo.lblMsg.Text = "Alias Already Exist In " & C_MS.MasterAlias2Name(AliasName, 2, 0) & " Master. Want to Skip ? "
                    frmMsgYesNo.ShowDialog(Me)
                    frmMsgYesNo.Dispose()
                    If YesNoClick = 1 Then

                        'If the user skip save the next number by updating the V59
                        Dim rsUpdate As ADODB.Recordset
                        rsUpdate = New ADODB.Recordset
                        rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='' , v59=" & AllocateGrp + 1 & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                        ' Moves to the next row without writing the new alias.
                        GoTo skipProcess
                    Else
                        NumberLength = NumberLength + 1
                        AliasName = Trim(Prefix & NumberLength.PadLeft(Len, Aliastemp) & Suffix)


                    End If
                Loop
                ' Only a zero AllocateGrp takes the final number; otherwise v59 receives the
                ' counter worked out above.
                If AllocateGrp = 0 Then
                    AllocateGrp = NumberLength
                End If
                KpBackScreen1.ProgBar.Value = (prg / rsmaster.RecordCount) * 100
                KpBackScreen1.ProgBar.Visible = True
                prg = prg + 1
                System.Threading.Thread.Sleep(1)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1)
                lblmaster.Visible = True
                lblmaster.Text = rsmaster.Fields("name").Value
                ' A null alias is treated as no alias and written straight away, so the Trim below
                ' only sees values that are not null.
                If Not IsDBNull(rsmaster.Fields("alias").Value) Then
                    If Strings.Len(Trim(rsmaster.Fields("alias").Value)) > 0 Then
                        If Result = 2 Then
                            GoTo skipProcess
                        End If
                        YesNoClick = 0
                        frmMsgYesNoCancel.MsgImg.Image = My.Resources.Question
                        frmMsgYesNoCancel.lblTitle.Text = "Alert"
                        frmMsgYesNoCancel.lblMsg.Text = "Alias Exist In " & rsmaster.Fields("name").Value & " Master want to Override."
                        frmMsgYesNoCancel.cmdYes.Text = "Override"
                        frmMsgYesNoCancel.cmdNo.Text = "Skip"
                        frmMsgYesNoCancel.cmdCancel.Text = "SkipAll"
                        frmMsgYesNoCancel.ShowDialog(Me)
                        frmMsgYesNoCancel.Dispose()
                        If YesNoClick = 1 Then
                            Result = 1
                            Dim rsUpdate As ADODB.Recordset
                            rsUpdate = New ADODB.Recordset
                            ' Override writes the new alias, with quotes doubled, and the counter.
                            rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='" & Replace(AliasName, "'", "''") & "' , v59=" & AllocateGrp & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                        ElseIf YesNoClick = 2 Then
                            Result = 1
                        ElseIf YesNoClick = 0 Then
                            Result = 2
                        Else
                        End If
                    Else
                        Dim rsUpdate As ADODB.Recordset
                        rsUpdate = New ADODB.Recordset
                        rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='" & Replace(AliasName, "'", "''") & "' , v59=" & AllocateGrp & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                    End If
                Else
                    Dim rsUpdate As ADODB.Recordset
                    rsUpdate = New ADODB.Recordset
                    rsUpdate = C_EQ.RunSqlQueryExecute("Update master1 set alias='" & Replace(AliasName, "'", "''") & "' , v59=" & AllocateGrp & " where code=" & rsmaster.Fields("code").Value & "", 1, 0, "")
                End If
skipProcess:
                rsmaster.MoveNext()
            Loop
        End If
        KpBackScreen1.ProgBar.Visible = False
    End Sub

    ''' <summary>
    ''' Runs the generation after the user confirms. For Selected Group with separate groups on, it
    ''' reads only the chosen group's own flag (b4 for accounts, b6 for items), without the ancestor
    ''' search used in txtGrpName_Validated, and stops with a message when that flag is not set.
    ''' Once a generator returns, the success message and Close follow, however many rows were
    ''' skipped.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim rsettings As ADODB.Recordset
        rsettings = New Recordset
        YesNoClick = 0
        frmMsgYesNo.tmpfocusNo = True
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Alert !!"
        frmMsgYesNo.lblMsg.Text = "This Process Can't Be Reversed. Do You Really Want To Start The Process ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        Dim EnableAlias As Boolean = False

        ' 0 (the reset value) or 27 cancels before anything is written to the database.
        If YesNoClick = 27 Or YesNoClick = 0 Then
            Exit Sub
        End If
        If AliasType = "Account" Then
            If KpListDefault1.TextBox1.Text = "Selected Group" And GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                rsettings = C_EQ.RunSqlQueryReturn("select b4 from master1 where mastertype=1 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0) & " ", 1)
                If rsettings.RecordCount > 0 Then
                    ' The flag is assigned straight to a Boolean, so -1 reads as True and 0 as
                    ' False; a group that is not found leaves False.
                    EnableAlias = rsettings.Fields("b4").Value
                End If
                If EnableAlias = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Alert !!"
                    frmMsgOk.lblMsg.Text = "Account Group Not Configure Auto Alias."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
            End If
            AccountAliasGenerate()
        Else
            If KpListDefault1.TextBox1.Text = "Selected Group" And GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True Then
                rsettings = C_EQ.RunSqlQueryReturn("select b6 from master1 where mastertype=5 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0) & " ", 1)
                If rsettings.RecordCount > 0 Then
                    EnableAlias = rsettings.Fields("b6").Value
                End If
                If EnableAlias = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Alert !!"
                    frmMsgOk.lblMsg.Text = "Item Group Not Configure Auto Alias."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If

            End If
            ItemAliasGenerate()
        End If
        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Message !!"
        frmMsgOk.lblMsg.Text = "Auto Alias Update Sucessfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Sizes the form to the screen below a fixed top offset, colours the KpBackScreen1 frame,
    ''' fills the scope list with its two choices and defaults it to Selected Group. AliasType then
    ''' sets the labels and the list source of txtGrpName. When the matching SeperateItemGrp setting
    ''' is off, both group controls are disabled and focus goes to Save, which makes the generators
    ''' take their all-rows branch.
    ''' </summary>
    Private Sub frmConfigAutoAliasBulk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        KpListDefault1.ListBox1.Items.Add("All Groups")
        KpListDefault1.ListBox1.Items.Add("Selected Group")
        ' The text box must also read "Selected Group", because the generators and the handlers
        ' compare TextBox1.Text, not the list selection.
        KpListDefault1.ListBox1.Text = "Selected Group"
        KpListDefault1.TextBox1.Text = "Selected Group"
        txtGrpName.ListBox1.Items.Clear()
        If AliasType = "Account" Then
            lblUdrGrp.Text = "Select Account Group"
            KpBackScreen1.lblTitle.Text = "Generate Account Bulk Alias"
            txtGrpName.ListLoadType = ListLoadType.AccountGrp
            If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                txtGrpName.Enabled = True
                KpListDefault1.Enabled = True
                txtGrpName.Focus()
            Else
                txtGrpName.TextBox1.Text = C_MS.MasterCode2Name(116)
                txtGrpName.Enabled = False
                KpListDefault1.Enabled = False
                cmdSave.Focus()
            End If
        Else
            lblUdrGrp.Text = "Select Item Group"
            KpBackScreen1.lblTitle.Text = "Generate Item Bulk Alias"
            txtGrpName.ListLoadType = ListLoadType.ItemGrp
            If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True Then
                txtGrpName.Enabled = True
                KpListDefault1.Enabled = True
                txtGrpName.Focus()
            Else
                txtGrpName.Enabled = False
                KpListDefault1.Enabled = False
                cmdSave.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the given mastertype 1 code followed by its ancestors as a ", "-separated list
    ''' ending in ", ", ready for a "-1" terminator. Each of the 21 passes reads the parent of the
    ''' current code, appends the grandparent and then the parent, and moves up one level. Codes can
    ''' therefore repeat, which does not change an IN filter. For the chain 12 → 7 → 3, the first
    ''' pass gives "12 ,3, 7, ".
    ''' </summary>
    Public Function getAccGrpCode(ByVal tempGrpName As Long) As String
        getAccGrpCode = ""
        Dim tempGroupCode As String = tempGrpName
        Dim tempAssigningCode As String = tempGrpName & " ,"
        Dim max As Integer
        Dim rs As ADODB.Recordset
        Dim rssub As ADODB.Recordset
        max = 0
        Do
            rs = New Recordset
            rs = C_EQ.RunSqlQueryReturn("select parentgrp from master1 where  mastertype=1 and code in(" & tempGroupCode & " )", 1)
            If Not rs.RecordCount = 0 Then
                Do While rs.EOF = False
                    ' Only the last row's parent is carried into the next pass; filtering on a
                    ' single code normally yields one row.
                    tempGroupCode = rs.Fields("parentgrp").Value
                    rssub = New Recordset
                    rssub = C_EQ.RunSqlQueryReturn("select parentgrp from master1 where  mastertype=1 and code in(" & rs.Fields("parentgrp").Value & " )", 1)
                    Do While rssub.EOF = False

                        tempAssigningCode = tempAssigningCode & rssub.Fields("parentgrp").Value & ", "
                        rssub.MoveNext()
                    Loop
                    tempAssigningCode = tempAssigningCode & rs.Fields("parentgrp").Value & ", "
                    rs.MoveNext()
                Loop
            End If
            max = max + 1

        Loop While max <= 20
        getAccGrpCode = tempAssigningCode
    End Function
    ''' <summary>
    ''' Returns the given code followed by descendant codes, in the same list form as getAccGrpCode.
    ''' Each pass adds every child and that child's own children, then continues from all the
    ''' children read. Depth is bounded by the same 21 passes.
    ''' </summary>
    Public Function getAccGrpCode2(ByVal tempGrpName As Long) As String
        getAccGrpCode2 = ""
        Dim tempGroupCode As String = tempGrpName
        Dim tempAssigningCode As String = tempGrpName & " ,"
        Dim max As Integer
        Dim rs As ADODB.Recordset
        Dim rssub As ADODB.Recordset
        max = 0
        Do
            rs = New Recordset
            rs = C_EQ.RunSqlQueryReturn("select code from master1 where  mastertype=1 and parentgrp in(" & tempGroupCode & " )", 1)
            If Not rs.RecordCount = 0 Then
                ' The next pass starts from every child found in this one. A pass that finds no
                ' children leaves the code list unchanged, so the remaining passes add nothing.
                tempGroupCode = ""
                Do While rs.EOF = False
                    If tempGroupCode <> "" Then tempGroupCode = tempGroupCode & ", "
                    tempGroupCode = tempGroupCode & rs.Fields("code").Value
                    rssub = New Recordset
                    rssub = C_EQ.RunSqlQueryReturn("select code from master1 where  mastertype=1 and parentgrp in(" & rs.Fields("code").Value & " )", 1)
                    Do While rssub.EOF = False

                        tempAssigningCode = tempAssigningCode & rssub.Fields("code").Value & ", "
                        rssub.MoveNext()
                    Loop
                    tempAssigningCode = tempAssigningCode & rs.Fields("code").Value & ", "
                    rs.MoveNext()
                Loop
            End If
            max = max + 1

        Loop While max <= 20
        getAccGrpCode2 = tempAssigningCode
    End Function
    ''' <summary>
    ''' Mastertype 5 version of getAccGrpCode: the same upward walk over 21 passes, returning the
    ''' start code and its ancestors as a list that ends in ", ".
    ''' </summary>
    Public Function getItemGrpCode(ByVal tempGrpName As Long) As String
        getItemGrpCode = ""
        Dim tempGroupCode As String = tempGrpName
        Dim tempAssigningCode As String = tempGrpName & " ,"
        Dim max As Integer
        Dim rs As ADODB.Recordset
        Dim rssub As ADODB.Recordset
        max = 0
        Do
            rs = New Recordset
            rs = C_EQ.RunSqlQueryReturn("select parentgrp from master1 where  mastertype=5 and code in(" & tempGroupCode & " )", 1)
            If Not rs.RecordCount = 0 Then
                Do While rs.EOF = False
                    tempGroupCode = rs.Fields("parentgrp").Value
                    rssub = New Recordset
                    rssub = C_EQ.RunSqlQueryReturn("select parentgrp from master1 where  mastertype=5 and code in(" & rs.Fields("parentgrp").Value & " )", 1)
                    Do While rssub.EOF = False

                        tempAssigningCode = tempAssigningCode & rssub.Fields("parentgrp").Value & ", "
                        rssub.MoveNext()
                    Loop
                    tempAssigningCode = tempAssigningCode & rs.Fields("parentgrp").Value & ", "
                    rs.MoveNext()
                Loop
            End If
            max = max + 1

        Loop While max <= 20
        getItemGrpCode = tempAssigningCode
    End Function
    ''' <summary>
    ''' Downward walk over mastertype 5 groups, returning the start code and its descendants.
    ''' Example: for group 4 with children 9 and 10, where 9 has child 15, the result is "4 ,15, 9,
    ''' 10, " after the first pass and "4 ,15, 9, 10, 15, " after the second. The third pass finds
    ''' no children and adds nothing.
    ''' </summary>
    Public Function getItemGrpCode2(ByVal tempGrpName As Long) As String
        getItemGrpCode2 = ""
        Dim tempGroupCode As String = tempGrpName
        Dim tempAssigningCode As String = tempGrpName & " ,"
        Dim max As Integer
        Dim rs As ADODB.Recordset
        Dim rssub As ADODB.Recordset
        max = 0
        Do
            rs = New Recordset
            rs = C_EQ.RunSqlQueryReturn("select code from master1 where  mastertype=5 and parentgrp in(" & tempGroupCode & " )", 1)
            If Not rs.RecordCount = 0 Then
                tempGroupCode = ""
                Do While rs.EOF = False
                    If tempGroupCode <> "" Then tempGroupCode = tempGroupCode & ", "
                    tempGroupCode = tempGroupCode & rs.Fields("code").Value
                    rssub = New Recordset
                    rssub = C_EQ.RunSqlQueryReturn("select code from master1 where  mastertype=5 and parentgrp in(" & rs.Fields("code").Value & " )", 1)
                    Do While rssub.EOF = False
                        tempAssigningCode = tempAssigningCode & rssub.Fields("code").Value & ", "
                        rssub.MoveNext()
                    Loop
                    tempAssigningCode = tempAssigningCode & rs.Fields("code").Value & ", "
                    rs.MoveNext()
                Loop
            End If
            max = max + 1
        Loop While max <= 20
        getItemGrpCode2 = tempAssigningCode

    End Function
    ''' <summary>
    ''' Controls the Save button when a single group is chosen. The group counts as configured if
    ''' its own flag is set (b4 for accounts, b6 for items), or if a row in its ancestor list
    ''' carries both flags (b4 and b5, or b6 and B8). Otherwise the handler reports the group, sets
    ''' the shared EnterKey_NotValid flag, moves focus to the scope list and disables Save. With
    ''' separate groups off, nothing is checked and Save keeps its state.
    ''' </summary>
    Private Sub txtGrpName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGrpName.Validated
        If KpListDefault1.TextBox1.Text = "All Groups" Then
            Exit Sub
        End If
        Dim mastertypeofSelectedGrp As Boolean = False
        Dim rsType As New ADODB.Recordset
        Dim strinrange As String = ""
        If AliasType = "Account" Then
            If GlobalConstant.ConfAcctVij.udtAccountAutoAliasConfigDet.SeperateItemGrp = True Then
                rsType = C_EQ.RunSqlQueryReturn("select b4 from master1 where mastertype=1 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0) & " ", 1)
                If rsType.RecordCount > 0 Then
                    ' A -1 in the field converts to True; a group that is not found leaves False.
                    mastertypeofSelectedGrp = rsType.Fields("b4").Value
                End If
                If mastertypeofSelectedGrp = False Then
                    strinrange = getAccGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 1, 0)) & "-1"
                    Dim rssettingstemp As ADODB.Recordset
                    rssettingstemp = New Recordset

                    rssettingstemp = C_EQ.RunSqlQueryReturn("Select  top 1 code,b4,b5  from master1 where mastertype=1 and code in (" & strinrange & ") and b4=-1 and b5=-1 order by code desc ", 1)
                    If rssettingstemp.RecordCount > 0 Then
                        If rssettingstemp.Fields("B4").Value = -1 And rssettingstemp.Fields("b5").Value = -1 Then
                            mastertypeofSelectedGrp = True
                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    Else
                        mastertypeofSelectedGrp = False
                    End If
                End If
                If mastertypeofSelectedGrp = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Alert !!"
                    frmMsgOk.lblMsg.Text = "Auto Alias feature is not configured for this " & txtGrpName.TextBox1.Text & " Group."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    EnterKey_NotValid = True
                    KpListDefault1.Focus()
                    cmdSave.Enabled = False
                    Exit Sub
                End If
                cmdSave.Enabled = True
            End If
        Else
            If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp = True Then
                rsType = C_EQ.RunSqlQueryReturn("select b6 from master1 where mastertype=5 and code=" & C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0) & " ", 1)
                If rsType.RecordCount > 0 Then
                    mastertypeofSelectedGrp = rsType.Fields("b6").Value
                End If
                If mastertypeofSelectedGrp = False Then
                    strinrange = getItemGrpCode(C_MS.MasterName2Code(txtGrpName.TextBox1.Text, 5, 0)) & "-1"
                    Dim rssettingstemp As ADODB.Recordset
                    rssettingstemp = New Recordset
                    rssettingstemp = C_EQ.RunSqlQueryReturn("Select  top 1 code,b6,B8  from master1 where mastertype=5 and code in (" & strinrange & ") and b6=-1 and B8=-1 order by code desc ", 1)
                    If rssettingstemp.RecordCount > 0 Then
                        If rssettingstemp.Fields("b6").Value = -1 And rssettingstemp.Fields("B8").Value = -1 Then
                            mastertypeofSelectedGrp = True
                        Else
                            mastertypeofSelectedGrp = False
                        End If
                    Else
                        mastertypeofSelectedGrp = False
                    End If
                End If
                If mastertypeofSelectedGrp = False Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Alert !!"
                    frmMsgOk.lblMsg.Text = "Auto Alias feature is not configured for this " & txtGrpName.TextBox1.Text & " Group."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    EnterKey_NotValid = True
                    KpListDefault1.Focus()
                    cmdSave.Enabled = False
                    Exit Sub
                End If
                cmdSave.Enabled = True
            End If
        End If
    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load

    End Sub

    ''' <summary>
    ''' Reacts only while the scope list is enabled. All Groups hides the group picker and
    ''' re-enables Save, which txtGrpName_Validated may have disabled; Selected Group shows the
    ''' picker again and leaves Save's state to the next validation.
    ''' </summary>
    Private Sub KpListDefault1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListDefault1.Text_Change
        If KpListDefault1.Enabled = True Then
            If KpListDefault1.TextBox1.Text = "All Groups" Then
                lblUdrGrp.Enabled = False
                txtGrpName.Visible = False
                cmdSave.Enabled = True
            Else
                lblUdrGrp.Enabled = True
                txtGrpName.Visible = True
            End If
        Else
        End If

    End Sub
End Class
