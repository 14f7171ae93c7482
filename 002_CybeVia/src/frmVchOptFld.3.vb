' Prepares the optional-field window of a voucher when the form loads, in one pass whose steps
' must keep their order. It first gathers the twenty text boxes, list boxes and labels into the
' indexed form fields TB, LM and LB. It then reads the series settings into VchSeri and hands each
' configured field, in order, to LoadOptFld. After that it copies the stored values in OFld_Vch
' into the slots, turning a stored code into a display name for list boxes whose load type is one
' of the optional-field lookups. Last, it restacks controls in the order given by ListBox2's
' items, so index n in every array and in OFld_Vch refers to the same slot.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmVchOptFld
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the form is first loaded, before it is displayed. Every step below writes form
    ''' state rather than returning a result, so the order of the blocks is what makes the window
    ''' consistent: arrays first, then settings, then clearing, then field setup, then values, then
    ''' stacking.
    ''' </summary>
    Private Sub frmVchOptFld_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Used only by the restacking loop at the end. It is typed as Control so that any direct
        ' child of the form can be matched by name, not just the optional-field controls gathered
        ' below.
        Dim Ctrl As Control
        ' One counter serves all four loops. Each For statement resets it, so a value left behind
        ' by the Exit For in the settings loop does not leak into the loops that follow.
        Dim i As Integer
        ' Slot order is fixed here: TBox(0) is OT1 and TBox(19) is OT20. The same index is used
        ' for LM, LB, OFld_Vch and the series settings, so reordering this list would put stored
        ' values under the wrong caption.
        Dim TBox() As KPTextBox = {OT1, OT2, OT3, OT4, OT5, OT6, OT7, OT8, OT9, OT10, OT11, OT12, OT13, OT14, OT15, OT16, OT17, OT18, OT19, OT20}
        ' Assigning the local array to the form field gives the rest of the form one indexed
        ' handle to the twenty text boxes. It must happen before the clearing loop, which reaches
        ' the controls only through TB.
        TB = TBox
        ' Built in the same slot order as the text boxes, so LM(i) is the list-box partner of
        ' TB(i). For example, LM(4) is LM5 and shares a slot with OT5 and LB5.
        Dim LBox() As KPListBox = {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20}
        ' The fill loop reads LM(i).ListLoadType and writes LM(i).TextBox1, so this assignment has
        ' to be in place before that loop runs.
        LM = LBox
        ' Labels follow the same one-to-one slot layout, with LB(0) being LB1 and LB(19) being
        ' LB20.
        Dim LabelB() As System.Windows.Forms.Label = {LB1, LB2, LB3, LB4, LB5, LB6, LB7, LB8, LB9, LB10, LB11, LB12, LB13, LB14, LB15, LB16, LB17, LB18, LB19, LB20}
        ' Held in the field LB so the clearing loop, and any later caption update, can address a
        ' label by slot number instead of by name.
        LB = LabelB
        ' Reads the settings of the series named by tmpSeriescode for this window into VchSeri.
        ' The field count and each field's caption, type, decimals, MaintainDatabase flag and
        ' master type code used by the next loop all come from this one call, so it must run
        ' before that loop.
        VchSeri = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "OptionalWindow")
        ' Blanks all twenty slots whatever the series defines. Slots past the last configured
        ' field therefore stay empty rather than keeping text left in them by the designer or by
        ' an earlier load.
        For i = 0 To 19
            ' The fill loop writes only the slots that have a stored value. An empty value set
            ' here is therefore what any slot without a stored value shows.
            TB(i).TextBox1.Text = ""
            ' Only text boxes and labels are reset here. List-box text is written only by the fill
            ' loop below, and only for slots that have a stored value and a matching load type.
            LB(i).Text = ""
        Next
        ' Walks the configured fields in order up to VchSeri.OptFld. With OptFld = 0 the range is
        ' 0 To -1, the body never runs, and all twenty slots stay blank from the clearing loop.
        For i = 0 To VchSeri.OptFld - 1
            ' Len returns 0 for both an empty caption and a Nothing caption, so either one counts
            ' as the end of the configured list.
            If Len(VchSeri.udtMasterOptionalFld(i).Caption) = 0 Then
                ' Leaving the loop, rather than skipping one entry, means nothing after a blank
                ' caption is set up. With OptFld = 5, captions at fields 0 to 2 and a blank at 3,
                ' LoadOptFld runs three times and field 4 is never loaded, even if it has a
                ' caption.
                Exit For
            End If
            ' Each argument is wrapped in parentheses, which in Visual Basic passes a copy of the
            ' value even to a ByRef parameter, so LoadOptFld cannot write back into VchSeri.
            ' Decimals is converted with Val and then CInt. "2" gives 2, and "3abc" gives 3
            ' because Val stops at the first non-numeric character. An empty or non-numeric string
            ' gives 0, and "2.5" rounds to the even value 2.
            LoadOptFld((VchSeri.udtMasterOptionalFld(i).Caption), (VchSeri.udtMasterOptionalFld(i).Type), CInt(Val(VchSeri.udtMasterOptionalFld(i).Decimals)), (VchSeri.udtMasterOptionalFld(i).MaintainDatabase), (VchSeri.udtMasterOptionalFld(i).MasterTypecode))
        Next
        ' Processes window messages queued by the setup above before stored values are written
        ' into the controls. Any event handlers those messages trigger run at this point, still
        ' inside the Load handler.
        System.Windows.Forms.Application.DoEvents()
        ' Copies saved values into the slots. It runs over all twenty slots, not just the
        ' configured count, so a value stored for a slot with no configured field is still written
        ' into that slot's text box. OFld_Vch must hold at least twenty entries, because index 19
        ' is read.
        For i = 0 To 19
            ' A slot whose stored value is empty or Nothing is skipped entirely. Its text box
            ' stays blank from the clearing loop, and its list-box text is left as it was.
            If Len(OFld_Vch(i)) > 0 Then
                ' Each group below tests the list box's load type against the ten members numbered
                ' 1 to 10, or 11 to 20, of one family. A match replaces the raw code with its
                ' display name. For example, with i = 2, OFld_Vch(2) = "C01" and
                ' LM(2).ListLoadType = ListLoadType.Sale_OF3, this group matches and LM(2) shows
                ' the name returned for "C01".
                If LM(i).ListLoadType = ListLoadType.Sale_OF1 Or LM(i).ListLoadType = ListLoadType.Sale_OF2 Or LM(i).ListLoadType = ListLoadType.Sale_OF3 Or LM(i).ListLoadType = ListLoadType.Sale_OF4 Or LM(i).ListLoadType = ListLoadType.Sale_OF5 Or LM(i).ListLoadType = ListLoadType.Sale_OF6 Or LM(i).ListLoadType = ListLoadType.Sale_OF7 Or LM(i).ListLoadType = ListLoadType.Sale_OF8 Or LM(i).ListLoadType = ListLoadType.Sale_OF9 Or LM(i).ListLoadType = ListLoadType.Sale_OF10 Then
                    ' The lookup takes only the stored code. Which family matched does not change
                    ' the call, so every group below performs the same conversion on the same
                    ' value.
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' The groups are separate If blocks rather than ElseIf branches, so every later
                ' group is still evaluated after a match. Or does not short-circuit, so all ten
                ' comparisons in each group run as well: a non-empty slot goes through seventy
                ' groups, or seven hundred comparisons.
                If LM(i).ListLoadType = ListLoadType.Sale_OF11 Or LM(i).ListLoadType = ListLoadType.Sale_OF12 Or LM(i).ListLoadType = ListLoadType.Sale_OF13 Or LM(i).ListLoadType = ListLoadType.Sale_OF14 Or LM(i).ListLoadType = ListLoadType.Sale_OF15 Or LM(i).ListLoadType = ListLoadType.Sale_OF16 Or LM(i).ListLoadType = ListLoadType.Sale_OF17 Or LM(i).ListLoadType = ListLoadType.Sale_OF18 Or LM(i).ListLoadType = ListLoadType.Sale_OF19 Or LM(i).ListLoadType = ListLoadType.Sale_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Purchase types are checked in two blocks of ten, like every family here: OF1 to
                ' OF10 in this group and OF11 to OF20 in the next. Together they cover all twenty
                ' numbered members of the family.
                If LM(i).ListLoadType = ListLoadType.Purchase_OF1 Or LM(i).ListLoadType = ListLoadType.Purchase_OF2 Or LM(i).ListLoadType = ListLoadType.Purchase_OF3 Or LM(i).ListLoadType = ListLoadType.Purchase_OF4 Or LM(i).ListLoadType = ListLoadType.Purchase_OF5 Or LM(i).ListLoadType = ListLoadType.Purchase_OF6 Or LM(i).ListLoadType = ListLoadType.Purchase_OF7 Or LM(i).ListLoadType = ListLoadType.Purchase_OF8 Or LM(i).ListLoadType = ListLoadType.Purchase_OF9 Or LM(i).ListLoadType = ListLoadType.Purchase_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' The number at the end of a load type is never compared with the slot index i. A
                ' list box in slot 0 whose type is Purchase_OF12 still matches here and gets a
                ' name.
                If LM(i).ListLoadType = ListLoadType.Purchase_OF11 Or LM(i).ListLoadType = ListLoadType.Purchase_OF12 Or LM(i).ListLoadType = ListLoadType.Purchase_OF13 Or LM(i).ListLoadType = ListLoadType.Purchase_OF14 Or LM(i).ListLoadType = ListLoadType.Purchase_OF15 Or LM(i).ListLoadType = ListLoadType.Purchase_OF16 Or LM(i).ListLoadType = ListLoadType.Purchase_OF17 Or LM(i).ListLoadType = ListLoadType.Purchase_OF18 Or LM(i).ListLoadType = ListLoadType.Purchase_OF19 Or LM(i).ListLoadType = ListLoadType.Purchase_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Purchase returns are listed as their own family. Their list boxes receive a name
                ' only because these two groups exist; without them, such a list box would keep
                ' its earlier text even when a code is stored.
                If LM(i).ListLoadType = ListLoadType.Purchase_Return_OF1 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF2 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF3 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF4 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF5 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF6 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF7 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF8 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF9 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Return_OF11 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF12 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF13 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF14 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF15 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF16 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF17 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF18 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF19 Or LM(i).ListLoadType = ListLoadType.Purchase_Return_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Sale returns follow the same pattern as purchase returns, again with their own
                ' pair of groups.
                If LM(i).ListLoadType = ListLoadType.Sale_Return_OF1 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF2 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF3 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF4 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF5 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF6 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF7 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF8 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF9 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Sale_Return_OF11 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF12 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF13 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF14 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF15 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF16 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF17 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF18 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF19 Or LM(i).ListLoadType = ListLoadType.Sale_Return_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Receipt types use the same lookup as the sale and purchase types. The call does
                ' not depend on the kind of voucher, only on the stored code.
                If LM(i).ListLoadType = ListLoadType.Receipt_OF1 Or LM(i).ListLoadType = ListLoadType.Receipt_OF2 Or LM(i).ListLoadType = ListLoadType.Receipt_OF3 Or LM(i).ListLoadType = ListLoadType.Receipt_OF4 Or LM(i).ListLoadType = ListLoadType.Receipt_OF5 Or LM(i).ListLoadType = ListLoadType.Receipt_OF6 Or LM(i).ListLoadType = ListLoadType.Receipt_OF7 Or LM(i).ListLoadType = ListLoadType.Receipt_OF8 Or LM(i).ListLoadType = ListLoadType.Receipt_OF9 Or LM(i).ListLoadType = ListLoadType.Receipt_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Receipt_OF11 Or LM(i).ListLoadType = ListLoadType.Receipt_OF12 Or LM(i).ListLoadType = ListLoadType.Receipt_OF13 Or LM(i).ListLoadType = ListLoadType.Receipt_OF14 Or LM(i).ListLoadType = ListLoadType.Receipt_OF15 Or LM(i).ListLoadType = ListLoadType.Receipt_OF16 Or LM(i).ListLoadType = ListLoadType.Receipt_OF17 Or LM(i).ListLoadType = ListLoadType.Receipt_OF18 Or LM(i).ListLoadType = ListLoadType.Receipt_OF19 Or LM(i).ListLoadType = ListLoadType.Receipt_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Acc, Itm, MC and Contact load types sit among the voucher families but go
                ' through the identical code-to-name lookup. Nothing here treats one family
                ' differently from another.
                If LM(i).ListLoadType = ListLoadType.Acc_OF1 Or LM(i).ListLoadType = ListLoadType.Acc_OF2 Or LM(i).ListLoadType = ListLoadType.Acc_OF3 Or LM(i).ListLoadType = ListLoadType.Acc_OF4 Or LM(i).ListLoadType = ListLoadType.Acc_OF5 Or LM(i).ListLoadType = ListLoadType.Acc_OF6 Or LM(i).ListLoadType = ListLoadType.Acc_OF7 Or LM(i).ListLoadType = ListLoadType.Acc_OF8 Or LM(i).ListLoadType = ListLoadType.Acc_OF9 Or LM(i).ListLoadType = ListLoadType.Acc_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Acc_OF11 Or LM(i).ListLoadType = ListLoadType.Acc_OF12 Or LM(i).ListLoadType = ListLoadType.Acc_OF13 Or LM(i).ListLoadType = ListLoadType.Acc_OF14 Or LM(i).ListLoadType = ListLoadType.Acc_OF15 Or LM(i).ListLoadType = ListLoadType.Acc_OF16 Or LM(i).ListLoadType = ListLoadType.Acc_OF17 Or LM(i).ListLoadType = ListLoadType.Acc_OF18 Or LM(i).ListLoadType = ListLoadType.Acc_OF19 Or LM(i).ListLoadType = ListLoadType.Acc_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Itm_OF1 Or LM(i).ListLoadType = ListLoadType.Itm_OF2 Or LM(i).ListLoadType = ListLoadType.Itm_OF3 Or LM(i).ListLoadType = ListLoadType.Itm_OF4 Or LM(i).ListLoadType = ListLoadType.Itm_OF5 Or LM(i).ListLoadType = ListLoadType.Itm_OF6 Or LM(i).ListLoadType = ListLoadType.Itm_OF7 Or LM(i).ListLoadType = ListLoadType.Itm_OF8 Or LM(i).ListLoadType = ListLoadType.Itm_OF9 Or LM(i).ListLoadType = ListLoadType.Itm_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Itm_OF11 Or LM(i).ListLoadType = ListLoadType.Itm_OF12 Or LM(i).ListLoadType = ListLoadType.Itm_OF13 Or LM(i).ListLoadType = ListLoadType.Itm_OF14 Or LM(i).ListLoadType = ListLoadType.Itm_OF15 Or LM(i).ListLoadType = ListLoadType.Itm_OF16 Or LM(i).ListLoadType = ListLoadType.Itm_OF17 Or LM(i).ListLoadType = ListLoadType.Itm_OF18 Or LM(i).ListLoadType = ListLoadType.Itm_OF19 Or LM(i).ListLoadType = ListLoadType.Itm_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.MC_OF1 Or LM(i).ListLoadType = ListLoadType.MC_OF2 Or LM(i).ListLoadType = ListLoadType.MC_OF3 Or LM(i).ListLoadType = ListLoadType.MC_OF4 Or LM(i).ListLoadType = ListLoadType.MC_OF5 Or LM(i).ListLoadType = ListLoadType.MC_OF6 Or LM(i).ListLoadType = ListLoadType.MC_OF7 Or LM(i).ListLoadType = ListLoadType.MC_OF8 Or LM(i).ListLoadType = ListLoadType.MC_OF9 Or LM(i).ListLoadType = ListLoadType.MC_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.MC_OF11 Or LM(i).ListLoadType = ListLoadType.MC_OF12 Or LM(i).ListLoadType = ListLoadType.MC_OF13 Or LM(i).ListLoadType = ListLoadType.MC_OF14 Or LM(i).ListLoadType = ListLoadType.MC_OF15 Or LM(i).ListLoadType = ListLoadType.MC_OF16 Or LM(i).ListLoadType = ListLoadType.MC_OF17 Or LM(i).ListLoadType = ListLoadType.MC_OF18 Or LM(i).ListLoadType = ListLoadType.MC_OF19 Or LM(i).ListLoadType = ListLoadType.MC_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' As with every family, only equality with the enum members is tested. The numeric
                ' order of the ListLoadType values is not relied on anywhere in this handler.
                If LM(i).ListLoadType = ListLoadType.Contact_OF1 Or LM(i).ListLoadType = ListLoadType.Contact_OF2 Or LM(i).ListLoadType = ListLoadType.Contact_OF3 Or LM(i).ListLoadType = ListLoadType.Contact_OF4 Or LM(i).ListLoadType = ListLoadType.Contact_OF5 Or LM(i).ListLoadType = ListLoadType.Contact_OF6 Or LM(i).ListLoadType = ListLoadType.Contact_OF7 Or LM(i).ListLoadType = ListLoadType.Contact_OF8 Or LM(i).ListLoadType = ListLoadType.Contact_OF9 Or LM(i).ListLoadType = ListLoadType.Contact_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Contact_OF11 Or LM(i).ListLoadType = ListLoadType.Contact_OF12 Or LM(i).ListLoadType = ListLoadType.Contact_OF13 Or LM(i).ListLoadType = ListLoadType.Contact_OF14 Or LM(i).ListLoadType = ListLoadType.Contact_OF15 Or LM(i).ListLoadType = ListLoadType.Contact_OF16 Or LM(i).ListLoadType = ListLoadType.Contact_OF17 Or LM(i).ListLoadType = ListLoadType.Contact_OF18 Or LM(i).ListLoadType = ListLoadType.Contact_OF19 Or LM(i).ListLoadType = ListLoadType.Contact_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Payment, journal and contra types follow, each again split into members 1 to 10
                ' and 11 to 20.
                If LM(i).ListLoadType = ListLoadType.Payment_OF1 Or LM(i).ListLoadType = ListLoadType.Payment_OF2 Or LM(i).ListLoadType = ListLoadType.Payment_OF3 Or LM(i).ListLoadType = ListLoadType.Payment_OF4 Or LM(i).ListLoadType = ListLoadType.Payment_OF5 Or LM(i).ListLoadType = ListLoadType.Payment_OF6 Or LM(i).ListLoadType = ListLoadType.Payment_OF7 Or LM(i).ListLoadType = ListLoadType.Payment_OF8 Or LM(i).ListLoadType = ListLoadType.Payment_OF9 Or LM(i).ListLoadType = ListLoadType.Payment_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Payment_OF11 Or LM(i).ListLoadType = ListLoadType.Payment_OF12 Or LM(i).ListLoadType = ListLoadType.Payment_OF13 Or LM(i).ListLoadType = ListLoadType.Payment_OF14 Or LM(i).ListLoadType = ListLoadType.Payment_OF15 Or LM(i).ListLoadType = ListLoadType.Payment_OF16 Or LM(i).ListLoadType = ListLoadType.Payment_OF17 Or LM(i).ListLoadType = ListLoadType.Payment_OF18 Or LM(i).ListLoadType = ListLoadType.Payment_OF19 Or LM(i).ListLoadType = ListLoadType.Payment_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Journal_OF1 Or LM(i).ListLoadType = ListLoadType.Journal_OF2 Or LM(i).ListLoadType = ListLoadType.Journal_OF3 Or LM(i).ListLoadType = ListLoadType.Journal_OF4 Or LM(i).ListLoadType = ListLoadType.Journal_OF5 Or LM(i).ListLoadType = ListLoadType.Journal_OF6 Or LM(i).ListLoadType = ListLoadType.Journal_OF7 Or LM(i).ListLoadType = ListLoadType.Journal_OF8 Or LM(i).ListLoadType = ListLoadType.Journal_OF9 Or LM(i).ListLoadType = ListLoadType.Journal_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Journal_OF11 Or LM(i).ListLoadType = ListLoadType.Journal_OF12 Or LM(i).ListLoadType = ListLoadType.Journal_OF13 Or LM(i).ListLoadType = ListLoadType.Journal_OF14 Or LM(i).ListLoadType = ListLoadType.Journal_OF15 Or LM(i).ListLoadType = ListLoadType.Journal_OF16 Or LM(i).ListLoadType = ListLoadType.Journal_OF17 Or LM(i).ListLoadType = ListLoadType.Journal_OF18 Or LM(i).ListLoadType = ListLoadType.Journal_OF19 Or LM(i).ListLoadType = ListLoadType.Journal_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Contra_OF1 Or LM(i).ListLoadType = ListLoadType.Contra_OF2 Or LM(i).ListLoadType = ListLoadType.Contra_OF3 Or LM(i).ListLoadType = ListLoadType.Contra_OF4 Or LM(i).ListLoadType = ListLoadType.Contra_OF5 Or LM(i).ListLoadType = ListLoadType.Contra_OF6 Or LM(i).ListLoadType = ListLoadType.Contra_OF7 Or LM(i).ListLoadType = ListLoadType.Contra_OF8 Or LM(i).ListLoadType = ListLoadType.Contra_OF9 Or LM(i).ListLoadType = ListLoadType.Contra_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Contra_OF11 Or LM(i).ListLoadType = ListLoadType.Contra_OF12 Or LM(i).ListLoadType = ListLoadType.Contra_OF13 Or LM(i).ListLoadType = ListLoadType.Contra_OF14 Or LM(i).ListLoadType = ListLoadType.Contra_OF15 Or LM(i).ListLoadType = ListLoadType.Contra_OF16 Or LM(i).ListLoadType = ListLoadType.Contra_OF17 Or LM(i).ListLoadType = ListLoadType.Contra_OF18 Or LM(i).ListLoadType = ListLoadType.Contra_OF19 Or LM(i).ListLoadType = ListLoadType.Contra_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Credit-note and debit-note types each need their own pair of groups, because the
                ' checks match exact enum members rather than a range or a prefix.
                If LM(i).ListLoadType = ListLoadType.Cr_Note_OF1 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF2 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF3 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF4 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF5 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF6 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF7 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF8 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF9 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Cr_Note_OF11 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF12 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF13 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF14 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF15 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF16 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF17 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF18 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF19 Or LM(i).ListLoadType = ListLoadType.Cr_Note_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Dr_Note_OF1 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF2 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF3 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF4 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF5 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF6 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF7 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF8 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF9 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Dr_Note_OF11 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF12 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF13 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF14 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF15 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF16 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF17 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF18 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF19 Or LM(i).ListLoadType = ListLoadType.Dr_Note_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Material_Receipt_OF1 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF2 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF3 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF4 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF5 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF6 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF7 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF8 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF9 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Material_Receipt_OF11 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF12 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF13 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF14 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF15 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF16 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF17 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF18 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF19 Or LM(i).ListLoadType = ListLoadType.Material_Receipt_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Material_Issue_OF1 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF2 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF3 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF4 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF5 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF6 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF7 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF8 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF9 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Material_Issue_OF11 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF12 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF13 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF14 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF15 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF16 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF17 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF18 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF19 Or LM(i).ListLoadType = ListLoadType.Material_Issue_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Order types and open-order types are separate enum members, so each needs its
                ' own groups, even though the action taken on a match is the same.
                If LM(i).ListLoadType = ListLoadType.Sale_Order_OF1 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF2 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF3 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF4 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF5 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF6 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF7 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF8 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF9 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Sale_Order_OF11 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF12 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF13 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF14 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF15 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF16 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF17 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF18 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF19 Or LM(i).ListLoadType = ListLoadType.Sale_Order_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' An open sale order list box is converted only by this pair of groups, not by the
                ' sale order pair above, unless the two enum members share a value.
                If LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF1 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF2 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF3 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF4 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF5 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF6 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF7 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF8 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF9 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF11 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF12 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF13 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF14 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF15 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF16 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF17 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF18 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF19 Or LM(i).ListLoadType = ListLoadType.Open_Sale_Order_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Order_OF1 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF2 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF3 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF4 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF5 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF6 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF7 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF8 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF9 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Order_OF11 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF12 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF13 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF14 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF15 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF16 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF17 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF18 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF19 Or LM(i).ListLoadType = ListLoadType.Purchase_Order_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF1 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF2 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF3 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF4 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF5 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF6 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF7 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF8 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF9 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF11 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF12 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF13 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF14 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF15 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF16 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF17 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF18 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF19 Or LM(i).ListLoadType = ListLoadType.Open_Purchase_Order_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Stock journal and stock transfer types are handled the same way. Their list
                ' boxes show the name, while their text boxes get the code below.
                If LM(i).ListLoadType = ListLoadType.Stock_Journal_OF1 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF2 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF3 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF4 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF5 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF6 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF7 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF8 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF9 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Stock_Journal_OF11 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF12 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF13 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF14 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF15 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF16 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF17 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF18 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF19 Or LM(i).ListLoadType = ListLoadType.Stock_Journal_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF1 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF2 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF3 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF4 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF5 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF6 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF7 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF8 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF9 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF11 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF12 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF13 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF14 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF15 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF16 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF17 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF18 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF19 Or LM(i).ListLoadType = ListLoadType.Stock_Transfer_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Quotation types for sales and purchases are checked next, one pair of groups
                ' each.
                If LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF1 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF2 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF3 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF4 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF5 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF6 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF7 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF8 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF9 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF11 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF12 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF13 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF14 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF15 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF16 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF17 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF18 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF19 Or LM(i).ListLoadType = ListLoadType.Sale_Quotation_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF1 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF2 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF3 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF4 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF5 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF6 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF7 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF8 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF9 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF11 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF12 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF13 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF14 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF15 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF16 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF17 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF18 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF19 Or LM(i).ListLoadType = ListLoadType.Purchase_Quotation_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Work order and unassemble types follow the identical two-block pattern.
                If LM(i).ListLoadType = ListLoadType.Work_Order_OF1 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF2 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF3 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF4 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF5 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF6 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF7 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF8 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF9 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Work_Order_OF11 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF12 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF13 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF14 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF15 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF16 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF17 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF18 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF19 Or LM(i).ListLoadType = ListLoadType.Work_Order_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Unassemble_OF1 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF2 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF3 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF4 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF5 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF6 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF7 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF8 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF9 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Unassemble_OF11 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF12 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF13 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF14 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF15 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF16 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF17 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF18 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF19 Or LM(i).ListLoadType = ListLoadType.Unassemble_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Gate pass types are split into outgoing and incoming families, each with its own
                ' pair of groups.
                If LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF1 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF2 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF3 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF4 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF5 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF6 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF7 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF8 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF9 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF11 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF12 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF13 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF14 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF15 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF16 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF17 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF18 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF19 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_Out_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF1 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF2 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF3 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF4 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF5 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF6 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF7 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF8 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF9 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF11 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF12 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF13 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF14 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF15 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF16 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF17 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF18 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF19 Or LM(i).ListLoadType = ListLoadType.Gate_Pass_In_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' From here the groups are set apart by blank lines but follow the same pattern.
                ' Their order has no effect on the result, since each match writes the same value.
                If LM(i).ListLoadType = ListLoadType.QC_Material_In_OF1 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF2 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF3 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF4 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF5 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF6 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF7 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF8 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF9 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.QC_Material_In_OF11 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF12 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF13 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF14 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF15 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF16 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF17 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF18 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF19 Or LM(i).ListLoadType = ListLoadType.QC_Material_In_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                If LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF1 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF2 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF3 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF4 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF5 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF6 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF7 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF8 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF9 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF11 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF12 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF13 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF14 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF15 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF16 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF17 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF18 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF19 Or LM(i).ListLoadType = ListLoadType.QC_Material_Out_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Production types are checked here, as a separate family from the stock journal
                ' types above.
                If LM(i).ListLoadType = ListLoadType.Production_OF1 Or LM(i).ListLoadType = ListLoadType.Production_OF2 Or LM(i).ListLoadType = ListLoadType.Production_OF3 Or LM(i).ListLoadType = ListLoadType.Production_OF4 Or LM(i).ListLoadType = ListLoadType.Production_OF5 Or LM(i).ListLoadType = ListLoadType.Production_OF6 Or LM(i).ListLoadType = ListLoadType.Production_OF7 Or LM(i).ListLoadType = ListLoadType.Production_OF8 Or LM(i).ListLoadType = ListLoadType.Production_OF9 Or LM(i).ListLoadType = ListLoadType.Production_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Production_OF11 Or LM(i).ListLoadType = ListLoadType.Production_OF12 Or LM(i).ListLoadType = ListLoadType.Production_OF13 Or LM(i).ListLoadType = ListLoadType.Production_OF14 Or LM(i).ListLoadType = ListLoadType.Production_OF15 Or LM(i).ListLoadType = ListLoadType.Production_OF16 Or LM(i).ListLoadType = ListLoadType.Production_OF17 Or LM(i).ListLoadType = ListLoadType.Production_OF18 Or LM(i).ListLoadType = ListLoadType.Production_OF19 Or LM(i).ListLoadType = ListLoadType.Production_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Physical stock verification types use the same lookup on the stored code.
                If LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF1 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF2 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF3 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF4 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF5 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF6 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF7 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF8 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF9 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF11 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF12 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF13 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF14 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF15 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF16 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF17 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF18 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF19 Or LM(i).ListLoadType = ListLoadType.Pstk_Verification_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Packing list types are converted the same way as all the families above.
                If LM(i).ListLoadType = ListLoadType.Packing_List_OF1 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF2 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF3 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF4 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF5 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF6 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF7 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF8 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF9 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Packing_List_OF11 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF12 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF13 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF14 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF15 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF16 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF17 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF18 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF19 Or LM(i).ListLoadType = ListLoadType.Packing_List_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Purchase requisition types come next, again as members 1 to 10 and 11 to 20.
                If LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF1 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF2 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF3 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF4 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF5 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF6 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF7 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF8 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF9 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                If LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF11 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF12 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF13 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF14 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF15 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF16 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF17 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF18 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF19 Or LM(i).ListLoadType = ListLoadType.Purchase_Requisition_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Indent types form the last family checked. A list box whose load type appears in
                ' none of the seventy groups keeps its previous text, and only its text box
                ' receives the stored value below.
                If LM(i).ListLoadType = ListLoadType.Indent_OF1 Or LM(i).ListLoadType = ListLoadType.Indent_OF2 Or LM(i).ListLoadType = ListLoadType.Indent_OF3 Or LM(i).ListLoadType = ListLoadType.Indent_OF4 Or LM(i).ListLoadType = ListLoadType.Indent_OF5 Or LM(i).ListLoadType = ListLoadType.Indent_OF6 Or LM(i).ListLoadType = ListLoadType.Indent_OF7 Or LM(i).ListLoadType = ListLoadType.Indent_OF8 Or LM(i).ListLoadType = ListLoadType.Indent_OF9 Or LM(i).ListLoadType = ListLoadType.Indent_OF10 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If
                ' Supporting a new family of load types means adding its own pair of groups before
                ' the text-box write. Otherwise its list boxes show no name even when a code is
                ' stored.
                If LM(i).ListLoadType = ListLoadType.Indent_OF11 Or LM(i).ListLoadType = ListLoadType.Indent_OF12 Or LM(i).ListLoadType = ListLoadType.Indent_OF13 Or LM(i).ListLoadType = ListLoadType.Indent_OF14 Or LM(i).ListLoadType = ListLoadType.Indent_OF15 Or LM(i).ListLoadType = ListLoadType.Indent_OF16 Or LM(i).ListLoadType = ListLoadType.Indent_OF17 Or LM(i).ListLoadType = ListLoadType.Indent_OF18 Or LM(i).ListLoadType = ListLoadType.Indent_OF19 Or LM(i).ListLoadType = ListLoadType.Indent_OF20 Then
                    LM(i).TextBox1.Text = C_MS.MasterOptFldCode2Name(OFld_Vch(i))
                End If

                ' Runs for every non-empty slot whatever the load type. The text box therefore
                ' holds the raw stored code, for example "C01", while a matching list box shows
                ' the name looked up for it.
                TB(i).TextBox1.Text = OFld_Vch(i)
            End If
        Next
        ' Restacks controls by the names held in ListBox2. The loop runs from the last item to the
        ' first, so the first item is brought forward last and ends on top. With items A, B and C,
        ' C is raised first, then B, then A, leaving A topmost and B just beneath it.
        For i = ListBox2.Items.Count - 1 To 0 Step -1
            ' Me.Controls holds only the form's direct children. A control placed inside a panel
            ' or group box is not found by this search and is not restacked.
            For Each Ctrl In Me.Controls
                ' Items are stored as objects, so ToString gives the text compared with each
                ' control's Name. An item that names no control changes nothing, and every control
                ' whose name matches is raised.
                If Ctrl.Name = ListBox2.Items(i).ToString() Then
                    ' BringToFront moves the matching control to the top of its parent's z-order.
                    ' It changes only how overlapping controls are drawn, not their position or
                    ' their contents.
                    Ctrl.BringToFront()
                End If
            Next
        Next
    End Sub

End Class
