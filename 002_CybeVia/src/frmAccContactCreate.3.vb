' Builds the optional-field rows of the contact form. Each call to LoadOptFld places one label
' plus one input control, chosen by the mapping target or the field type. It then moves the shared
' layout counters on and resizes and re-centres the form. The slot used in the control arrays LB,
' LM, TB and DT, the tab order and the prefill from OFld_Vch all come from the single counter
' tmpTabIndex, so calls must come in the order the rows should appear. Each placed control's name
' is recorded in ListBox2.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Omitted optional arguments arrive as 0 or False, so a call without tmpMaintain reaches the
    ''' "Text" and "List" branches.
    ''' </summary>
    Sub LoadOptFld(ByVal lbltext As String, ByVal OptType As String, Optional ByVal tmpDecimal As Integer = Nothing, Optional ByVal tmpMaintain As Boolean = Nothing, Optional ByVal tmpMastertypeCode As Long = Nothing, Optional ByVal tmpMapWith As String = "")
        LB(tmpTabIndex).Location = New Point(15, tmpLocationTop)
        LB(tmpTabIndex).Height = 22
        LB(tmpTabIndex).AutoSize = True
        ' tmplblWidthMax keeps the widest label seen plus 20 pixels of padding. For example, a
        ' label 130 wide against a maximum of 100 raises it to 150.
        If LB(tmpTabIndex).Width > tmplblWidthMax Then tmplblWidthMax = LB(tmpTabIndex).Width + 20
        LB(tmpTabIndex).Text = lbltext
        LB(tmpTabIndex).Name = "lblMasterRange"
        LB(tmpTabIndex).Font = New Font("Microsoft Sans Serif", 9.75)
        LB(tmpTabIndex).Visible = True
        LB(tmpTabIndex).Enabled = True
        LB(tmpTabIndex).BringToFront()

        ' The mapping target is tested before OptType, so a "State" or "Station" mapping gives a
        ' list control whatever the field type is.
        If tmpMapWith = "State" Then
            LM(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            LM(tmpTabIndex).Height = 22
            LM(tmpTabIndex).Width = 250
            LM(tmpTabIndex).ListLoadType = ListLoadType.State
            LM(tmpTabIndex).Name = "LM(" & tmpTabIndex & ")"
            ListBox2.Items.Add("LM(" & tmpTabIndex & ")") ''New 14-06-2012
            ' Key handling is wired only on list controls in this method; the text and date
            ' controls placed here get no Text_KeyDown handler.
            AddHandler LM(tmpTabIndex).Text_KeyDown, AddressOf Text_KeyDown
            LM(tmpTabIndex).Visible = True
            LM(tmpTabIndex).TabIndex = tmpTabIndex
            LM(tmpTabIndex).BringToFront()
            ' A state list starts on the company's own state, while a station list starts on the
            ' fixed text "Default City".
            LM(tmpTabIndex).TextBox1.Text = CompanyInfoIxdatix.State


        ElseIf tmpMapWith = "Station" Then
            LM(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            LM(tmpTabIndex).Height = 22
            LM(tmpTabIndex).Width = 250
            LM(tmpTabIndex).ListLoadType = ListLoadType.City
            LM(tmpTabIndex).Name = "LM(" & tmpTabIndex & ")"
            ListBox2.Items.Add("LM(" & tmpTabIndex & ")") ''New 14-06-2012
            AddHandler LM(tmpTabIndex).Text_KeyDown, AddressOf Text_KeyDown
            LM(tmpTabIndex).Visible = True
            LM(tmpTabIndex).TabIndex = tmpTabIndex
            LM(tmpTabIndex).BringToFront()
            LM(tmpTabIndex).TextBox1.Text = "Default City"


        ElseIf OptType = "Text" And tmpMaintain = False Then
            ' Text fields are 250 wide, proper-cased and limited to 40 characters.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 250
            TB(tmpTabIndex).TextLoadType = TextLoadType.ProperCase
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"
            TB(tmpTabIndex).Visible = True
            TB(tmpTabIndex).TextMaxLength = 40
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            ' A stored value replaces the text only when it is non-empty, so an empty entry in
            ' OFld_Vch leaves the box as it was.
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then TB(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            TB(tmpTabIndex).BringToFront()
            ListBox2.Items.Add("TB(" & tmpTabIndex & ")") ''New 14-06-2012
        ElseIf OptType = "1" And tmpMaintain = True Then
        ElseIf OptType = "List" And tmpMaintain = False Then
            ' List fields share the position and size of the state and station lists, and only
            ' their list source differs.
            LM(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            LM(tmpTabIndex).Height = 22
            LM(tmpTabIndex).Width = 250
            ' Both code forms are accepted, so 1103 and 3 both give Acc_Contact3. A code with no
            ' matching line, such as 21, leaves the list type unchanged.
            If tmpMastertypeCode = 1101 Or tmpMastertypeCode = 1 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact1
            If tmpMastertypeCode = 1102 Or tmpMastertypeCode = 2 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact2
            If tmpMastertypeCode = 1103 Or tmpMastertypeCode = 3 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact3
            If tmpMastertypeCode = 1104 Or tmpMastertypeCode = 4 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact4
            If tmpMastertypeCode = 1105 Or tmpMastertypeCode = 5 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact5
            If tmpMastertypeCode = 1106 Or tmpMastertypeCode = 6 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact6
            If tmpMastertypeCode = 1107 Or tmpMastertypeCode = 7 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact7
            If tmpMastertypeCode = 1108 Or tmpMastertypeCode = 8 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact8
            If tmpMastertypeCode = 1109 Or tmpMastertypeCode = 9 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact9
            If tmpMastertypeCode = 1110 Or tmpMastertypeCode = 10 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact10

            If tmpMastertypeCode = 1111 Or tmpMastertypeCode = 11 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact11
            If tmpMastertypeCode = 1112 Or tmpMastertypeCode = 12 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact12
            If tmpMastertypeCode = 1113 Or tmpMastertypeCode = 13 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact13
            If tmpMastertypeCode = 1114 Or tmpMastertypeCode = 14 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact14
            If tmpMastertypeCode = 1115 Or tmpMastertypeCode = 15 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact15
            If tmpMastertypeCode = 1116 Or tmpMastertypeCode = 16 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact16
            If tmpMastertypeCode = 1117 Or tmpMastertypeCode = 17 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact17
            If tmpMastertypeCode = 1118 Or tmpMastertypeCode = 18 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact18


            If tmpMastertypeCode = 1119 Or tmpMastertypeCode = 19 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact19
            If tmpMastertypeCode = 1120 Or tmpMastertypeCode = 20 Then LM(tmpTabIndex).ListLoadType = ListLoadType.Acc_Contact20
            ' This name is the same string added to ListBox2, which ties each list entry to its
            ' control.
            LM(tmpTabIndex).Name = "LM(" & tmpTabIndex & ")"
            ListBox2.Items.Add("LM(" & tmpTabIndex & ")") ''New 14-06-2012
            AddHandler LM(tmpTabIndex).Text_KeyDown, AddressOf Text_KeyDown
            LM(tmpTabIndex).Visible = True
            LM(tmpTabIndex).TabIndex = tmpTabIndex
            LM(tmpTabIndex).BringToFront()

        ElseIf OptType = "Numeric" Then
            ' Numeric fields are narrower, at 100 pixels, and keep decimals to tmpDecimal places.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 100
            TB(tmpTabIndex).TextLoadType = TextLoadType.NumbericDeci
            TB(tmpTabIndex).TextDecimalLen = tmpDecimal
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"
            ListBox2.Items.Add("TB(" & tmpTabIndex & ")") ''New 14-06-2012
            TB(tmpTabIndex).Visible = True
            ' The default shows zero at the field's precision. FormatNumber("0.00", 3) gives
            ' "0.000", and an omitted tmpDecimal of 0 gives "0". TextControl is given the same
            ' value.
            TB(tmpTabIndex).TextBox1.Text = FormatNumber("0.00", tmpDecimal)
            TB(tmpTabIndex).TextControl = FormatNumber("0.00", tmpDecimal)
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then TB(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            TB(tmpTabIndex).BringToFront()

        ElseIf OptType = "Date" Then
            ' Date fields take a stored value in the same way as text fields, when it is
            ' non-empty.
            DT(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            DT(tmpTabIndex).Height = 22
            DT(tmpTabIndex).Name = "DT(" & tmpTabIndex & ")"
            ListBox2.Items.Add("DT(" & tmpTabIndex & ")") ''New 14-06-2012
            DT(tmpTabIndex).Visible = True
            DT(tmpTabIndex).Width = 100
            If Len(OFld_Vch(tmpTabIndex)) > 0 Then DT(tmpTabIndex).TextBox1.Text = OFld_Vch(tmpTabIndex)
            DT(tmpTabIndex).TabIndex = tmpTabIndex
            DT(tmpTabIndex).BringToFront()

        ElseIf OptType = "Y/N" Then
            ' Yes/No fields are a 22-pixel box that always starts at "N". Unlike the other types,
            ' they take no value from OFld_Vch.
            TB(tmpTabIndex).Location = New Point(250, tmpLocationTop)
            TB(tmpTabIndex).Height = 22
            TB(tmpTabIndex).Width = 22
            TB(tmpTabIndex).TextBox1.Text = "N"
            TB(tmpTabIndex).TextLoadType = TextLoadType.YesNo
            TB(tmpTabIndex).Name = "TB(" & tmpTabIndex & ")"
            ListBox2.Items.Add("TB(" & tmpTabIndex & ")") ''New 14-06-2012
            TB(tmpTabIndex).Visible = True
            TB(tmpTabIndex).TabIndex = tmpTabIndex
            TB(tmpTabIndex).BringToFront()

        End If
        ' Keeps the search box above the newly placed controls so they do not cover it.
        txtSearchKey.BringToFront()
        ' Moves on to the next array slot and tab position, and one 22-pixel row down.
        tmpTabIndex = tmpTabIndex + 1
        tmpLocationTop = tmpLocationTop + 22
        ' Everything below the rows is placed from the new top. For example, a top of 100 becomes
        ' 122, which puts Save at 162, the picture height at 192 and the form height at 242.
        cmdSave.Top = tmpLocationTop + 40
        PictureBox1.Height = tmpLocationTop + 70
        Me.Height = tmpLocationTop + 120
        ' Re-centres the form on the screen after every row, because its height has just changed.
        Me.Top = (CompInfo.ScreenHeight - Me.Height) / 2
        Me.Left = (CompInfo.ScreenWidth - Me.Width) / 2
        ' The bottom label sits one pixel lower than the bottom picture, and both are tied to the
        ' new form height.
        lblBottom.Top = Me.Height - (PictureBottom.Height - 1)
        PictureBottom.Top = Me.Height - (PictureBottom.Height)
    End Sub

End Class
