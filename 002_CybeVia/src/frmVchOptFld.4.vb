' Builds one row of a dynamically laid-out entry form each time LoadOptFld is called. A row is a
' caption from the LB array plus, depending on OptType, either a TB entry set up for text,
' decimal, date or yes/no input, or an LM entry whose ListLoadType is chosen from
' tmpMastertypeCode. Form-level state carries the layout from call to call: tmpTabIndex picks the
' array slot and the tab order, tmpLocationTop gives the row's vertical position, and
' tmplblWidthMax keeps the widest caption seen. Each call also appends the entry's name to
' ListBox2, pre-fills it from OFld_Vch in the branches that read that array, and then resizes and
' recentres the form so the save button and footer sit below the last row. Calls must therefore
' come in the order the rows should appear, with tmpTabIndex and tmpLocationTop already holding
' the first row's slot and top.
Partial Public Class frmVchOptFld
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds one row at slot tmpTabIndex and then advances the shared counters. OptType 1 with
    ''' tmpMaintain False gives a free-text entry, and OptType 1 with tmpMaintain True gives an LM
    ''' entry typed by tmpMastertypeCode. OptType 2 gives a decimal entry that uses tmpDecimal, 3 a
    ''' date entry and 4 a yes/no entry. tmpDecimal is read only by type 2 and tmpMastertypeCode
    ''' only by the maintained type 1 branch. Any other OptType shows just the caption, yet the
    ''' counters and form size still advance, so the row space is used and nothing is added to
    ''' ListBox2.
    ''' </summary>
    Public Sub LoadOptFld(ByVal lbltext As String, ByVal OptType As Long, Optional ByVal tmpDecimal As Integer = 0, Optional ByVal tmpMaintain As Boolean = False, Optional ByVal tmpMastertypeCode As Long = 0)
        ' Captions sit at x 15 and entries at x 250, both on the same tmpLocationTop, so a caption
        ' wider than 235 pixels reaches into the entry column.
        LB(tmpTabIndex).Location = New Point(15, tmpLocationTop)
        LB(tmpTabIndex).Height = 22
        ' With AutoSize on, the width checked against tmplblWidthMax follows the caption's text
        ' and font, which is why Text and Font are both assigned before that comparison.
        LB(tmpTabIndex).AutoSize = True
        LB(tmpTabIndex).Text = lbltext
        ' The size argument is in points, so captions use 9.75-point text; a larger size here
        ' widens every caption and so feeds a bigger value into tmplblWidthMax.
        LB(tmpTabIndex).Font = New Font("Microsoft Sans Serif", 9.75)
        ' The stored maximum includes 20 pixels of padding. If the widest caption so far gave 100
        ' and this one measures 120, the maximum becomes 140. A later caption of 130 then leaves
        ' it at 140, because 130 is not greater than the padded value.
        If LB(tmpTabIndex).Width > tmplblWidthMax Then tmplblWidthMax = LB(tmpTabIndex).Width + 20
        ' Every LB element gets this same Name whatever its slot, so Name cannot tell captions
        ' apart; the TB and LM entries, by contrast, get slot-based names.
        LB(tmpTabIndex).Name = "lblMasterRange"
        LB(tmpTabIndex).Visible = True
        LB(tmpTabIndex).Enabled = True
        ' Raising the caption in the z-order keeps it drawn above any sibling it overlaps, such as
        ' PictureBox1, whose height is stretched over all rows at the end of each call.
        LB(tmpTabIndex).BringToFront()
        ' VB's And evaluates both comparisons. Only OptType 1 with tmpMaintain False reaches this
        ' free-text branch; OptType 1 with tmpMaintain True falls to the LM branch below, and
        ' tmpMaintain is not read for types 2 to 4.
        If OptType = 1 And tmpMaintain = False Then
            ' The text entry starts at x 250 and is 250 wide, so it spans to x 500, the same span
            ' the LM entry uses in the maintained branch.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 250
            ' ProperCase is passed to TB's own load-type setting; how the text is altered is
            ' decided inside TB, not here.
            TB(tmpTabIndex).TextLoadType = TextLoadType.ProperCase
            ' The name carries the slot number, so slot 3 becomes "TB(3)", the same string written
            ' to ListBox2 below, which lets the two be matched up.
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"
            TB(tmpTabIndex).Visible = True
            ' Input for this free-text field is capped at 40 characters through TB's own setting.
            TB(tmpTabIndex).TextMaxLength = 40
            ' TabIndex equals the slot number, so keyboard tab order follows the order in which
            ' LoadOptFld was called.
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            ' VB's Len returns 0 for both an empty string and Nothing, so an unset OFld_Vch entry
            ' leaves the box as it is and only a non-empty stored value is copied in.
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then
                ' The previously held value for this slot is placed straight into the inner
                ' TextBox1, so a row reloaded with data shows its earlier value.
                TB(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            End If
            TB(tmpTabIndex).BringToFront()

            ' ListBox2 collects the names of the entry controls in creation order; caption-only
            ' rows, from an OptType outside 1 to 4, add nothing, so its count can fall behind
            ' tmpTabIndex.
            ListBox2.Items.Add("TB(" & tmpTabIndex & ")")
        ElseIf OptType = 1 And tmpMaintain = True Then
            ' The maintained variant uses the LM array at the same slot and the same 250-by-22 box
            ' at x 250, so it lines up exactly where a TB entry would otherwise be.
            LM(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            LM(tmpTabIndex).Height = 22
            LM(tmpTabIndex).Width = 250
            ' Each code from here to the end of this branch is tested by its own If rather than
            ' ElseIf, so every test runs on each call. Because the tested values are distinct, at
            ' most one assignment fires, and a code that matches none of them, such as the default
            ' 0, leaves ListLoadType as it was. Codes 1001 to 1020 select Sale_OF1 to Sale_OF20,
            ' with the suffix equal to the code minus 1000, so 1007 gives Sale_OF7.
            If tmpMastertypeCode = 1001 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF1
            End If
            If tmpMastertypeCode = 1002 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF2
            End If
            If tmpMastertypeCode = 1003 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF3
            End If
            If tmpMastertypeCode = 1004 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF4
            End If
            If tmpMastertypeCode = 1005 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF5
            End If
            If tmpMastertypeCode = 1006 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF6
            End If
            If tmpMastertypeCode = 1007 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF7
            End If
            If tmpMastertypeCode = 1008 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF8
            End If
            If tmpMastertypeCode = 1009 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF9
            End If
            If tmpMastertypeCode = 1010 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF10
            End If
            If tmpMastertypeCode = 1011 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF11
            End If
            If tmpMastertypeCode = 1012 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF12
            End If
            If tmpMastertypeCode = 1013 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF13
            End If
            If tmpMastertypeCode = 1014 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF14
            End If
            If tmpMastertypeCode = 1015 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF15
            End If
            If tmpMastertypeCode = 1016 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF16
            End If
            If tmpMastertypeCode = 1017 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF17
            End If
            If tmpMastertypeCode = 1018 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF18
            End If
            If tmpMastertypeCode = 1019 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF19
            End If
            If tmpMastertypeCode = 1020 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_OF20
            End If
            ' Codes 1021 to 1040 map to Purchase_OF1 to Purchase_OF20. The suffix is the code
            ' minus 1020, so 1033 yields Purchase_OF13. The pattern of twenty consecutive codes
            ' per list family continues through the rest of the branch.
            If tmpMastertypeCode = 1021 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF1
            End If
            If tmpMastertypeCode = 1022 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF2
            End If
            If tmpMastertypeCode = 1023 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF3
            End If
            If tmpMastertypeCode = 1024 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF4
            End If
            If tmpMastertypeCode = 1025 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF5
            End If
            If tmpMastertypeCode = 1026 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF6
            End If
            If tmpMastertypeCode = 1027 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF7
            End If
            If tmpMastertypeCode = 1028 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF8
            End If
            If tmpMastertypeCode = 1029 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF9
            End If
            If tmpMastertypeCode = 1030 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF10
            End If
            If tmpMastertypeCode = 1031 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF11
            End If
            If tmpMastertypeCode = 1032 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF12
            End If
            If tmpMastertypeCode = 1033 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF13
            End If
            If tmpMastertypeCode = 1034 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF14
            End If
            If tmpMastertypeCode = 1035 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF15
            End If
            If tmpMastertypeCode = 1036 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF16
            End If
            If tmpMastertypeCode = 1037 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF17
            End If
            If tmpMastertypeCode = 1038 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF18
            End If
            If tmpMastertypeCode = 1039 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF19
            End If
            If tmpMastertypeCode = 1040 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_OF20
            End If
            ' Codes 1041 to 1060 select Purchase_Return_OF1 to Purchase_Return_OF20, with the code
            ' minus 1040 as the suffix: 1041 gives OF1 and 1060 gives OF20.
            If tmpMastertypeCode = 1041 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF1
            End If
            If tmpMastertypeCode = 1042 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF2
            End If
            If tmpMastertypeCode = 1043 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF3
            End If
            If tmpMastertypeCode = 1044 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF4
            End If
            If tmpMastertypeCode = 1045 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF5
            End If
            If tmpMastertypeCode = 1046 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF6
            End If
            If tmpMastertypeCode = 1047 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF7
            End If
            If tmpMastertypeCode = 1048 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF8
            End If
            If tmpMastertypeCode = 1049 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF9
            End If
            If tmpMastertypeCode = 1050 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF10
            End If
            If tmpMastertypeCode = 1051 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF11
            End If
            If tmpMastertypeCode = 1052 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF12
            End If
            If tmpMastertypeCode = 1053 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF13
            End If
            If tmpMastertypeCode = 1054 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF14
            End If
            If tmpMastertypeCode = 1055 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF15
            End If
            If tmpMastertypeCode = 1056 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF16
            End If
            If tmpMastertypeCode = 1057 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF17
            End If
            If tmpMastertypeCode = 1058 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF18
            End If
            If tmpMastertypeCode = 1059 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF19
            End If
            If tmpMastertypeCode = 1060 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Return_OF20
            End If
            ' Codes 1061 to 1080 pick the Sale_Return family, with suffix equal to the code minus
            ' 1060, so 1068 sets Sale_Return_OF8.
            If tmpMastertypeCode = 1061 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF1
            End If
            If tmpMastertypeCode = 1062 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF2
            End If
            If tmpMastertypeCode = 1063 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF3
            End If
            If tmpMastertypeCode = 1064 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF4
            End If
            If tmpMastertypeCode = 1065 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF5
            End If
            If tmpMastertypeCode = 1066 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF6
            End If
            If tmpMastertypeCode = 1067 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF7
            End If
            If tmpMastertypeCode = 1068 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF8
            End If
            If tmpMastertypeCode = 1069 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF9
            End If
            If tmpMastertypeCode = 1070 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF10
            End If
            If tmpMastertypeCode = 1071 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF11
            End If
            If tmpMastertypeCode = 1072 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF12
            End If
            If tmpMastertypeCode = 1073 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF13
            End If
            If tmpMastertypeCode = 1074 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF14
            End If
            If tmpMastertypeCode = 1075 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF15
            End If
            If tmpMastertypeCode = 1076 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF16
            End If
            If tmpMastertypeCode = 1077 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF17
            End If
            If tmpMastertypeCode = 1078 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF18
            End If
            If tmpMastertypeCode = 1079 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF19
            End If
            If tmpMastertypeCode = 1080 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Return_OF20
            End If
            ' Codes 1081 to 1100 pick the Receipt family, with the code minus 1080 as suffix; for
            ' example 1099 gives Receipt_OF19 and 1100 gives Receipt_OF20.
            If tmpMastertypeCode = 1081 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF1
            End If
            If tmpMastertypeCode = 1082 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF2
            End If
            If tmpMastertypeCode = 1083 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF3
            End If
            If tmpMastertypeCode = 1084 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF4
            End If
            If tmpMastertypeCode = 1085 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF5
            End If
            If tmpMastertypeCode = 1086 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF6
            End If
            If tmpMastertypeCode = 1087 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF7
            End If
            If tmpMastertypeCode = 1088 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF8
            End If
            If tmpMastertypeCode = 1089 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF9
            End If
            If tmpMastertypeCode = 1090 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF10
            End If
            If tmpMastertypeCode = 1091 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF11
            End If
            If tmpMastertypeCode = 1092 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF12
            End If
            If tmpMastertypeCode = 1093 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF13
            End If
            If tmpMastertypeCode = 1094 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF14
            End If
            If tmpMastertypeCode = 1095 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF15
            End If
            If tmpMastertypeCode = 1096 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF16
            End If
            If tmpMastertypeCode = 1097 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF17
            End If
            If tmpMastertypeCode = 1098 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF18
            End If
            If tmpMastertypeCode = 1099 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF19
            End If
            If tmpMastertypeCode = 1100 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Receipt_OF20
            End If
            ' Codes 1101 to 1120 select Acc_Contact1 to Acc_Contact20. These enum names carry no
            ' "OF" part, but the arithmetic is the same: the code minus 1100, so 1104 gives
            ' Acc_Contact4.
            If tmpMastertypeCode = 1101 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact1
            End If
            If tmpMastertypeCode = 1102 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact2
            End If
            If tmpMastertypeCode = 1103 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact3
            End If
            If tmpMastertypeCode = 1104 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact4
            End If
            If tmpMastertypeCode = 1105 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact5
            End If
            If tmpMastertypeCode = 1106 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact6
            End If
            If tmpMastertypeCode = 1107 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact7
            End If
            If tmpMastertypeCode = 1108 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact8
            End If
            If tmpMastertypeCode = 1109 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact9
            End If
            If tmpMastertypeCode = 1110 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact10
            End If
            If tmpMastertypeCode = 1111 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact11
            End If
            If tmpMastertypeCode = 1112 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact12
            End If
            If tmpMastertypeCode = 1113 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact13
            End If
            If tmpMastertypeCode = 1114 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact14
            End If
            If tmpMastertypeCode = 1115 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact15
            End If
            If tmpMastertypeCode = 1116 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact16
            End If
            If tmpMastertypeCode = 1117 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact17
            End If
            If tmpMastertypeCode = 1118 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact18
            End If
            If tmpMastertypeCode = 1119 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact19
            End If
            If tmpMastertypeCode = 1120 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact20
            End If
            ' Codes 1121 to 1140 select the Acc_OF family, which is separate from the Acc_Contact
            ' block just above despite the shared prefix; the suffix is the code minus 1120, so
            ' 1121 gives Acc_OF1.
            If tmpMastertypeCode = 1121 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF1
            End If
            If tmpMastertypeCode = 1122 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF2
            End If
            If tmpMastertypeCode = 1123 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF3
            End If
            If tmpMastertypeCode = 1124 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF4
            End If
            If tmpMastertypeCode = 1125 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF5
            End If
            If tmpMastertypeCode = 1126 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF6
            End If
            If tmpMastertypeCode = 1127 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF7
            End If
            If tmpMastertypeCode = 1128 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF8
            End If
            If tmpMastertypeCode = 1129 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF9
            End If
            If tmpMastertypeCode = 1130 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF10
            End If
            If tmpMastertypeCode = 1131 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF11
            End If
            If tmpMastertypeCode = 1132 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF12
            End If
            If tmpMastertypeCode = 1133 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF13
            End If
            If tmpMastertypeCode = 1134 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF14
            End If
            If tmpMastertypeCode = 1135 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF15
            End If
            If tmpMastertypeCode = 1136 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF16
            End If
            If tmpMastertypeCode = 1137 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF17
            End If
            If tmpMastertypeCode = 1138 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF18
            End If
            If tmpMastertypeCode = 1139 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF19
            End If
            If tmpMastertypeCode = 1140 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_OF20
            End If
            ' Codes 1141 to 1160 choose Itm_OF1 to Itm_OF20, with suffix equal to the code minus
            ' 1140; 1152 therefore sets Itm_OF12.
            If tmpMastertypeCode = 1141 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF1
            End If
            If tmpMastertypeCode = 1142 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF2
            End If
            If tmpMastertypeCode = 1143 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF3
            End If
            If tmpMastertypeCode = 1144 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF4
            End If
            If tmpMastertypeCode = 1145 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF5
            End If
            If tmpMastertypeCode = 1146 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF6
            End If
            If tmpMastertypeCode = 1147 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF7
            End If
            If tmpMastertypeCode = 1148 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF8
            End If
            If tmpMastertypeCode = 1149 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF9
            End If
            If tmpMastertypeCode = 1150 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF10
            End If
            If tmpMastertypeCode = 1151 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF11
            End If
            If tmpMastertypeCode = 1152 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF12
            End If
            If tmpMastertypeCode = 1153 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF13
            End If
            If tmpMastertypeCode = 1154 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF14
            End If
            If tmpMastertypeCode = 1155 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF15
            End If
            If tmpMastertypeCode = 1156 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF16
            End If
            If tmpMastertypeCode = 1157 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF17
            End If
            If tmpMastertypeCode = 1158 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF18
            End If
            If tmpMastertypeCode = 1159 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF19
            End If
            If tmpMastertypeCode = 1160 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Itm_OF20
            End If
            ' Codes 1161 to 1180 choose the MC family, with suffix equal to the code minus 1160,
            ' so 1175 gives MC_OF15.
            If tmpMastertypeCode = 1161 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF1
            End If
            If tmpMastertypeCode = 1162 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF2
            End If
            If tmpMastertypeCode = 1163 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF3
            End If
            If tmpMastertypeCode = 1164 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF4
            End If
            If tmpMastertypeCode = 1165 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF5
            End If
            If tmpMastertypeCode = 1166 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF6
            End If
            If tmpMastertypeCode = 1167 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF7
            End If
            If tmpMastertypeCode = 1168 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF8
            End If
            If tmpMastertypeCode = 1169 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF9
            End If
            If tmpMastertypeCode = 1170 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF10
            End If
            If tmpMastertypeCode = 1171 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF11
            End If
            If tmpMastertypeCode = 1172 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF12
            End If
            If tmpMastertypeCode = 1173 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF13
            End If
            If tmpMastertypeCode = 1174 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF14
            End If
            If tmpMastertypeCode = 1175 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF15
            End If
            If tmpMastertypeCode = 1176 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF16
            End If
            If tmpMastertypeCode = 1177 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF17
            End If
            If tmpMastertypeCode = 1178 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF18
            End If
            If tmpMastertypeCode = 1179 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF19
            End If
            If tmpMastertypeCode = 1180 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.MC_OF20
            End If
            ' Codes 1181 to 1200 choose the Contact family, which is distinct from the Acc_Contact
            ' range 1101 to 1120. The suffix is the code minus 1180, so 1190 gives Contact_OF10.
            If tmpMastertypeCode = 1181 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF1
            End If
            If tmpMastertypeCode = 1182 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF2
            End If
            If tmpMastertypeCode = 1183 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF3
            End If
            If tmpMastertypeCode = 1184 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF4
            End If
            If tmpMastertypeCode = 1185 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF5
            End If
            If tmpMastertypeCode = 1186 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF6
            End If
            If tmpMastertypeCode = 1187 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF7
            End If
            If tmpMastertypeCode = 1188 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF8
            End If
            If tmpMastertypeCode = 1189 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF9
            End If
            If tmpMastertypeCode = 1190 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF10
            End If
            If tmpMastertypeCode = 1191 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF11
            End If
            If tmpMastertypeCode = 1192 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF12
            End If
            If tmpMastertypeCode = 1193 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF13
            End If
            If tmpMastertypeCode = 1194 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF14
            End If
            If tmpMastertypeCode = 1195 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF15
            End If
            If tmpMastertypeCode = 1196 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF16
            End If
            If tmpMastertypeCode = 1197 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF17
            End If
            If tmpMastertypeCode = 1198 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF18
            End If
            If tmpMastertypeCode = 1199 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF19
            End If
            If tmpMastertypeCode = 1200 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contact_OF20
            End If
            ' Codes 1201 to 1220 select the Payment family, with the code minus 1200 as suffix;
            ' 1203 sets Payment_OF3.
            If tmpMastertypeCode = 1201 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF1
            End If
            If tmpMastertypeCode = 1202 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF2
            End If
            If tmpMastertypeCode = 1203 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF3
            End If
            If tmpMastertypeCode = 1204 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF4
            End If
            If tmpMastertypeCode = 1205 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF5
            End If
            If tmpMastertypeCode = 1206 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF6
            End If
            If tmpMastertypeCode = 1207 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF7
            End If
            If tmpMastertypeCode = 1208 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF8
            End If
            If tmpMastertypeCode = 1209 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF9
            End If
            If tmpMastertypeCode = 1210 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF10
            End If
            If tmpMastertypeCode = 1211 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF11
            End If
            If tmpMastertypeCode = 1212 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF12
            End If
            If tmpMastertypeCode = 1213 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF13
            End If
            If tmpMastertypeCode = 1214 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF14
            End If
            If tmpMastertypeCode = 1215 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF15
            End If
            If tmpMastertypeCode = 1216 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF16
            End If
            If tmpMastertypeCode = 1217 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF17
            End If
            If tmpMastertypeCode = 1218 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF18
            End If
            If tmpMastertypeCode = 1219 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF19
            End If
            If tmpMastertypeCode = 1220 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Payment_OF20
            End If
            ' Codes 1221 to 1240 select the Journal family, with the code minus 1220 as suffix;
            ' 1236 sets Journal_OF16.
            If tmpMastertypeCode = 1221 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF1
            End If
            If tmpMastertypeCode = 1222 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF2
            End If
            If tmpMastertypeCode = 1223 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF3
            End If
            If tmpMastertypeCode = 1224 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF4
            End If
            If tmpMastertypeCode = 1225 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF5
            End If
            If tmpMastertypeCode = 1226 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF6
            End If
            If tmpMastertypeCode = 1227 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF7
            End If
            If tmpMastertypeCode = 1228 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF8
            End If
            If tmpMastertypeCode = 1229 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF9
            End If
            If tmpMastertypeCode = 1230 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF10
            End If
            If tmpMastertypeCode = 1231 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF11
            End If
            If tmpMastertypeCode = 1232 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF12
            End If
            If tmpMastertypeCode = 1233 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF13
            End If
            If tmpMastertypeCode = 1234 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF14
            End If
            If tmpMastertypeCode = 1235 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF15
            End If
            If tmpMastertypeCode = 1236 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF16
            End If
            If tmpMastertypeCode = 1237 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF17
            End If
            If tmpMastertypeCode = 1238 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF18
            End If
            If tmpMastertypeCode = 1239 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF19
            End If
            If tmpMastertypeCode = 1240 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Journal_OF20
            End If
            ' Codes 1241 to 1260 select the Contra family, with the code minus 1240 as suffix;
            ' 1250 gives Contra_OF10.
            If tmpMastertypeCode = 1241 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF1
            End If
            If tmpMastertypeCode = 1242 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF2
            End If
            If tmpMastertypeCode = 1243 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF3
            End If
            If tmpMastertypeCode = 1244 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF4
            End If
            If tmpMastertypeCode = 1245 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF5
            End If
            If tmpMastertypeCode = 1246 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF6
            End If
            If tmpMastertypeCode = 1247 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF7
            End If
            If tmpMastertypeCode = 1248 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF8
            End If
            If tmpMastertypeCode = 1249 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF9
            End If
            If tmpMastertypeCode = 1250 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF10
            End If
            If tmpMastertypeCode = 1251 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF11
            End If
            If tmpMastertypeCode = 1252 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF12
            End If
            If tmpMastertypeCode = 1253 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF13
            End If
            If tmpMastertypeCode = 1254 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF14
            End If
            If tmpMastertypeCode = 1255 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF15
            End If
            If tmpMastertypeCode = 1256 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF16
            End If
            If tmpMastertypeCode = 1257 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF17
            End If
            If tmpMastertypeCode = 1258 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF18
            End If
            If tmpMastertypeCode = 1259 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF19
            End If
            If tmpMastertypeCode = 1260 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Contra_OF20
            End If
            ' Codes 1261 to 1280 select Cr_Note_OF1 to Cr_Note_OF20, with the code minus 1260 as
            ' suffix; 1279 gives Cr_Note_OF19.
            If tmpMastertypeCode = 1261 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF1
            End If
            If tmpMastertypeCode = 1262 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF2
            End If
            If tmpMastertypeCode = 1263 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF3
            End If
            If tmpMastertypeCode = 1264 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF4
            End If
            If tmpMastertypeCode = 1265 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF5
            End If
            If tmpMastertypeCode = 1266 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF6
            End If
            If tmpMastertypeCode = 1267 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF7
            End If
            If tmpMastertypeCode = 1268 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF8
            End If
            If tmpMastertypeCode = 1269 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF9
            End If
            If tmpMastertypeCode = 1270 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF10
            End If
            If tmpMastertypeCode = 1271 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF11
            End If
            If tmpMastertypeCode = 1272 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF12
            End If
            If tmpMastertypeCode = 1273 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF13
            End If
            If tmpMastertypeCode = 1274 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF14
            End If
            If tmpMastertypeCode = 1275 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF15
            End If
            If tmpMastertypeCode = 1276 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF16
            End If
            If tmpMastertypeCode = 1277 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF17
            End If
            If tmpMastertypeCode = 1278 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF18
            End If
            If tmpMastertypeCode = 1279 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF19
            End If
            If tmpMastertypeCode = 1280 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Cr_Note_OF20
            End If
            ' Codes 1281 to 1300 select the Dr_Note family, with the code minus 1280 as suffix;
            ' 1285 gives Dr_Note_OF5.
            If tmpMastertypeCode = 1281 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF1
            End If
            If tmpMastertypeCode = 1282 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF2
            End If
            If tmpMastertypeCode = 1283 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF3
            End If
            If tmpMastertypeCode = 1284 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF4
            End If
            If tmpMastertypeCode = 1285 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF5
            End If
            If tmpMastertypeCode = 1286 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF6
            End If
            If tmpMastertypeCode = 1287 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF7
            End If
            If tmpMastertypeCode = 1288 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF8
            End If
            If tmpMastertypeCode = 1289 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF9
            End If
            If tmpMastertypeCode = 1290 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF10
            End If
            If tmpMastertypeCode = 1291 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF11
            End If
            If tmpMastertypeCode = 1292 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF12
            End If
            If tmpMastertypeCode = 1293 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF13
            End If
            If tmpMastertypeCode = 1294 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF14
            End If
            If tmpMastertypeCode = 1295 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF15
            End If
            If tmpMastertypeCode = 1296 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF16
            End If
            If tmpMastertypeCode = 1297 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF17
            End If
            If tmpMastertypeCode = 1298 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF18
            End If
            If tmpMastertypeCode = 1299 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF19
            End If
            If tmpMastertypeCode = 1300 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Dr_Note_OF20
            End If
            ' Codes 1301 to 1320 select the Material_Receipt family, with the code minus 1300 as
            ' suffix; 1314 gives Material_Receipt_OF14.
            If tmpMastertypeCode = 1301 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF1
            End If
            If tmpMastertypeCode = 1302 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF2
            End If
            If tmpMastertypeCode = 1303 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF3
            End If
            If tmpMastertypeCode = 1304 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF4
            End If
            If tmpMastertypeCode = 1305 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF5
            End If
            If tmpMastertypeCode = 1306 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF6
            End If
            If tmpMastertypeCode = 1307 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF7
            End If
            If tmpMastertypeCode = 1308 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF8
            End If
            If tmpMastertypeCode = 1309 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF9
            End If
            If tmpMastertypeCode = 1310 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF10
            End If
            If tmpMastertypeCode = 1311 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF11
            End If
            If tmpMastertypeCode = 1312 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF12
            End If
            If tmpMastertypeCode = 1313 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF13
            End If
            If tmpMastertypeCode = 1314 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF14
            End If
            If tmpMastertypeCode = 1315 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF15
            End If
            If tmpMastertypeCode = 1316 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF16
            End If
            If tmpMastertypeCode = 1317 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF17
            End If
            If tmpMastertypeCode = 1318 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF18
            End If
            If tmpMastertypeCode = 1319 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF19
            End If
            If tmpMastertypeCode = 1320 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Receipt_OF20
            End If
            ' Codes 1321 to 1340 select the Material_Issue family, with the code minus 1320 as
            ' suffix; 1340 gives Material_Issue_OF20.
            If tmpMastertypeCode = 1321 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF1
            End If
            If tmpMastertypeCode = 1322 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF2
            End If
            If tmpMastertypeCode = 1323 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF3
            End If
            If tmpMastertypeCode = 1324 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF4
            End If
            If tmpMastertypeCode = 1325 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF5
            End If
            If tmpMastertypeCode = 1326 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF6
            End If
            If tmpMastertypeCode = 1327 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF7
            End If
            If tmpMastertypeCode = 1328 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF8
            End If
            If tmpMastertypeCode = 1329 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF9
            End If
            If tmpMastertypeCode = 1330 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF10
            End If
            If tmpMastertypeCode = 1331 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF11
            End If
            If tmpMastertypeCode = 1332 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF12
            End If
            If tmpMastertypeCode = 1333 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF13
            End If
            If tmpMastertypeCode = 1334 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF14
            End If
            If tmpMastertypeCode = 1335 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF15
            End If
            If tmpMastertypeCode = 1336 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF16
            End If
            If tmpMastertypeCode = 1337 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF17
            End If
            If tmpMastertypeCode = 1338 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF18
            End If
            If tmpMastertypeCode = 1339 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF19
            End If
            If tmpMastertypeCode = 1340 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Material_Issue_OF20
            End If
            ' Codes 1341 to 1360 select the Sale_Order family, which is separate from the plain
            ' Sale block at 1001 to 1020 and the Open_Sale_Order block that follows. The suffix is
            ' the code minus 1340, so 1342 gives Sale_Order_OF2.
            If tmpMastertypeCode = 1341 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF1
            End If
            If tmpMastertypeCode = 1342 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF2
            End If
            If tmpMastertypeCode = 1343 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF3
            End If
            If tmpMastertypeCode = 1344 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF4
            End If
            If tmpMastertypeCode = 1345 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF5
            End If
            If tmpMastertypeCode = 1346 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF6
            End If
            If tmpMastertypeCode = 1347 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF7
            End If
            If tmpMastertypeCode = 1348 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF8
            End If
            If tmpMastertypeCode = 1349 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF9
            End If
            If tmpMastertypeCode = 1350 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF10
            End If
            If tmpMastertypeCode = 1351 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF11
            End If
            If tmpMastertypeCode = 1352 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF12
            End If
            If tmpMastertypeCode = 1353 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF13
            End If
            If tmpMastertypeCode = 1354 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF14
            End If
            If tmpMastertypeCode = 1355 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF15
            End If
            If tmpMastertypeCode = 1356 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF16
            End If
            If tmpMastertypeCode = 1357 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF17
            End If
            If tmpMastertypeCode = 1358 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF18
            End If
            If tmpMastertypeCode = 1359 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF19
            End If
            If tmpMastertypeCode = 1360 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Order_OF20
            End If
            ' Codes 1361 to 1380 select the Open_Sale_Order family, with the code minus 1360 as
            ' suffix; 1371 gives Open_Sale_Order_OF11.
            If tmpMastertypeCode = 1361 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF1
            End If
            If tmpMastertypeCode = 1362 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF2
            End If
            If tmpMastertypeCode = 1363 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF3
            End If
            If tmpMastertypeCode = 1364 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF4
            End If
            If tmpMastertypeCode = 1365 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF5
            End If
            If tmpMastertypeCode = 1366 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF6
            End If
            If tmpMastertypeCode = 1367 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF7
            End If
            If tmpMastertypeCode = 1368 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF8
            End If
            If tmpMastertypeCode = 1369 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF9
            End If
            If tmpMastertypeCode = 1370 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF10
            End If
            If tmpMastertypeCode = 1371 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF11
            End If
            If tmpMastertypeCode = 1372 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF12
            End If
            If tmpMastertypeCode = 1373 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF13
            End If
            If tmpMastertypeCode = 1374 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF14
            End If
            If tmpMastertypeCode = 1375 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF15
            End If
            If tmpMastertypeCode = 1376 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF16
            End If
            If tmpMastertypeCode = 1377 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF17
            End If
            If tmpMastertypeCode = 1378 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF18
            End If
            If tmpMastertypeCode = 1379 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF19
            End If
            If tmpMastertypeCode = 1380 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Sale_Order_OF20
            End If
            ' Codes 1381 to 1400 select the Purchase_Order family, with the code minus 1380 as
            ' suffix; 1388 gives Purchase_Order_OF8.
            If tmpMastertypeCode = 1381 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF1
            End If
            If tmpMastertypeCode = 1382 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF2
            End If
            If tmpMastertypeCode = 1383 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF3
            End If
            If tmpMastertypeCode = 1384 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF4
            End If
            If tmpMastertypeCode = 1385 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF5
            End If
            If tmpMastertypeCode = 1386 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF6
            End If
            If tmpMastertypeCode = 1387 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF7
            End If
            If tmpMastertypeCode = 1388 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF8
            End If
            If tmpMastertypeCode = 1389 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF9
            End If
            If tmpMastertypeCode = 1390 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF10
            End If
            If tmpMastertypeCode = 1391 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF11
            End If
            If tmpMastertypeCode = 1392 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF12
            End If
            If tmpMastertypeCode = 1393 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF13
            End If
            If tmpMastertypeCode = 1394 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF14
            End If
            If tmpMastertypeCode = 1395 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF15
            End If
            If tmpMastertypeCode = 1396 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF16
            End If
            If tmpMastertypeCode = 1397 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF17
            End If
            If tmpMastertypeCode = 1398 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF18
            End If
            If tmpMastertypeCode = 1399 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF19
            End If
            If tmpMastertypeCode = 1400 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Order_OF20
            End If
            ' Codes 1401 to 1420 select the Open_Purchase_Order family, with the code minus 1400
            ' as suffix; 1417 gives Open_Purchase_Order_OF17.
            If tmpMastertypeCode = 1401 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF1
            End If
            If tmpMastertypeCode = 1402 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF2
            End If
            If tmpMastertypeCode = 1403 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF3
            End If
            If tmpMastertypeCode = 1404 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF4
            End If
            If tmpMastertypeCode = 1405 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF5
            End If
            If tmpMastertypeCode = 1406 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF6
            End If
            If tmpMastertypeCode = 1407 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF7
            End If
            If tmpMastertypeCode = 1408 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF8
            End If
            If tmpMastertypeCode = 1409 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF9
            End If
            If tmpMastertypeCode = 1410 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF10
            End If
            If tmpMastertypeCode = 1411 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF11
            End If
            If tmpMastertypeCode = 1412 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF12
            End If
            If tmpMastertypeCode = 1413 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF13
            End If
            If tmpMastertypeCode = 1414 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF14
            End If
            If tmpMastertypeCode = 1415 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF15
            End If
            If tmpMastertypeCode = 1416 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF16
            End If
            If tmpMastertypeCode = 1417 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF17
            End If
            If tmpMastertypeCode = 1418 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF18
            End If
            If tmpMastertypeCode = 1419 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF19
            End If
            If tmpMastertypeCode = 1420 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Open_Purchase_Order_OF20
            End If
            ' Codes 1421 to 1440 select the Stock_Journal family, with the code minus 1420 as
            ' suffix; 1426 gives Stock_Journal_OF6.
            If tmpMastertypeCode = 1421 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF1
            End If
            If tmpMastertypeCode = 1422 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF2
            End If
            If tmpMastertypeCode = 1423 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF3
            End If
            If tmpMastertypeCode = 1424 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF4
            End If
            If tmpMastertypeCode = 1425 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF5
            End If
            If tmpMastertypeCode = 1426 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF6
            End If
            If tmpMastertypeCode = 1427 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF7
            End If
            If tmpMastertypeCode = 1428 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF8
            End If
            If tmpMastertypeCode = 1429 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF9
            End If
            If tmpMastertypeCode = 1430 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF10
            End If
            If tmpMastertypeCode = 1431 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF11
            End If
            If tmpMastertypeCode = 1432 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF12
            End If
            If tmpMastertypeCode = 1433 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF13
            End If
            If tmpMastertypeCode = 1434 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF14
            End If
            If tmpMastertypeCode = 1435 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF15
            End If
            If tmpMastertypeCode = 1436 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF16
            End If
            If tmpMastertypeCode = 1437 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF17
            End If
            If tmpMastertypeCode = 1438 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF18
            End If
            If tmpMastertypeCode = 1439 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF19
            End If
            If tmpMastertypeCode = 1440 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Journal_OF20
            End If
            ' Codes 1441 to 1460 select the Stock_Transfer family, with the code minus 1440 as
            ' suffix; 1453 gives Stock_Transfer_OF13.
            If tmpMastertypeCode = 1441 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF1
            End If
            If tmpMastertypeCode = 1442 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF2
            End If
            If tmpMastertypeCode = 1443 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF3
            End If
            If tmpMastertypeCode = 1444 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF4
            End If
            If tmpMastertypeCode = 1445 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF5
            End If
            If tmpMastertypeCode = 1446 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF6
            End If
            If tmpMastertypeCode = 1447 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF7
            End If
            If tmpMastertypeCode = 1448 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF8
            End If
            If tmpMastertypeCode = 1449 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF9
            End If
            If tmpMastertypeCode = 1450 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF10
            End If
            If tmpMastertypeCode = 1451 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF11
            End If
            If tmpMastertypeCode = 1452 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF12
            End If
            If tmpMastertypeCode = 1453 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF13
            End If
            If tmpMastertypeCode = 1454 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF14
            End If
            If tmpMastertypeCode = 1455 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF15
            End If
            If tmpMastertypeCode = 1456 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF16
            End If
            If tmpMastertypeCode = 1457 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF17
            End If
            If tmpMastertypeCode = 1458 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF18
            End If
            If tmpMastertypeCode = 1459 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF19
            End If
            If tmpMastertypeCode = 1460 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Stock_Transfer_OF20
            End If
            ' Codes 1461 to 1480 select the Sale_Quotation family, with the code minus 1460 as
            ' suffix; 1469 gives Sale_Quotation_OF9.
            If tmpMastertypeCode = 1461 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF1
            End If
            If tmpMastertypeCode = 1462 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF2
            End If
            If tmpMastertypeCode = 1463 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF3
            End If
            If tmpMastertypeCode = 1464 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF4
            End If
            If tmpMastertypeCode = 1465 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF5
            End If
            If tmpMastertypeCode = 1466 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF6
            End If
            If tmpMastertypeCode = 1467 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF7
            End If
            If tmpMastertypeCode = 1468 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF8
            End If
            If tmpMastertypeCode = 1469 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF9
            End If
            If tmpMastertypeCode = 1470 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF10
            End If
            If tmpMastertypeCode = 1471 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF11
            End If
            If tmpMastertypeCode = 1472 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF12
            End If
            If tmpMastertypeCode = 1473 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF13
            End If
            If tmpMastertypeCode = 1474 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF14
            End If
            If tmpMastertypeCode = 1475 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF15
            End If
            If tmpMastertypeCode = 1476 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF16
            End If
            If tmpMastertypeCode = 1477 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF17
            End If
            If tmpMastertypeCode = 1478 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF18
            End If
            If tmpMastertypeCode = 1479 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF19
            End If
            If tmpMastertypeCode = 1480 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Sale_Quotation_OF20
            End If
            ' Codes 1481 to 1500 select the Purchase_Quotation family, with the code minus 1480 as
            ' suffix, so 1500 gives Purchase_Quotation_OF20. Code 1500 ends the unbroken run of
            ' tested values that began at 1001.
            If tmpMastertypeCode = 1481 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF1
            End If
            If tmpMastertypeCode = 1482 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF2
            End If
            If tmpMastertypeCode = 1483 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF3
            End If
            If tmpMastertypeCode = 1484 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF4
            End If
            If tmpMastertypeCode = 1485 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF5
            End If
            If tmpMastertypeCode = 1486 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF6
            End If
            If tmpMastertypeCode = 1487 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF7
            End If
            If tmpMastertypeCode = 1488 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF8
            End If
            If tmpMastertypeCode = 1489 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF9
            End If
            If tmpMastertypeCode = 1490 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF10
            End If
            If tmpMastertypeCode = 1491 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF11
            End If
            If tmpMastertypeCode = 1492 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF12
            End If
            If tmpMastertypeCode = 1493 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF13
            End If
            If tmpMastertypeCode = 1494 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF14
            End If
            If tmpMastertypeCode = 1495 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF15
            End If
            If tmpMastertypeCode = 1496 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF16
            End If
            If tmpMastertypeCode = 1497 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF17
            End If
            If tmpMastertypeCode = 1498 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF18
            End If
            If tmpMastertypeCode = 1499 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF19
            End If
            If tmpMastertypeCode = 1500 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Quotation_OF20
            End If
            ' The next tested value after 1500 is 1541, so codes 1501 through 1540 match no test
            ' here and leave ListLoadType unchanged, like any other unmatched code. Codes 1541 to
            ' 1560 select Work_Order_OF1 to Work_Order_OF20, with the code minus 1540 as suffix;
            ' 1544 gives Work_Order_OF4.
            If tmpMastertypeCode = 1541 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF1
            End If
            If tmpMastertypeCode = 1542 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF2
            End If
            If tmpMastertypeCode = 1543 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF3
            End If
            If tmpMastertypeCode = 1544 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF4
            End If
            If tmpMastertypeCode = 1545 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF5
            End If
            If tmpMastertypeCode = 1546 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF6
            End If
            If tmpMastertypeCode = 1547 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF7
            End If
            If tmpMastertypeCode = 1548 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF8
            End If
            If tmpMastertypeCode = 1549 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF9
            End If
            If tmpMastertypeCode = 1550 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF10
            End If
            If tmpMastertypeCode = 1551 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF11
            End If
            If tmpMastertypeCode = 1552 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF12
            End If
            If tmpMastertypeCode = 1553 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF13
            End If
            If tmpMastertypeCode = 1554 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF14
            End If
            If tmpMastertypeCode = 1555 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF15
            End If
            If tmpMastertypeCode = 1556 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF16
            End If
            If tmpMastertypeCode = 1557 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF17
            End If
            If tmpMastertypeCode = 1558 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF18
            End If
            If tmpMastertypeCode = 1559 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF19
            End If
            If tmpMastertypeCode = 1560 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Work_Order_OF20
            End If
            ' Codes 1561 to 1580 select the Unassemble family, with the code minus 1560 as suffix;
            ' 1577 gives Unassemble_OF17.
            If tmpMastertypeCode = 1561 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF1
            End If
            If tmpMastertypeCode = 1562 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF2
            End If
            If tmpMastertypeCode = 1563 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF3
            End If
            If tmpMastertypeCode = 1564 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF4
            End If
            If tmpMastertypeCode = 1565 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF5
            End If
            If tmpMastertypeCode = 1566 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF6
            End If
            If tmpMastertypeCode = 1567 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF7
            End If
            If tmpMastertypeCode = 1568 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF8
            End If
            If tmpMastertypeCode = 1569 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF9
            End If
            If tmpMastertypeCode = 1570 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF10
            End If
            If tmpMastertypeCode = 1571 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF11
            End If
            If tmpMastertypeCode = 1572 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF12
            End If
            If tmpMastertypeCode = 1573 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF13
            End If
            If tmpMastertypeCode = 1574 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF14
            End If
            If tmpMastertypeCode = 1575 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF15
            End If
            If tmpMastertypeCode = 1576 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF16
            End If
            If tmpMastertypeCode = 1577 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF17
            End If
            If tmpMastertypeCode = 1578 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF18
            End If
            If tmpMastertypeCode = 1579 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF19
            End If
            If tmpMastertypeCode = 1580 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Unassemble_OF20
            End If
            ' Codes 1581 to 1600 select the Gate_Pass_Out family, with the code minus 1580 as
            ' suffix; 1590 gives Gate_Pass_Out_OF10.
            If tmpMastertypeCode = 1581 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF1
            End If
            If tmpMastertypeCode = 1582 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF2
            End If
            If tmpMastertypeCode = 1583 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF3
            End If
            If tmpMastertypeCode = 1584 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF4
            End If
            If tmpMastertypeCode = 1585 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF5
            End If
            If tmpMastertypeCode = 1586 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF6
            End If
            If tmpMastertypeCode = 1587 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF7
            End If
            If tmpMastertypeCode = 1588 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF8
            End If
            If tmpMastertypeCode = 1589 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF9
            End If
            If tmpMastertypeCode = 1590 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF10
            End If
            If tmpMastertypeCode = 1591 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF11
            End If
            If tmpMastertypeCode = 1592 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF12
            End If
            If tmpMastertypeCode = 1593 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF13
            End If
            If tmpMastertypeCode = 1594 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF14
            End If
            If tmpMastertypeCode = 1595 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF15
            End If
            If tmpMastertypeCode = 1596 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF16
            End If
            If tmpMastertypeCode = 1597 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF17
            End If
            If tmpMastertypeCode = 1598 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF18
            End If
            If tmpMastertypeCode = 1599 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF19
            End If
            If tmpMastertypeCode = 1600 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_Out_OF20
            End If
            ' Codes 1601 to 1620 select the Gate_Pass_In family; note that the Out block comes
            ' before In in the numbering. The suffix is the code minus 1600, so 1602 gives
            ' Gate_Pass_In_OF2.
            If tmpMastertypeCode = 1601 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF1
            End If
            If tmpMastertypeCode = 1602 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF2
            End If
            If tmpMastertypeCode = 1603 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF3
            End If
            If tmpMastertypeCode = 1604 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF4
            End If
            If tmpMastertypeCode = 1605 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF5
            End If
            If tmpMastertypeCode = 1606 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF6
            End If
            If tmpMastertypeCode = 1607 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF7
            End If
            If tmpMastertypeCode = 1608 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF8
            End If
            If tmpMastertypeCode = 1609 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF9
            End If
            If tmpMastertypeCode = 1610 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF10
            End If
            If tmpMastertypeCode = 1611 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF11
            End If
            If tmpMastertypeCode = 1612 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF12
            End If
            If tmpMastertypeCode = 1613 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF13
            End If
            If tmpMastertypeCode = 1614 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF14
            End If
            If tmpMastertypeCode = 1615 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF15
            End If
            If tmpMastertypeCode = 1616 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF16
            End If
            If tmpMastertypeCode = 1617 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF17
            End If
            If tmpMastertypeCode = 1618 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF18
            End If
            If tmpMastertypeCode = 1619 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF19
            End If
            If tmpMastertypeCode = 1620 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Gate_Pass_In_OF20
            End If
            ' Codes 1621 to 1640 select the QC_Material_In family, with the code minus 1620 as
            ' suffix; 1633 gives QC_Material_In_OF13.
            If tmpMastertypeCode = 1621 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF1
            End If
            If tmpMastertypeCode = 1622 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF2
            End If
            If tmpMastertypeCode = 1623 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF3
            End If
            If tmpMastertypeCode = 1624 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF4
            End If
            If tmpMastertypeCode = 1625 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF5
            End If
            If tmpMastertypeCode = 1626 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF6
            End If
            If tmpMastertypeCode = 1627 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF7
            End If
            If tmpMastertypeCode = 1628 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF8
            End If
            If tmpMastertypeCode = 1629 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF9
            End If
            If tmpMastertypeCode = 1630 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF10
            End If
            If tmpMastertypeCode = 1631 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF11
            End If
            If tmpMastertypeCode = 1632 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF12
            End If
            If tmpMastertypeCode = 1633 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF13
            End If
            If tmpMastertypeCode = 1634 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF14
            End If
            If tmpMastertypeCode = 1635 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF15
            End If
            If tmpMastertypeCode = 1636 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF16
            End If
            If tmpMastertypeCode = 1637 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF17
            End If
            If tmpMastertypeCode = 1638 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF18
            End If
            If tmpMastertypeCode = 1639 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF19
            End If
            If tmpMastertypeCode = 1640 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_In_OF20
            End If
            ' Codes 1641 to 1660 select the QC_Material_Out family, with the code minus 1640 as
            ' suffix; 1658 gives QC_Material_Out_OF18.
            If tmpMastertypeCode = 1641 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF1
            End If
            If tmpMastertypeCode = 1642 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF2
            End If
            If tmpMastertypeCode = 1643 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF3
            End If
            If tmpMastertypeCode = 1644 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF4
            End If
            If tmpMastertypeCode = 1645 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF5
            End If
            If tmpMastertypeCode = 1646 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF6
            End If
            If tmpMastertypeCode = 1647 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF7
            End If
            If tmpMastertypeCode = 1648 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF8
            End If
            If tmpMastertypeCode = 1649 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF9
            End If
            If tmpMastertypeCode = 1650 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF10
            End If
            If tmpMastertypeCode = 1651 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF11
            End If
            If tmpMastertypeCode = 1652 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF12
            End If
            If tmpMastertypeCode = 1653 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF13
            End If
            If tmpMastertypeCode = 1654 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF14
            End If
            If tmpMastertypeCode = 1655 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF15
            End If
            If tmpMastertypeCode = 1656 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF16
            End If
            If tmpMastertypeCode = 1657 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF17
            End If
            If tmpMastertypeCode = 1658 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF18
            End If
            If tmpMastertypeCode = 1659 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF19
            End If
            If tmpMastertypeCode = 1660 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.QC_Material_Out_OF20
            End If
            ' Codes 1661 to 1680 select the Production family, with the code minus 1660 as suffix;
            ' 1661 gives Production_OF1.
            If tmpMastertypeCode = 1661 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF1
            End If
            If tmpMastertypeCode = 1662 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF2
            End If
            If tmpMastertypeCode = 1663 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF3
            End If
            If tmpMastertypeCode = 1664 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF4
            End If
            If tmpMastertypeCode = 1665 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF5
            End If
            If tmpMastertypeCode = 1666 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF6
            End If
            If tmpMastertypeCode = 1667 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF7
            End If
            If tmpMastertypeCode = 1668 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF8
            End If
            If tmpMastertypeCode = 1669 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF9
            End If
            If tmpMastertypeCode = 1670 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF10
            End If
            If tmpMastertypeCode = 1671 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF11
            End If
            If tmpMastertypeCode = 1672 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF12
            End If
            If tmpMastertypeCode = 1673 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF13
            End If
            If tmpMastertypeCode = 1674 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF14
            End If
            If tmpMastertypeCode = 1675 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF15
            End If
            If tmpMastertypeCode = 1676 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF16
            End If
            If tmpMastertypeCode = 1677 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF17
            End If
            If tmpMastertypeCode = 1678 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF18
            End If
            If tmpMastertypeCode = 1679 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF19
            End If
            If tmpMastertypeCode = 1680 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Production_OF20
            End If
            ' Codes 1681 to 1700 select the Pstk_Verification family, with the code minus 1680 as
            ' suffix; 1695 gives Pstk_Verification_OF15.
            If tmpMastertypeCode = 1681 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF1
            End If
            If tmpMastertypeCode = 1682 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF2
            End If
            If tmpMastertypeCode = 1683 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF3
            End If
            If tmpMastertypeCode = 1684 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF4
            End If
            If tmpMastertypeCode = 1685 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF5
            End If
            If tmpMastertypeCode = 1686 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF6
            End If
            If tmpMastertypeCode = 1687 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF7
            End If
            If tmpMastertypeCode = 1688 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF8
            End If
            If tmpMastertypeCode = 1689 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF9
            End If
            If tmpMastertypeCode = 1690 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF10
            End If
            If tmpMastertypeCode = 1691 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF11
            End If
            If tmpMastertypeCode = 1692 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF12
            End If
            If tmpMastertypeCode = 1693 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF13
            End If
            If tmpMastertypeCode = 1694 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF14
            End If
            If tmpMastertypeCode = 1695 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF15
            End If
            If tmpMastertypeCode = 1696 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF16
            End If
            If tmpMastertypeCode = 1697 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF17
            End If
            If tmpMastertypeCode = 1698 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF18
            End If
            If tmpMastertypeCode = 1699 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF19
            End If
            If tmpMastertypeCode = 1700 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Pstk_Verification_OF20
            End If
            ' Codes 1701 to 1720 select the Packing_List family, with the code minus 1700 as
            ' suffix; 1712 gives Packing_List_OF12.
            If tmpMastertypeCode = 1701 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF1
            End If
            If tmpMastertypeCode = 1702 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF2
            End If
            If tmpMastertypeCode = 1703 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF3
            End If
            If tmpMastertypeCode = 1704 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF4
            End If
            If tmpMastertypeCode = 1705 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF5
            End If
            If tmpMastertypeCode = 1706 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF6
            End If
            If tmpMastertypeCode = 1707 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF7
            End If
            If tmpMastertypeCode = 1708 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF8
            End If
            If tmpMastertypeCode = 1709 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF9
            End If
            If tmpMastertypeCode = 1710 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF10
            End If
            If tmpMastertypeCode = 1711 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF11
            End If
            If tmpMastertypeCode = 1712 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF12
            End If
            If tmpMastertypeCode = 1713 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF13
            End If
            If tmpMastertypeCode = 1714 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF14
            End If
            If tmpMastertypeCode = 1715 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF15
            End If
            If tmpMastertypeCode = 1716 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF16
            End If
            If tmpMastertypeCode = 1717 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF17
            End If
            If tmpMastertypeCode = 1718 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF18
            End If
            If tmpMastertypeCode = 1719 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF19
            End If
            If tmpMastertypeCode = 1720 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Packing_List_OF20
            End If
            ' Codes 1721 to 1740 select the Purchase_Requisition family, with the code minus 1720
            ' as suffix; 1729 gives Purchase_Requisition_OF9.
            If tmpMastertypeCode = 1721 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF1
            End If
            If tmpMastertypeCode = 1722 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF2
            End If
            If tmpMastertypeCode = 1723 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF3
            End If
            If tmpMastertypeCode = 1724 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF4
            End If
            If tmpMastertypeCode = 1725 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF5
            End If
            If tmpMastertypeCode = 1726 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF6
            End If
            If tmpMastertypeCode = 1727 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF7
            End If
            If tmpMastertypeCode = 1728 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF8
            End If
            If tmpMastertypeCode = 1729 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF9
            End If
            If tmpMastertypeCode = 1730 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF10
            End If
            If tmpMastertypeCode = 1731 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF11
            End If
            If tmpMastertypeCode = 1732 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF12
            End If
            If tmpMastertypeCode = 1733 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF13
            End If
            If tmpMastertypeCode = 1734 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF14
            End If
            If tmpMastertypeCode = 1735 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF15
            End If
            If tmpMastertypeCode = 1736 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF16
            End If
            If tmpMastertypeCode = 1737 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF17
            End If
            If tmpMastertypeCode = 1738 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF18
            End If
            If tmpMastertypeCode = 1739 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF19
            End If
            If tmpMastertypeCode = 1740 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Purchase_Requisition_OF20
            End If
            ' Codes 1741 to 1760 select the Indent family, with the code minus 1740 as suffix, so
            ' 1760 gives Indent_OF20. That is the highest value tested, so any larger code falls
            ' through every test with ListLoadType untouched.
            If tmpMastertypeCode = 1741 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF1
            End If
            If tmpMastertypeCode = 1742 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF2
            End If
            If tmpMastertypeCode = 1743 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF3
            End If
            If tmpMastertypeCode = 1744 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF4
            End If
            If tmpMastertypeCode = 1745 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF5
            End If
            If tmpMastertypeCode = 1746 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF6
            End If
            If tmpMastertypeCode = 1747 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF7
            End If
            If tmpMastertypeCode = 1748 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF8
            End If
            If tmpMastertypeCode = 1749 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF9
            End If
            If tmpMastertypeCode = 1750 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF10
            End If
            If tmpMastertypeCode = 1751 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF11
            End If
            If tmpMastertypeCode = 1752 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF12
            End If
            If tmpMastertypeCode = 1753 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF13
            End If
            If tmpMastertypeCode = 1754 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF14
            End If
            If tmpMastertypeCode = 1755 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF15
            End If
            If tmpMastertypeCode = 1756 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF16
            End If
            If tmpMastertypeCode = 1757 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF17
            End If
            If tmpMastertypeCode = 1758 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF18
            End If
            If tmpMastertypeCode = 1759 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF19
            End If
            If tmpMastertypeCode = 1760 Then
                LM(tmpTabIndex).ListLoadType = ListLoadType.Indent_OF20
            End If

            ' The slot-based name, for example "LM(5)" for slot 5, matches the string put into
            ' ListBox2 on the next line.
            LM(tmpTabIndex).Name = "LM(" & tmpTabIndex & ")"
            ListBox2.Items.Add("LM(" & tmpTabIndex & ")")
            ' Routes the LM entry's Text_KeyDown event to this form's Text_KeyDown handler. The
            ' subscription is added on every call that takes this branch, so key handling for list
            ' entries runs through that shared handler.
            AddHandler LM(tmpTabIndex).Text_KeyDown, AddressOf Text_KeyDown
            ' The list type is already fixed by the code tests above by the time the entry is made
            ' visible, raised in the z-order and given its tab position.
            LM(tmpTabIndex).Visible = True
            ' As with the TB entries, TabIndex equals the slot number, so list and text entries
            ' share one tab order set by call order.
            LM(tmpTabIndex).TabIndex = tmpTabIndex
            LM(tmpTabIndex).BringToFront()
        ElseIf OptType = 2 Then
            ' The decimal entry is placed at the same x 250 as the others but is only 100 wide.
            ' tmpMaintain plays no part here, so OptType 2 always yields a TB entry.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 100
            ' The numeric load type is paired with TextDecimalLen, so the number of decimal places
            ' TB works with comes from the tmpDecimal argument, which defaults to 0.
            TB(tmpTabIndex).TextLoadType = TextLoadType.NumbericDeci
            TB(tmpTabIndex).TextDecimalLen = tmpDecimal
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"

            ' The name goes into ListBox2 before the entry's value is set; the order only matters
            ' for anything reading ListBox2, which at this point already lists this slot.
            ListBox2.Items.Add("TB(" & tmpTabIndex & ")")

            TB(tmpTabIndex).Visible = True
            ' FormatNumber formats zero to tmpDecimal places, so tmpDecimal 3 gives "0.000" and
            ' the default 0 gives "0". The same text goes into both TextBox1 and TextControl, so
            ' the displayed and control values start equal.
            TB(tmpTabIndex).TextBox1.Text = FormatNumber("0.00", tmpDecimal)
            TB(tmpTabIndex).TextControl = FormatNumber("0.00", tmpDecimal)
            ' A non-empty OFld_Vch value then replaces the displayed zero. It is copied as stored,
            ' without passing through FormatNumber, and TextControl keeps the formatted zero.
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then
                TB(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            End If
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            TB(tmpTabIndex).BringToFront()
        ElseIf OptType = 3 Then
            ' The date entry uses the same column and a 100-pixel width as the decimal entry.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"

            ListBox2.Items.Add("TB(" & tmpTabIndex & ")")

            TB(tmpTabIndex).Visible = True
            TB(tmpTabIndex).Width = 100
            ' Both the control value and the displayed text start as tmpVchDate, so a new date row
            ' shows that form-level date until a stored value replaces it.
            TB(tmpTabIndex).TextControl = tmpVchDate
            TB(tmpTabIndex).TextBox1.Text = tmpVchDate
            ' The entry is told to accept a date in any year and to use a day-month-year layout;
            ' these settings are applied after the initial text has already been assigned.
            TB(tmpTabIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
            TB(tmpTabIndex).TextLoadDateFormatIndian = TextLoadDateFormatIndian.DateFormat_DDMMYYYY
            TB(tmpTabIndex).TextLoadType = TextLoadType.DateText
            ' As in the other branches, a non-empty stored OFld_Vch value for this slot overrides
            ' the tmpVchDate default shown on screen.
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then
                TB(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            End If
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            TB(tmpTabIndex).BringToFront()
        ElseIf OptType = 4 Then
            ' The yes/no entry is a 22-by-22 square at x 250, sized for a single character.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 22
            ' The field starts at "N". Unlike the text, decimal and date branches, this one does
            ' not read OFld_Vch, so the stored value for this slot is not shown here.
            TB(tmpTabIndex).TextBox1.Text = "N"
            TB(tmpTabIndex).TextLoadType = TextLoadType.YesNo
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"

            ListBox2.Items.Add("TB(" & tmpTabIndex & ")")

            TB(tmpTabIndex).Visible = True
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            TB(tmpTabIndex).BringToFront()
        End If
        ' Advancing the slot after every call, including caption-only rows, keeps each call's LB,
        ' TB and LM index distinct and makes the next row's TabIndex one higher.
        tmpTabIndex = tmpTabIndex + 1
        ' Each row takes 22 pixels, the same as the control heights set above, so rows are stacked
        ' edge to edge without any gap.
        tmpLocationTop = tmpLocationTop + 22
        ' The layout below grows with each row. If tmpLocationTop is 76 after this call, the save
        ' button goes to 116, PictureBox1 becomes 146 high and the form 196 high, keeping 40
        ' pixels between the last row and the button and room below it for the footer.
        cmdSave.Top = tmpLocationTop + 40
        PictureBox1.Height = tmpLocationTop + 70
        Me.Height = tmpLocationTop + 120
        ' The form is recentred on every call because its height has just changed. The division
        ' yields a Double that VB converts to Integer with round-half-to-even: a screen height of
        ' 768 and a form height of 195 give 286.5, which becomes 286.
        Me.Top = (CompInfo.ScreenHeight - Me.Height) / 2
        ' The form width is not changed by this method, but it is still recentred horizontally
        ' each time against CompInfo.ScreenWidth.
        Me.Left = (CompInfo.ScreenWidth - Me.Width) / 2

        ' Both footer positions are measured from the new form height. With Me.Height 196 and
        ' PictureBottom.Height 30, lblBottom.Top is 167 and PictureBottom.Top is 166, so the
        ' caption sits one pixel lower than the picture it overlays.
        lblBottom.Top = Me.Height - (PictureBottom.Height - 1)
        PictureBottom.Top = Me.Height - (PictureBottom.Height - 0)
    End Sub

End Class
