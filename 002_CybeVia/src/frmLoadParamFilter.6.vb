' Fills the pick list of txtValue2 with the distinct stored values of the filter field named in
' txtFilterOn2 when Button4 is clicked. A blank field name is rejected with a message dialog.
' Otherwise the handler builds one SQL text for the chosen column of ItemParameterDetails, limited
' to the current ItemCode, MCCode and BinCode. It runs that text through
' GlobalConstant.C_EQ.RunSqlQueryReturn and walks the recordset into the list. Parameter and
' supplier codes are turned into names first, and other fields are listed as stored. Last it
' restores the earlier pick held in ParamFilterAsOn2 and ParamFilterValue2, then disables Button4.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Data.SqlClient

Partial Public Class frmLoadParamFilter
	Inherits System.Windows.Forms.Form
	
	Private Sub Button4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button4.Click
		Dim MySqlStr As String
        Dim RSet As ADODB.Recordset
		Dim GID As Guid
		
		
		' A field name that is empty or only spaces cannot pick a column, so the user is told and
		' focus goes back to txtFilterOn2. The early exit leaves txtValue2, its list and Button4
		' untouched, so another try is possible.
		If Len(Trim(txtFilterOn2.TextBox1.Text)) = 0 Then
			' YesNoClick is cleared before the dialog is shown; nothing in this method reads it
			' back from the OK-only box.
			YesNoClick = 0
			frmMsgOk.MsgImg.Image = My.Resources.AutoNo
			' DoEvents lets pending window messages be processed before the labels are set and the
			' dialog opens.
			System.Windows.Forms.Application.DoEvents()
			'UPGRADE_WARNING: Couldn't resolve default property of object frmMsgOk.lblTitle. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			frmMsgOk.lblTitle.Text = "Invalid Data !"
			'UPGRADE_WARNING: Couldn't resolve default property of object frmMsgOk.lblMsg. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			frmMsgOk.lblMsg.Text = "Blank Filter Type."
			frmMsgOk.ShowDialog(Me)
			' ShowDialog returns only once the box is closed. Disposing the default instance
			' afterwards means the next reference to frmMsgOk builds a fresh form.
			frmMsgOk.Dispose()
			txtFilterOn2.Focus()
			Exit Sub
		End If
		
		' From here the field box is locked and the value box shown, so the list built below
		' matches the field that was read.
		txtValue2.Visible = True
		txtFilterOn2.Enabled = False
		EnterKey_NotValid = True
		' A vchcode of 0 is swapped for -99999 before the SQL is built, so the vchcode <> test
		' does not drop rows stored with vchcode 0. The new value stays in vchcode after this
		' method returns.
		If vchcode = 0 Then
			vchcode = -99999
		End If
		
		GID = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        ' Each matching branch replaces RSet with the recordset it gets back, so this fresh object
        ' is kept only when no branch matches.
        RSet = New ADODB.Recordset

        'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.Clear. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        txtValue2.ListBox1.Items.Clear()
		' The field name is matched exactly, case-sensitive under the default binary compare. Text
		' that matches no branch leaves the list empty after the Clear above, but the restore step
		' below still runs.
		If txtFilterOn2.TextBox1.Text = "Param1" Then
			
			' Every branch uses the same query shape: two inner SELECTs over ItemParameterDetails,
			' each filtered on ItemCode, MCCode and BinCode, excluding the current vchcode and
			' grouped on the one column. They are joined with UNION ALL and grouped again outside.
			' The values are concatenated straight into the text, so they must be numeric for the
			' SQL to parse.
			MySqlStr = " select Para1 from ("
			' The first half keeps voucher types 2, 10, 9 and 3, and skips any vchcode whose tran1
			' row has AdjRecType 25 or 8.
			MySqlStr = MySqlStr & " SELECT  Para1 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
			' The second half keeps voucher types 11, 4, 5, 8, 6 and 0, and skips any vchcode
			' found in tran1 under the listed series codes. The same Para1 value can still come
			' out of both halves.
			MySqlStr = MySqlStr & " union all SELECT  Para1 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
			' UNION ALL keeps repeats, so the outer GROUP BY is what makes the list distinct. If
			' 'A' appears in both halves, the union holds it twice and the outer grouping returns
			' it once.
			MySqlStr = MySqlStr & " ) as m  group by   Para1 "
			
			
			' The loop below reads the recordset only when RecordCount reports more than zero
			' rows.
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					' NULL and whitespace-only values are skipped. NULLs still group into one NULL
					' row, and this check drops that row.
					If Not IsDBNull(RSet.Fields("Para1").Value) Then
						' Stored parameter codes are shown as names via MasterParameterCode2Name,
						' so the list holds names, not the raw Para1 codes.
						If Len(Trim(RSet.Fields("Para1").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterParameterCode2Name(RSet.Fields("Para1").Value))

						End If
					End If
					' Without MoveNext the EOF test would never become true and the loop would not
					' end.
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Param2" Then
			
			' Same query, checks and loop as Param1, reading Para2 instead.
			MySqlStr = " select Para2 from ("
			MySqlStr = MySqlStr & " SELECT Para2 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
			MySqlStr = MySqlStr & " union all SELECT  Para2 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
			MySqlStr = MySqlStr & " ) as m  group by   Para2 "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("Para2").Value) Then
						If Len(Trim(RSet.Fields("Para2").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterParameterCode2Name(RSet.Fields("Para2").Value))

						End If
					End If
					RSet.MoveNext()
				Loop 

			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Param3" Then
			
			' Same as Param1, reading Para3.
			MySqlStr = " select Para3 from ("
			MySqlStr = MySqlStr & " SELECT  Para3 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
			MySqlStr = MySqlStr & " union all SELECT  Para3 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
			MySqlStr = MySqlStr & " ) as m  group by   Para3 "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("Para3").Value) Then
						If Len(Trim(RSet.Fields("Para3").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterParameterCode2Name(RSet.Fields("Para3").Value))
						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Param4" Then
			
			' Same as Param1, reading Para4.
			MySqlStr = " select Para4 from ("
			MySqlStr = MySqlStr & " SELECT  Para4 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
			MySqlStr = MySqlStr & " union all SELECT  Para4 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
			MySqlStr = MySqlStr & " ) as m  group by   Para4 "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("Para4").Value) Then
						If Len(Trim(RSet.Fields("Para4").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterParameterCode2Name(RSet.Fields("Para4").Value))

						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Param5" Then
			
			' Same as Param1, reading Para5.
			MySqlStr = " select Para5 from ("
			MySqlStr = MySqlStr & " SELECT Para5 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
			MySqlStr = MySqlStr & " union all SELECT  Para5 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
			MySqlStr = MySqlStr & " ) as m  group by   Para5 "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("Para5").Value) Then
						If Len(Trim(RSet.Fields("Para5").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterParameterCode2Name(RSet.Fields("Para5").Value))

						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Supplier" Then
			
			' Supplier uses the same query shape, but its codes are turned into names with
			' MasterCode2Name rather than MasterParameterCode2Name.
			MySqlStr = " select Supplier from ("
			MySqlStr = MySqlStr & " SELECT  Supplier FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
			MySqlStr = MySqlStr & " union all SELECT  Supplier FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
			MySqlStr = MySqlStr & " ) as m  group by   Supplier "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("Supplier").Value) Then
						If Len(Trim(RSet.Fields("Supplier").Value)) > 0 Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            txtValue2.ListBox1.Items.Add(GlobalConstant.C_MS.MasterCode2Name(RSet.Fields("Supplier").Value))
						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Lot No" Then
			
			' Lot numbers go through the same query and blank checks, but are listed as stored
			' with no code-to-name lookup.
			MySqlStr = " select LotNo from ("
			MySqlStr = MySqlStr & " SELECT  LotNo FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
			MySqlStr = MySqlStr & " union all SELECT  LotNo FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
			MySqlStr = MySqlStr & " ) as m  group by   LotNo "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("LotNo").Value) Then
						If Len(Trim(RSet.Fields("LotNo").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(RSet.Fields("LotNo").Value)

						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "Tracking ID" Then
			
			' Tracking IDs, like lot numbers, are added to the list unchanged.
			MySqlStr = " select TrackingID from ("
			MySqlStr = MySqlStr & " SELECT  TrackingID FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
			MySqlStr = MySqlStr & " union all SELECT  TrackingID FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
			MySqlStr = MySqlStr & " ) as m  group by   TrackingID "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("TrackingID").Value) Then
						If Len(Trim(RSet.Fields("TrackingID").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(RSet.Fields("TrackingID").Value)

						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn2.TextBox1.Text = "BCN" Then
			
			' BCN values are also added unchanged; the extra space at the end of the outer GROUP
			' BY has no effect on the query.
			MySqlStr = " select BCN from ("
			MySqlStr = MySqlStr & " SELECT  BCN FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
			MySqlStr = MySqlStr & " union all SELECT  BCN FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
			MySqlStr = MySqlStr & " ) as m  group by   BCN  "
			
			RSet = GlobalConstant.C_EQ.RunSqlQueryReturn(MySqlStr, 1)
			
			If RSet.RecordCount > 0 Then
				Do While Not RSet.EOF
					If Not IsDBNull(RSet.Fields("BCN").Value) Then
						If Len(Trim(RSet.Fields("BCN").Value)) > 0 Then
							'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.ListBox1.AddItem. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							txtValue2.ListBox1.Items.Add(RSet.Fields("BCN").Value)

						End If
					End If
					RSet.MoveNext()
				Loop 
			End If
			
		End If

		'UPGRADE_WARNING: Couldn't resolve default property of object txtValue2.text. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If ParamFilterAsOn2 = "Param1" Or ParamFilterAsOn2 = "Param2" Or ParamFilterAsOn2 = "Param3" Or ParamFilterAsOn2 = "Param4" Or ParamFilterAsOn2 = "Param5" Then
            ' The earlier pick is restored according to ParamFilterAsOn2, not the field just
            ' loaded. ParamFilterValue2 is converted the same way the list items were, so a stored
            ' code shows as the matching list text. Setting ListBox1.Text selects a list item with
            ' that text when one exists.
            txtValue2.ListBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(ParamFilterValue2)
            txtValue2.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(ParamFilterValue2)
        ElseIf ParamFilterAsOn2 = "Supplier" Then
            ' Supplier codes use MasterCode2Name, matching how supplier items were added above.
            txtValue2.ListBox1.Text = GlobalConstant.C_MS.MasterCode2Name(ParamFilterValue2)
            txtValue2.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(ParamFilterValue2)
        Else
            ' Any other field kind, including lot number, tracking ID and BCN, restores the raw
            ' stored value.
            txtValue2.ListBox1.Text = ParamFilterValue2
            txtValue2.TextBox1.Text = ParamFilterValue2
        End If
		' Focus moves to the value box so a value can be picked or typed straight away.
		txtValue2.Focus()
		
		' Button4 is left disabled after every load that gets this far; only the blank-field exit
		' above leaves it enabled.
		Button4.Enabled = False
		
		
		
	End Sub
End Class
