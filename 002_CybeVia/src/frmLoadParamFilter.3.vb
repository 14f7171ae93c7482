' When a filter field is chosen, fills the value picker with the distinct values that field holds
' in ItemParameterDetails for the current item, master and bin, then preselects the value chosen
' earlier. It depends on shared state set elsewhere: vchcode, ItemCode, MCCode, BinCode,
' ParamFilterAsOn and ParamFilterValue. C_EQ.RunSqlQueryReturn runs the SQL, and C_MS turns stored
' codes into display names. Once it finishes, the filter field and the save button are disabled
' and focus sits on the value picker, so choosing a value is the next step.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class frmLoadParamFilter
	Inherits System.Windows.Forms.Form
	
	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		' Len(Trim(...)) treats a field of only spaces as blank. The check returns before any
		' control is changed, so the form stays as it was and the user can pick a field again.
		If Len(Trim(txtFilterOn.TextBox1.Text)) = 0 Then
			' YesNoClick is set to 0 before the message dialog is shown.
			YesNoClick = 0
			frmMsgOk.MsgImg.Image = My.Resources.AutoNo
			' Processes pending window messages after the image is set and before the labels are
			' filled and the dialog opens modally.
			System.Windows.Forms.Application.DoEvents()
			frmMsgOk.lblTitle.Text = "Invalid Data !"
			frmMsgOk.lblMsg.Text = "Blank Filter Type."
			frmMsgOk.ShowDialog(Me)
			' The dialog is disposed right after ShowDialog returns. A later reference to the
			' default instance frmMsgOk then gets a new form.
			frmMsgOk.Dispose()
			txtFilterOn.Focus()
			Exit Sub
		End If
		
		' Shows the value picker and the And/Or/End selector. The selector's text box and list
		' both start at "End" so they agree.
		txtValue.Visible = True
		AndOrEnd.Visible = True
		AndOrEnd.TextBox1.Text = "End"
		AndOrEnd.ListBox1.Text = "End"
		' Locking the filter field keeps the field that built the value list from being changed
		' afterwards.
		txtFilterOn.Enabled = False
		
		EnterKey_NotValid = True
		
		' A zero vchcode becomes -99999 before it goes into the "vchcode <> " condition. With
		' vchcode = 0 the queries read "vchcode <> -99999", so rows stored with vchcode 0 stay in
		' the results. Without this they would be dropped. The new value is written back to the
		' shared variable.
		If vchcode = 0 Then
			vchcode = -99999
		End If
		
		Dim ObjRecordSetlocal As New Recordset 
		Dim strSQLQuery As String
		
		' Clearing first stops values from an earlier run from piling up in the list.
		txtValue.ListBox1.Items.Clear()
		' Each branch builds the same query shape on a different column. The first half takes
		' Vchtype 2, 10, 9 and 3, minus vouchers that tran1 marks with AdjRecType 25 or 8. The
		' second half takes Vchtype 11, 4, 5, 8, 6 and 0, minus vouchers whose tran1 series code
		' is in the listed set. Both halves drop the current vchcode and match ItemCode, MCCode
		' and BinCode. These values go into the SQL unquoted, so they are expected to be numbers.
		If txtFilterOn.TextBox1.Text = "Param1" Then
			
			strSQLQuery	 =  " select Para1 from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  Para1 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Para1 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para1 "
			' UNION ALL keeps duplicate rows, so the outer GROUP BY is what makes each value
			' unique. For example, Para1 = 7 found in both halves gives two rows before grouping
			' and one list entry after.
			strSQLQuery = strSQLQuery & " ) as m  group by   Para1 "
			
			' The recordset comes from RunSqlQueryReturn. The New Recordset made in the
			' declaration is replaced here.
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					' NULL values and blank or whitespace-only values are skipped, so the list
					' holds only real values.
					If Not IsDBNull(ObjRecordSetlocal.Fields("Para1").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Para1").Value)) > 0 Then
							' Para1 to Para5 hold parameter codes. The list shows names from
							' MasterParameterCode2Name, not the raw codes.
							txtValue.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(ObjRecordSetlocal.Fields("Para1").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Param2" Then
			
			strSQLQuery	 =  " select Para2 from ("
			strSQLQuery	 =  strSQLQuery & " SELECT Para2 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Para2 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para2 "
			strSQLQuery = strSQLQuery  & " ) as m  group by   Para2 "
			
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("Para2").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Para2").Value)) > 0 Then
							txtValue.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(ObjRecordSetlocal.Fields("Para2").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Param3" Then
			
			strSQLQuery	 =  " select Para3 from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  Para3 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Para3 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para3 "
			strSQLQuery = strSQLQuery  & " ) as m  group by   Para3 "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("Para3").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Para3").Value)) > 0 Then
							txtValue.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(ObjRecordSetlocal.Fields("Para3").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Param4" Then
			
			strSQLQuery	 =  " select Para4 from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  Para4 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Para4 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para4 "
			strSQLQuery = strSQLQuery  & " ) as m  group by   Para4 "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("Para4").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Para4").Value)) > 0 Then
							txtValue.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(ObjRecordSetlocal.Fields("Para4").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Param5" Then
			
			strSQLQuery	 =  " select Para5 from ("
			strSQLQuery	 =  strSQLQuery & " SELECT Para5 FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Para5 FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Para5 "
			strSQLQuery = strSQLQuery  & " ) as m  group by   Para5 "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("Para5").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Para5").Value)) > 0 Then
							txtValue.ListBox1.Items.Add(C_MS.MasterParameterCode2Name(ObjRecordSetlocal.Fields("Para5").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Supplier" Then
			
			strSQLQuery	 =  " select Supplier from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  Supplier FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  Supplier FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  Supplier "
			strSQLQuery = strSQLQuery  & " ) as m  group by   Supplier "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("Supplier").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("Supplier").Value)) > 0 Then
							' Supplier codes are master codes, so they are resolved with
							' MasterCode2Name, not the parameter lookup.
							txtValue.ListBox1.Items.Add(C_MS.MasterCode2Name(ObjRecordSetlocal.Fields("Supplier").Value))
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Lot No" Then
			
			strSQLQuery	 =  " select LotNo from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  LotNo FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  LotNo FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  LotNo "
			strSQLQuery = strSQLQuery & " ) as m  group by   LotNo "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("LotNo").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("LotNo").Value)) > 0 Then
							' Lot numbers are added as stored, with no name lookup.
							txtValue.ListBox1.Items.Add(ObjRecordSetlocal.Fields("LotNo").Value)
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "Tracking ID" Then
			
			strSQLQuery	 =  " select TrackingID from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  TrackingID FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  TrackingID FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  TrackingID "
			strSQLQuery = strSQLQuery  & " ) as m  group by   TrackingID "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("TrackingID").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("TrackingID").Value)) > 0 Then
							txtValue.ListBox1.Items.Add(ObjRecordSetlocal.Fields("TrackingID").Value)
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
			
		ElseIf txtFilterOn.TextBox1.Text = "BCN" Then
			
			strSQLQuery	 =  " select BCN from ("
			strSQLQuery	 =  strSQLQuery & " SELECT  BCN FROM ItemParameterDetails where vchcode <> " & vchcode & "  and Vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & " ) and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and    ItemCode = " & ItemCode & " and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
			strSQLQuery	 = 	strSQLQuery & " union all SELECT  BCN FROM ItemParameterDetails where  vchcode <> " & vchcode & " and Vchtype in (" & 11 & "  ," & 4 & ", " & 5 & " ," & 8 & " ," & 6 & ",0) and vchcode not in (select vchcode from tran1 where seriescode in (1289,1290,1291,1374,1375,1485,1486,1487,1488,1489,1490,1491))  and    ItemCode = " & ItemCode & "    and Mastercode1 = " & MCCode & " and bincode = " & BinCode & " group by  BCN "
			strSQLQuery = strSQLQuery  & " ) as m  group by   BCN  "
			
			ObjRecordSetlocal = C_EQ.RunSqlQueryReturn(strSQLQuery, 1)
			If ObjRecordSetlocal.RecordCount > 0 Then
				Do While Not ObjRecordSetlocal.EOF
					If Not IsDBNull(ObjRecordSetlocal.Fields("BCN").Value) Then
						If Len(Trim(ObjRecordSetlocal.Fields("BCN").Value)) > 0 Then
							' BCN values are added as stored, with no name lookup.
							txtValue.ListBox1.Items.Add(ObjRecordSetlocal.Fields("BCN").Value)
						End If
					End If
					ObjRecordSetlocal.MoveNext()
				Loop 
			End If
		End If
		
		' Preselects the earlier filter value, converted the same way as the list entries for that
		' field. The conversion follows ParamFilterAsOn, not the field just chosen in txtFilterOn.
		' For example, ParamFilterAsOn = "Param2" with a stored code shows that code's parameter
		' name. A value not in the list still appears in the text box.
		If ParamFilterAsOn = "Param1" Or ParamFilterAsOn = "Param2" Or ParamFilterAsOn = "Param3" Or ParamFilterAsOn = "Param4" Or ParamFilterAsOn = "Param5" Then
			txtValue.ListBox1.Text = C_MS.MasterParameterCode2Name(ParamFilterValue)
			txtValue.TextBox1.Text = C_MS.MasterParameterCode2Name(ParamFilterValue)
		ElseIf ParamFilterAsOn = "Supplier" Then 
			txtValue.ListBox1.Text = C_MS.MasterCode2Name(ParamFilterValue)
			txtValue.TextBox1.Text = C_MS.MasterCode2Name(ParamFilterValue)
		Else
			' Lot No, Tracking ID, BCN and any other field are shown as stored.
			txtValue.ListBox1.Text = ParamFilterValue
			txtValue.TextBox1.Text = ParamFilterValue
		End If
		
		' Focus moves to the value picker, ready for the user to choose a value.
		txtValue.Focus()
		
		' Disabling save stops a second click from rebuilding the list or resetting the selector
		' to "End".
		cmdSave.Enabled = False
		
	End Sub
End Class
