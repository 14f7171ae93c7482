' Prepares the Excel import screen when it loads, shaping it for one kind of master record chosen
' by the shared value tempimportfilenum. The load handler sizes and colours the form, then runs
' one branch per value. Each branch fills two pick lists from the database, sets which kind of
' group the parent picker loads, shows or hides the unit fields, and fills the import mode list.
' After the branch it fills the column picker with spreadsheet letters A to ZZ and builds an empty
' 128-row grid. That grid pairs a field name with a column letter. Values of tempimportfilenum
' other than 1 to 7 skip every branch and leave the form with only the shared setup.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports GALRAZO

Partial Public Class frmImportExcelAccount
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Runs once per form instance on the Load event, before the form is first shown, so every
   ''' control it fills is populated before the user can interact. The method has no return value;
   ''' its results are the control states it leaves behind. The type-specific branch must run before
   ''' the grid setup only in the sense that both write to separate controls; the two halves do not
   ''' depend on each other's output, so they could be reordered without changing the final screen.
   ''' </summary>
   Private Sub frmImportExcelAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' The background control is handed a reference to this form before any layout is applied, so
      ' the background control has its owner set when its group boxes are recoloured below.
      KpBackScreen1.frm = Me
      ' The form spans the full screen width and is 112 pixels shorter than the screen. For
      ' example, a screen 768 pixels high gives a form 656 pixels high. Placed at top 22, that
      ' form covers rows 22 through 678 and leaves space above and below for other window
      ' elements.
      Me.Height = CompInfo.ScreenHeight - 112
      Me.Width = CompInfo.ScreenWidth
      ' Pinning the form to the left edge and 22 pixels down, together with the size above, makes
      ' its placement depend only on the screen dimensions in CompInfo, not on where Windows would
      ' place a new window.
      Me.Left = 0
      Me.Top = 22
      ' The background control starts at the form's own top-left corner, so its group boxes line
      ' up with the form edges.
      KpBackScreen1.Left = 0
      KpBackScreen1.Top = 0
      ' The top and bottom bands share one darker blue (64, 128, 200), giving the screen a
      ' matching header and footer strip.
      KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
      KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
      ' The left box, the background surface and the form itself share one light tint (235, 235,
      ' 250). Any gap between controls therefore shows the same colour as the panels instead of
      ' the default form colour.
      KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
      KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
      Me.BackColor = Color.FromArgb(235, 235, 250)
      ' The shared close flag is cleared on every load, so a value left from a previous use of the
      ' screen does not carry over into this session.
      formclose = False
      ' All six unit controls start hidden. Branches 2, 6 and 7 turn the base unit back on and,
      ' depending on inventory settings, the alternate and sub units. Every other branch, and any
      ' value outside 1 to 7, leaves them hidden.
      Label8.Visible = False
      txtUnit.Visible = False
      lblAltU.Visible = False
      txtAltUnit.Visible = False
      lblSubU.Visible = False
      txtSubUnit.Visible = False
      ' Both labels are emptied at load, so no leftover text from design time is shown before the
      ' user starts working.
      Label11.Text = ""
      fldnme.Text = ""

      ' Branch 1 fills the lists for accounts and is the only branch that repositions the path,
      ' browse, text box and button controls.
      If tempimportfilenum = 1 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' Field names whose type is 2 become the choices in txtMaster. The ORDER BY clause shows
         ' them alphabetically in the database's collation.
         strSQL = " select fieldname from otherfunctioninfo where type in (2) order by fieldname "
         rs1 = New ADODB.Recordset
         ' The recordset created on the line above is replaced by whatever RunSqlQueryReturn
         ' returns. The loop below reads only that returned recordset.
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)

         ' Standard ADO forward iteration: each pass copies the current row's field name into the
         ' list, then MoveNext advances. When the query returns no rows, EOF is true at once and
         ' the list stays empty.
         While Not rs1.EOF
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While

         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' The numeric code is joined into the SQL text, so the query sent is "... where
         ' mastertype=1200 order by name". The names found fill ListMaster in name order.
         strQry = "select name from master1 where mastertype=" & 1200 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         ' Same read-until-EOF pattern as the field list. An empty result leaves ListMaster with
         ' no entries.
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While

         ' The parent group picker is told to load account groups for this branch. Branches 2, 4,
         ' 6 and 7 use item groups instead, and branch 5 uses MC.
         TxtParentGrp.ListLoadType = ListLoadType.AccountGrp


         ' These lines repeat the hiding already done at the top of the handler, so the unit
         ' fields stay hidden for accounts.
         Label8.Visible = False
         txtUnit.Visible = False
         lblAltU.Visible = False
         txtAltUnit.Visible = False
         lblSubU.Visible = False
         txtSubUnit.Visible = False
         ' The labels and inputs are moved into a stack starting at y 37–40, with rows about 26
         ' pixels apart from 37 to 117. The label column sits at x 6 and the input column near x
         ' 160, so the rows line up in two columns.
         Label3.Location = New Point(6, 40)
         TxtPath.Location = New Point(161, 37)
         BrowseFile.Location = New Point(590, 37)
         Label5.Location = New Point(6, 66)
         KpTextBox1.Location = New Point(161, 63)
         Label6.Location = New Point(6, 92)
         Label10.Location = New Point(258, 92)
         KpTextBox2.Location = New Point(162, 89)
         Label4.Location = New Point(6, 120)
         KpTextBox3.Location = New Point(160, 117)
         ' The two buttons sit side by side at y 170, below the last input row at 117, with Quit
         ' 152 pixels to the right of Import.
         CmdImport.Location = New Point(160, 170)
         CmdQuit.Location = New Point(312, 170)

         ' The mode list is cleared before its three entries are added. Whatever the designer put
         ' there is replaced, and the index positions are fixed: 0 new, 1 modify, 2 both.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Accounts")
         KpListFFF.ListBox1.Items.Add("Modify Existing Accounts")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Accounts")
         ' Selecting index 0 makes "Import New Accounts" the default mode.
         KpListFFF.ListBox1.SelectedIndex = 0
         ' The visible text box is set to the list's current text. Without this line the default
         ' selection would not appear in the text box when the form opens.
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 2 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' Field names with type 6 feed txtMaster for this branch, using the same pattern as
         ' branch 1 with a different filter.
         strSQL = " select fieldname from otherfunctioninfo where type in (6) order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' The query sent is "... where mastertype=1201 order by name". Branch 1 used 1200, so
         ' each branch draws its ListMaster choices from a separate set of master1 rows.
         strQry = "select name from master1 where mastertype=" & 1201 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' Parent groups for items come from the item group list, not the account group list used
         ' by branch 1.
         TxtParentGrp.ListLoadType = ListLoadType.ItemGrp

         ' Unlike branch 1, the base unit label and input are shown here, undoing the hiding done
         ' at the start of the handler.
         Label8.Visible = True
         txtUnit.Visible = True
         ' The alternate unit controls appear only when the AltUnit setting is on. Otherwise they
         ' keep the hidden state set at the top.
         If ConfInventoryVij.AltUnit = True Then
            lblAltU.Visible = True
            txtAltUnit.Visible = True
         End If
         ' The sub unit controls follow the SubUnit setting on their own, so either, both or
         ' neither extra unit row can be visible.
         If ConfInventoryVij.SubUnit = True Then
            lblSubU.Visible = True
            txtSubUnit.Visible = True
         End If

         ' The three mode entries keep the same order as in branch 1: index 0 new, 1 modify, 2
         ' both. Only the wording changes to items.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Items")
         KpListFFF.ListBox1.Items.Add("Modify Existing Items")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Items")
         KpListFFF.ListBox1.SelectedIndex = 0
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 6 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' The code is joined as text, giving "where type in (1805)". A single value in IN works
         ' the same as an equality test.
         strSQL = " select fieldname from otherfunctioninfo where type in (" & 1805 & ") order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' ListMaster is filled from master1 rows whose mastertype is 1805, the same code used for
         ' the field list above.
         strQry = "select name from master1 where mastertype=" & 1805 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' This branch reuses the item group picker, as branch 2 does.
         TxtParentGrp.ListLoadType = ListLoadType.ItemGrp

         ' Label1 and TxtParentGrp are made visible explicitly. Branch 7 hides them and branch 5
         ' shows them, so this branch sets their state itself rather than relying on the
         ' designer's default.
         Label1.Visible = True
         TxtParentGrp.Visible = True
         Label8.Visible = True
         txtUnit.Visible = True
         ' Unit visibility follows the same two inventory settings as branch 2.
         If ConfInventoryVij.AltUnit = True Then
            lblAltU.Visible = True
            txtAltUnit.Visible = True
         End If
         If ConfInventoryVij.SubUnit = True Then
            lblSubU.Visible = True
            txtSubUnit.Visible = True
         End If

         ' The mode list wording switches to "Vch", with the same three-position order as the
         ' other branches.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Vch")
         KpListFFF.ListBox1.Items.Add("Modify Existing Vch")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Vch")
         KpListFFF.ListBox1.SelectedIndex = 0
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 7 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' Field names with type 1806 become the txtMaster choices, alphabetically.
         strSQL = " select fieldname from otherfunctioninfo where type in (" & 1806 & ") order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' ListMaster gets the master1 names with mastertype 1806.
         strQry = "select name from master1 where mastertype=" & 1806 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' The item group picker is configured and given the caption "Item Group", then hidden
         ' along with its label. The user cannot set it in this mode.
         TxtParentGrp.ListLoadType = ListLoadType.ItemGrp
         Label1.Text = "Item Group"
         Label1.Visible = False
         TxtParentGrp.Visible = False

         ' A second parent picker, for account groups, is set up here and also hidden. Only this
         ' branch touches AccParentGrp, so in every other mode it keeps its designer state.
         AccParentGrp.ListLoadType = ListLoadType.AccountGrp
         Label12.Text = "Account Group"
         Label12.Visible = False
         AccParentGrp.Visible = False
         ' Both the list text and the visible text box receive the name that C_MS.MasterCode2Name
         ' returns for code 116. The hidden picker therefore carries a preset value the user
         ' cannot change.
         AccParentGrp.ListBox1.Text = C_MS.MasterCode2Name(116)
         AccParentGrp.TextBox1.Text = C_MS.MasterCode2Name(116)

         ' The unit rows follow the same rules as branches 2 and 6: the base unit is shown, and
         ' the alternate and sub units depend on configuration.
         Label8.Visible = True
         txtUnit.Visible = True
         If ConfInventoryVij.AltUnit = True Then
            lblAltU.Visible = True
            txtAltUnit.Visible = True
         End If
         If ConfInventoryVij.SubUnit = True Then
            lblSubU.Visible = True
            txtSubUnit.Visible = True
         End If

         ' The mode entries are the same "Vch" wording as branch 6, defaulting to index 0.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Vch")
         KpListFFF.ListBox1.Items.Add("Modify Existing Vch")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Vch")
         KpListFFF.ListBox1.SelectedIndex = 0
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 3 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' Field names with type 1 are listed for txtMaster.
         strSQL = " select fieldname from otherfunctioninfo where type in (1) order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' ListMaster gets names from master1 rows with mastertype 1801.
         strQry = "select name from master1 where mastertype=" & 1801 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' The parent group picker loads account groups, matching branch 1.
         TxtParentGrp.ListLoadType = ListLoadType.AccountGrp

         ' Label8 is switched on and then immediately off on the next line, so it ends hidden, as
         ' do all unit controls in this branch.
         Label8.Visible = True
         Label8.Visible = False
         txtUnit.Visible = False
         lblAltU.Visible = False
         txtAltUnit.Visible = False
         lblSubU.Visible = False
         txtSubUnit.Visible = False

         ' The mode list offers new, modify, or both for account groups, with new preselected.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Account Group")
         KpListFFF.ListBox1.Items.Add("Modify Existing Account Group")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Account Group")
         KpListFFF.ListBox1.SelectedIndex = 0
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 4 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' Field names with type 5 fill txtMaster in name order.
         strSQL = " select fieldname from otherfunctioninfo where type in (5) order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' The query selects master1 names where mastertype is 1802.
         strQry = "select name from master1 where mastertype=" & 1802 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' The parent picker loads item groups, as branches 2, 6 and 7 do.
         TxtParentGrp.ListLoadType = ListLoadType.ItemGrp

         ' As in branch 3, the net effect is that every unit label and input stays hidden.
         Label8.Visible = True
         Label8.Visible = False
         txtUnit.Visible = False
         lblAltU.Visible = False
         txtAltUnit.Visible = False
         lblSubU.Visible = False
         txtSubUnit.Visible = False

         ' The mode list offers new, modify, or both for item groups, defaulting to index 0.
         KpListFFF.ListBox1.Items.Clear()
         KpListFFF.ListBox1.Items.Add("Import New Item Group")
         KpListFFF.ListBox1.Items.Add("Modify Existing Item Group")
         KpListFFF.ListBox1.Items.Add("Import New And Modify Existing Item Group")
         KpListFFF.ListBox1.SelectedIndex = 0
         KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text
      ElseIf tempimportfilenum = 5 Then
         Dim strSQL As String
         Dim rs1 As ADODB.Recordset
         ' The type code is written directly inside the IN list here, without string joining, but
         ' the resulting SQL has the same form as in the other branches.
         strSQL = " select fieldname from otherfunctioninfo where type in (1803) order by fieldname "
         rs1 = New ADODB.Recordset
         rs1 = C_EQ.RunSqlQueryReturn(strSQL, 1)
         While rs1.EOF = False
            txtMaster.ListBox1.Items.Add(rs1.Fields("fieldname").Value)
            rs1.MoveNext()
         End While
         Dim strQry As String
         Dim rs2 As ADODB.Recordset
         ' ListMaster gets master1 names with mastertype 1803.
         strQry = "select name from master1 where mastertype=" & 1803 & " order by name  "
         rs2 = New ADODB.Recordset
         rs2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strQry, 1)
         While rs2.EOF = False
            ListMaster.ListBox1.Items.Add(rs2.Fields("name").Value)
            rs2.MoveNext()
         End While
         ' The mode label and mode list are hidden. KpListFFF is not cleared or filled here, so it
         ' holds whatever items and text it had from the designer.
         Label9.Visible = False
         KpListFFF.Visible = False

         ' The parent picker is given the MC load type, and it and its label are shown.
         TxtParentGrp.ListLoadType = ListLoadType.MC
         Label1.Visible = True
         TxtParentGrp.Visible = True

         ' No unit controls are shown in this mode.
         Label8.Visible = False
         txtUnit.Visible = False
         lblAltU.Visible = False
         txtAltUnit.Visible = False
         lblSubU.Visible = False
         txtSubUnit.Visible = False
      End If

      ' The column picker's entries are spreadsheet column letters in order. Single letters A to Z
      ' take indexes 0 to 25, followed by the two-letter names. An entry's index plus one is its
      ' column number; for example, "A" is index 0, column 1, and "Z" is index 25, column 26.
      txtExcelFld.ListBox1.Items.Add("A")
      txtExcelFld.ListBox1.Items.Add("B")
      txtExcelFld.ListBox1.Items.Add("C")
      txtExcelFld.ListBox1.Items.Add("D")
      txtExcelFld.ListBox1.Items.Add("E")
      txtExcelFld.ListBox1.Items.Add("F")
      txtExcelFld.ListBox1.Items.Add("G")
      txtExcelFld.ListBox1.Items.Add("H")
      txtExcelFld.ListBox1.Items.Add("I")
      txtExcelFld.ListBox1.Items.Add("J")
      txtExcelFld.ListBox1.Items.Add("K")
      txtExcelFld.ListBox1.Items.Add("L")
      txtExcelFld.ListBox1.Items.Add("M")
      txtExcelFld.ListBox1.Items.Add("N")
      txtExcelFld.ListBox1.Items.Add("O")
      txtExcelFld.ListBox1.Items.Add("P")
      txtExcelFld.ListBox1.Items.Add("Q")
      txtExcelFld.ListBox1.Items.Add("R")
      txtExcelFld.ListBox1.Items.Add("S")
      txtExcelFld.ListBox1.Items.Add("T")
      txtExcelFld.ListBox1.Items.Add("U")
      txtExcelFld.ListBox1.Items.Add("V")
      txtExcelFld.ListBox1.Items.Add("W")
      txtExcelFld.ListBox1.Items.Add("X")
      txtExcelFld.ListBox1.Items.Add("Y")
      txtExcelFld.ListBox1.Items.Add("Z")
      ' Two-letter names start here. AA is index 26, column 27, and AB is index 27, column 28. In
      ' general, for first letter p and second letter q, each counted from A = 1, the column
      ' number is 26 × p + q. For example, BC = 26 × 2 + 3 = 55.
      txtExcelFld.ListBox1.Items.Add("AA")
      txtExcelFld.ListBox1.Items.Add("AB")
      txtExcelFld.ListBox1.Items.Add("AC")
      txtExcelFld.ListBox1.Items.Add("AD")
      txtExcelFld.ListBox1.Items.Add("AE")
      txtExcelFld.ListBox1.Items.Add("AF")
      txtExcelFld.ListBox1.Items.Add("AG")
      txtExcelFld.ListBox1.Items.Add("AH")
      txtExcelFld.ListBox1.Items.Add("AI")
      txtExcelFld.ListBox1.Items.Add("AJ")
      txtExcelFld.ListBox1.Items.Add("AK")
      txtExcelFld.ListBox1.Items.Add("AL")
      txtExcelFld.ListBox1.Items.Add("AM")
      txtExcelFld.ListBox1.Items.Add("AN")
      txtExcelFld.ListBox1.Items.Add("AO")
      txtExcelFld.ListBox1.Items.Add("AP")
      txtExcelFld.ListBox1.Items.Add("AQ")
      txtExcelFld.ListBox1.Items.Add("AR")
      txtExcelFld.ListBox1.Items.Add("AS")
      txtExcelFld.ListBox1.Items.Add("AT")
      txtExcelFld.ListBox1.Items.Add("AU")
      txtExcelFld.ListBox1.Items.Add("AV")
      txtExcelFld.ListBox1.Items.Add("AW")
      txtExcelFld.ListBox1.Items.Add("AX")
      txtExcelFld.ListBox1.Items.Add("AY")
      txtExcelFld.ListBox1.Items.Add("AZ")
      ' The B-prefixed block starts at index 52 (column 53) because the A block and the AA–AZ
      ' block together hold 26 + 26 entries.
      txtExcelFld.ListBox1.Items.Add("BA")
      txtExcelFld.ListBox1.Items.Add("BB")
      txtExcelFld.ListBox1.Items.Add("BC")
      txtExcelFld.ListBox1.Items.Add("BD")
      txtExcelFld.ListBox1.Items.Add("BE")
      txtExcelFld.ListBox1.Items.Add("BF")
      txtExcelFld.ListBox1.Items.Add("BG")
      txtExcelFld.ListBox1.Items.Add("BH")
      txtExcelFld.ListBox1.Items.Add("BI")
      txtExcelFld.ListBox1.Items.Add("BJ")
      txtExcelFld.ListBox1.Items.Add("BK")
      txtExcelFld.ListBox1.Items.Add("BL")
      txtExcelFld.ListBox1.Items.Add("BM")
      txtExcelFld.ListBox1.Items.Add("BN")
      txtExcelFld.ListBox1.Items.Add("BO")
      txtExcelFld.ListBox1.Items.Add("BP")
      txtExcelFld.ListBox1.Items.Add("BQ")
      txtExcelFld.ListBox1.Items.Add("BR")
      txtExcelFld.ListBox1.Items.Add("BS")
      txtExcelFld.ListBox1.Items.Add("BT")
      txtExcelFld.ListBox1.Items.Add("BU")
      txtExcelFld.ListBox1.Items.Add("BV")
      txtExcelFld.ListBox1.Items.Add("BW")
      txtExcelFld.ListBox1.Items.Add("BX")
      txtExcelFld.ListBox1.Items.Add("BY")
      txtExcelFld.ListBox1.Items.Add("BZ")
      txtExcelFld.ListBox1.Items.Add("CA")
      txtExcelFld.ListBox1.Items.Add("CB")
      txtExcelFld.ListBox1.Items.Add("CC")
      txtExcelFld.ListBox1.Items.Add("CD")
      txtExcelFld.ListBox1.Items.Add("CE")
      txtExcelFld.ListBox1.Items.Add("CF")
      txtExcelFld.ListBox1.Items.Add("CG")
      txtExcelFld.ListBox1.Items.Add("CH")
      txtExcelFld.ListBox1.Items.Add("CI")
      txtExcelFld.ListBox1.Items.Add("CJ")
      txtExcelFld.ListBox1.Items.Add("CK")
      txtExcelFld.ListBox1.Items.Add("CL")
      txtExcelFld.ListBox1.Items.Add("CM")
      txtExcelFld.ListBox1.Items.Add("CN")
      txtExcelFld.ListBox1.Items.Add("CO")
      txtExcelFld.ListBox1.Items.Add("CP")
      txtExcelFld.ListBox1.Items.Add("CQ")
      txtExcelFld.ListBox1.Items.Add("CR")
      txtExcelFld.ListBox1.Items.Add("CS")
      txtExcelFld.ListBox1.Items.Add("CT")
      txtExcelFld.ListBox1.Items.Add("CU")
      txtExcelFld.ListBox1.Items.Add("CV")
      txtExcelFld.ListBox1.Items.Add("CW")
      txtExcelFld.ListBox1.Items.Add("CX")
      txtExcelFld.ListBox1.Items.Add("CY")
      txtExcelFld.ListBox1.Items.Add("CZ")
      txtExcelFld.ListBox1.Items.Add("DA")
      txtExcelFld.ListBox1.Items.Add("DB")
      txtExcelFld.ListBox1.Items.Add("DC")
      txtExcelFld.ListBox1.Items.Add("DD")
      txtExcelFld.ListBox1.Items.Add("DE")
      txtExcelFld.ListBox1.Items.Add("DF")
      txtExcelFld.ListBox1.Items.Add("DG")
      txtExcelFld.ListBox1.Items.Add("DH")
      txtExcelFld.ListBox1.Items.Add("DI")
      txtExcelFld.ListBox1.Items.Add("DJ")
      txtExcelFld.ListBox1.Items.Add("DK")
      txtExcelFld.ListBox1.Items.Add("DL")
      txtExcelFld.ListBox1.Items.Add("DM")
      txtExcelFld.ListBox1.Items.Add("DN")
      txtExcelFld.ListBox1.Items.Add("DO")
      txtExcelFld.ListBox1.Items.Add("DP")
      txtExcelFld.ListBox1.Items.Add("DQ")
      txtExcelFld.ListBox1.Items.Add("DR")
      txtExcelFld.ListBox1.Items.Add("DS")
      txtExcelFld.ListBox1.Items.Add("DT")
      txtExcelFld.ListBox1.Items.Add("DU")
      txtExcelFld.ListBox1.Items.Add("DV")
      txtExcelFld.ListBox1.Items.Add("DW")
      txtExcelFld.ListBox1.Items.Add("DX")
      txtExcelFld.ListBox1.Items.Add("DY")
      txtExcelFld.ListBox1.Items.Add("DZ")
      txtExcelFld.ListBox1.Items.Add("EA")
      txtExcelFld.ListBox1.Items.Add("EB")
      txtExcelFld.ListBox1.Items.Add("EC")
      txtExcelFld.ListBox1.Items.Add("ED")
      txtExcelFld.ListBox1.Items.Add("EE")
      txtExcelFld.ListBox1.Items.Add("EF")
      txtExcelFld.ListBox1.Items.Add("EG")
      txtExcelFld.ListBox1.Items.Add("EH")
      txtExcelFld.ListBox1.Items.Add("EI")
      txtExcelFld.ListBox1.Items.Add("EJ")
      txtExcelFld.ListBox1.Items.Add("EK")
      txtExcelFld.ListBox1.Items.Add("EL")
      txtExcelFld.ListBox1.Items.Add("EM")
      txtExcelFld.ListBox1.Items.Add("EN")
      txtExcelFld.ListBox1.Items.Add("EO")
      txtExcelFld.ListBox1.Items.Add("EP")
      txtExcelFld.ListBox1.Items.Add("EQ")
      txtExcelFld.ListBox1.Items.Add("ER")
      txtExcelFld.ListBox1.Items.Add("ES")
      txtExcelFld.ListBox1.Items.Add("ET")
      txtExcelFld.ListBox1.Items.Add("EU")
      txtExcelFld.ListBox1.Items.Add("EV")
      txtExcelFld.ListBox1.Items.Add("EW")
      txtExcelFld.ListBox1.Items.Add("EX")
      txtExcelFld.ListBox1.Items.Add("EY")
      txtExcelFld.ListBox1.Items.Add("EZ")
      txtExcelFld.ListBox1.Items.Add("FA")
      txtExcelFld.ListBox1.Items.Add("FB")
      txtExcelFld.ListBox1.Items.Add("FC")
      txtExcelFld.ListBox1.Items.Add("FD")
      txtExcelFld.ListBox1.Items.Add("FE")
      txtExcelFld.ListBox1.Items.Add("FF")
      txtExcelFld.ListBox1.Items.Add("FG")
      txtExcelFld.ListBox1.Items.Add("FH")
      txtExcelFld.ListBox1.Items.Add("FI")
      txtExcelFld.ListBox1.Items.Add("FJ")
      txtExcelFld.ListBox1.Items.Add("FK")
      txtExcelFld.ListBox1.Items.Add("FL")
      txtExcelFld.ListBox1.Items.Add("FM")
      txtExcelFld.ListBox1.Items.Add("FN")
      txtExcelFld.ListBox1.Items.Add("FO")
      txtExcelFld.ListBox1.Items.Add("FP")
      txtExcelFld.ListBox1.Items.Add("FQ")
      txtExcelFld.ListBox1.Items.Add("FR")
      txtExcelFld.ListBox1.Items.Add("FS")
      txtExcelFld.ListBox1.Items.Add("FT")
      txtExcelFld.ListBox1.Items.Add("FU")
      txtExcelFld.ListBox1.Items.Add("FV")
      txtExcelFld.ListBox1.Items.Add("FW")
      txtExcelFld.ListBox1.Items.Add("FX")
      txtExcelFld.ListBox1.Items.Add("FY")
      txtExcelFld.ListBox1.Items.Add("FZ")
      txtExcelFld.ListBox1.Items.Add("GA")
      txtExcelFld.ListBox1.Items.Add("GB")
      txtExcelFld.ListBox1.Items.Add("GC")
      txtExcelFld.ListBox1.Items.Add("GD")
      txtExcelFld.ListBox1.Items.Add("GE")
      txtExcelFld.ListBox1.Items.Add("GF")
      txtExcelFld.ListBox1.Items.Add("GG")
      txtExcelFld.ListBox1.Items.Add("GH")
      txtExcelFld.ListBox1.Items.Add("GI")
      txtExcelFld.ListBox1.Items.Add("GJ")
      txtExcelFld.ListBox1.Items.Add("GK")
      txtExcelFld.ListBox1.Items.Add("GL")
      txtExcelFld.ListBox1.Items.Add("GM")
      txtExcelFld.ListBox1.Items.Add("GN")
      txtExcelFld.ListBox1.Items.Add("GO")
      txtExcelFld.ListBox1.Items.Add("GP")
      txtExcelFld.ListBox1.Items.Add("GQ")
      txtExcelFld.ListBox1.Items.Add("GR")
      txtExcelFld.ListBox1.Items.Add("GS")
      txtExcelFld.ListBox1.Items.Add("GT")
      txtExcelFld.ListBox1.Items.Add("GU")
      txtExcelFld.ListBox1.Items.Add("GV")
      txtExcelFld.ListBox1.Items.Add("GW")
      txtExcelFld.ListBox1.Items.Add("GX")
      txtExcelFld.ListBox1.Items.Add("GY")
      txtExcelFld.ListBox1.Items.Add("GZ")

      ' The pattern continues with each first letter contributing 26 entries. HA is column 26 × 8
      ' + 1 = 209, so it sits at list index 208.
      txtExcelFld.ListBox1.Items.Add("HA")
      txtExcelFld.ListBox1.Items.Add("HB")
      txtExcelFld.ListBox1.Items.Add("HC")
      txtExcelFld.ListBox1.Items.Add("HD")
      txtExcelFld.ListBox1.Items.Add("HE")
      txtExcelFld.ListBox1.Items.Add("HF")
      txtExcelFld.ListBox1.Items.Add("HG")
      txtExcelFld.ListBox1.Items.Add("HH")
      txtExcelFld.ListBox1.Items.Add("HI")
      txtExcelFld.ListBox1.Items.Add("HJ")
      txtExcelFld.ListBox1.Items.Add("HK")
      txtExcelFld.ListBox1.Items.Add("HL")
      txtExcelFld.ListBox1.Items.Add("HM")
      txtExcelFld.ListBox1.Items.Add("HN")
      txtExcelFld.ListBox1.Items.Add("HO")
      txtExcelFld.ListBox1.Items.Add("HP")
      txtExcelFld.ListBox1.Items.Add("HQ")
      txtExcelFld.ListBox1.Items.Add("HR")
      txtExcelFld.ListBox1.Items.Add("HS")
      txtExcelFld.ListBox1.Items.Add("HT")
      txtExcelFld.ListBox1.Items.Add("HU")
      txtExcelFld.ListBox1.Items.Add("HV")
      txtExcelFld.ListBox1.Items.Add("HW")
      txtExcelFld.ListBox1.Items.Add("HX")
      txtExcelFld.ListBox1.Items.Add("HY")
      txtExcelFld.ListBox1.Items.Add("HZ")

      txtExcelFld.ListBox1.Items.Add("IA")
      txtExcelFld.ListBox1.Items.Add("IB")
      txtExcelFld.ListBox1.Items.Add("IC")
      txtExcelFld.ListBox1.Items.Add("ID")
      txtExcelFld.ListBox1.Items.Add("IE")
      txtExcelFld.ListBox1.Items.Add("IF")
      txtExcelFld.ListBox1.Items.Add("IG")
      txtExcelFld.ListBox1.Items.Add("IH")
      txtExcelFld.ListBox1.Items.Add("II")
      txtExcelFld.ListBox1.Items.Add("IJ")
      txtExcelFld.ListBox1.Items.Add("IK")
      txtExcelFld.ListBox1.Items.Add("IL")
      txtExcelFld.ListBox1.Items.Add("IM")
      txtExcelFld.ListBox1.Items.Add("IN")
      txtExcelFld.ListBox1.Items.Add("IO")
      txtExcelFld.ListBox1.Items.Add("IP")
      txtExcelFld.ListBox1.Items.Add("IQ")
      txtExcelFld.ListBox1.Items.Add("IR")
      txtExcelFld.ListBox1.Items.Add("IS")
      txtExcelFld.ListBox1.Items.Add("IT")
      txtExcelFld.ListBox1.Items.Add("IU")
      txtExcelFld.ListBox1.Items.Add("IV")
      txtExcelFld.ListBox1.Items.Add("IW")
      txtExcelFld.ListBox1.Items.Add("IX")
      txtExcelFld.ListBox1.Items.Add("IY")
      txtExcelFld.ListBox1.Items.Add("IZ")

      txtExcelFld.ListBox1.Items.Add("JA")
      txtExcelFld.ListBox1.Items.Add("JB")
      txtExcelFld.ListBox1.Items.Add("JC")
      txtExcelFld.ListBox1.Items.Add("JD")
      txtExcelFld.ListBox1.Items.Add("JE")
      txtExcelFld.ListBox1.Items.Add("JF")
      txtExcelFld.ListBox1.Items.Add("JG")
      txtExcelFld.ListBox1.Items.Add("JH")
      txtExcelFld.ListBox1.Items.Add("JI")
      txtExcelFld.ListBox1.Items.Add("JJ")
      txtExcelFld.ListBox1.Items.Add("JK")
      txtExcelFld.ListBox1.Items.Add("JL")
      txtExcelFld.ListBox1.Items.Add("JM")
      txtExcelFld.ListBox1.Items.Add("JN")
      txtExcelFld.ListBox1.Items.Add("JO")
      txtExcelFld.ListBox1.Items.Add("JP")
      txtExcelFld.ListBox1.Items.Add("JQ")
      txtExcelFld.ListBox1.Items.Add("JR")
      txtExcelFld.ListBox1.Items.Add("JS")
      txtExcelFld.ListBox1.Items.Add("JT")
      txtExcelFld.ListBox1.Items.Add("JU")
      txtExcelFld.ListBox1.Items.Add("JV")
      txtExcelFld.ListBox1.Items.Add("JW")
      txtExcelFld.ListBox1.Items.Add("JX")
      txtExcelFld.ListBox1.Items.Add("JY")
      txtExcelFld.ListBox1.Items.Add("JZ")

      txtExcelFld.ListBox1.Items.Add("KA")
      txtExcelFld.ListBox1.Items.Add("KB")
      txtExcelFld.ListBox1.Items.Add("KC")
      txtExcelFld.ListBox1.Items.Add("KD")
      txtExcelFld.ListBox1.Items.Add("KE")
      txtExcelFld.ListBox1.Items.Add("KF")
      txtExcelFld.ListBox1.Items.Add("KG")
      txtExcelFld.ListBox1.Items.Add("KH")
      txtExcelFld.ListBox1.Items.Add("KI")
      txtExcelFld.ListBox1.Items.Add("KJ")
      txtExcelFld.ListBox1.Items.Add("KK")
      txtExcelFld.ListBox1.Items.Add("KL")
      txtExcelFld.ListBox1.Items.Add("KM")
      txtExcelFld.ListBox1.Items.Add("KN")
      txtExcelFld.ListBox1.Items.Add("KO")
      txtExcelFld.ListBox1.Items.Add("KP")
      txtExcelFld.ListBox1.Items.Add("KQ")
      txtExcelFld.ListBox1.Items.Add("KR")
      txtExcelFld.ListBox1.Items.Add("KS")
      txtExcelFld.ListBox1.Items.Add("KT")
      txtExcelFld.ListBox1.Items.Add("KU")
      txtExcelFld.ListBox1.Items.Add("KV")
      txtExcelFld.ListBox1.Items.Add("KW")
      txtExcelFld.ListBox1.Items.Add("KX")
      txtExcelFld.ListBox1.Items.Add("KY")
      txtExcelFld.ListBox1.Items.Add("KZ")

      txtExcelFld.ListBox1.Items.Add("LA")
      txtExcelFld.ListBox1.Items.Add("LB")
      txtExcelFld.ListBox1.Items.Add("LC")
      txtExcelFld.ListBox1.Items.Add("LD")
      txtExcelFld.ListBox1.Items.Add("LE")
      txtExcelFld.ListBox1.Items.Add("LF")
      txtExcelFld.ListBox1.Items.Add("LG")
      txtExcelFld.ListBox1.Items.Add("LH")
      txtExcelFld.ListBox1.Items.Add("LI")
      txtExcelFld.ListBox1.Items.Add("LJ")
      txtExcelFld.ListBox1.Items.Add("LK")
      txtExcelFld.ListBox1.Items.Add("LL")
      txtExcelFld.ListBox1.Items.Add("LM")
      txtExcelFld.ListBox1.Items.Add("LN")
      txtExcelFld.ListBox1.Items.Add("LO")
      txtExcelFld.ListBox1.Items.Add("LP")
      txtExcelFld.ListBox1.Items.Add("LQ")
      txtExcelFld.ListBox1.Items.Add("LR")
      txtExcelFld.ListBox1.Items.Add("LS")
      txtExcelFld.ListBox1.Items.Add("LT")
      txtExcelFld.ListBox1.Items.Add("LU")
      txtExcelFld.ListBox1.Items.Add("LV")
      txtExcelFld.ListBox1.Items.Add("LW")
      txtExcelFld.ListBox1.Items.Add("LX")
      txtExcelFld.ListBox1.Items.Add("LY")
      txtExcelFld.ListBox1.Items.Add("LZ")

      txtExcelFld.ListBox1.Items.Add("MA")
      txtExcelFld.ListBox1.Items.Add("MB")
      txtExcelFld.ListBox1.Items.Add("MC")
      txtExcelFld.ListBox1.Items.Add("MD")
      txtExcelFld.ListBox1.Items.Add("ME")
      txtExcelFld.ListBox1.Items.Add("MF")
      txtExcelFld.ListBox1.Items.Add("MG")
      txtExcelFld.ListBox1.Items.Add("MH")
      txtExcelFld.ListBox1.Items.Add("MI")
      txtExcelFld.ListBox1.Items.Add("MJ")
      txtExcelFld.ListBox1.Items.Add("MK")
      txtExcelFld.ListBox1.Items.Add("ML")
      txtExcelFld.ListBox1.Items.Add("MM")
      txtExcelFld.ListBox1.Items.Add("MN")
      txtExcelFld.ListBox1.Items.Add("MO")
      txtExcelFld.ListBox1.Items.Add("MP")
      txtExcelFld.ListBox1.Items.Add("MQ")
      txtExcelFld.ListBox1.Items.Add("MR")
      txtExcelFld.ListBox1.Items.Add("MS")
      txtExcelFld.ListBox1.Items.Add("MT")
      txtExcelFld.ListBox1.Items.Add("MU")
      txtExcelFld.ListBox1.Items.Add("MV")
      txtExcelFld.ListBox1.Items.Add("MW")
      txtExcelFld.ListBox1.Items.Add("MX")
      txtExcelFld.ListBox1.Items.Add("MY")
      txtExcelFld.ListBox1.Items.Add("MZ")

      txtExcelFld.ListBox1.Items.Add("NA")
      txtExcelFld.ListBox1.Items.Add("NB")
      txtExcelFld.ListBox1.Items.Add("NC")
      txtExcelFld.ListBox1.Items.Add("ND")
      txtExcelFld.ListBox1.Items.Add("NE")
      txtExcelFld.ListBox1.Items.Add("NF")
      txtExcelFld.ListBox1.Items.Add("NG")
      txtExcelFld.ListBox1.Items.Add("NH")
      txtExcelFld.ListBox1.Items.Add("NI")
      txtExcelFld.ListBox1.Items.Add("NJ")
      txtExcelFld.ListBox1.Items.Add("NK")
      txtExcelFld.ListBox1.Items.Add("NL")
      txtExcelFld.ListBox1.Items.Add("NM")
      txtExcelFld.ListBox1.Items.Add("NN")
      txtExcelFld.ListBox1.Items.Add("NO")
      txtExcelFld.ListBox1.Items.Add("NP")
      txtExcelFld.ListBox1.Items.Add("NQ")
      txtExcelFld.ListBox1.Items.Add("NR")
      txtExcelFld.ListBox1.Items.Add("NS")
      txtExcelFld.ListBox1.Items.Add("NT")
      txtExcelFld.ListBox1.Items.Add("NU")
      txtExcelFld.ListBox1.Items.Add("NV")
      txtExcelFld.ListBox1.Items.Add("NW")
      txtExcelFld.ListBox1.Items.Add("NX")
      txtExcelFld.ListBox1.Items.Add("NY")
      txtExcelFld.ListBox1.Items.Add("NZ")

      txtExcelFld.ListBox1.Items.Add("OA")
      txtExcelFld.ListBox1.Items.Add("OB")
      txtExcelFld.ListBox1.Items.Add("OC")
      txtExcelFld.ListBox1.Items.Add("OD")
      txtExcelFld.ListBox1.Items.Add("OE")
      txtExcelFld.ListBox1.Items.Add("OF")
      txtExcelFld.ListBox1.Items.Add("OG")
      txtExcelFld.ListBox1.Items.Add("OH")
      txtExcelFld.ListBox1.Items.Add("OI")
      txtExcelFld.ListBox1.Items.Add("OJ")
      txtExcelFld.ListBox1.Items.Add("OK")
      txtExcelFld.ListBox1.Items.Add("OL")
      txtExcelFld.ListBox1.Items.Add("OM")
      txtExcelFld.ListBox1.Items.Add("ON")
      txtExcelFld.ListBox1.Items.Add("OO")
      txtExcelFld.ListBox1.Items.Add("OP")
      txtExcelFld.ListBox1.Items.Add("OQ")
      txtExcelFld.ListBox1.Items.Add("OR")
      txtExcelFld.ListBox1.Items.Add("OS")
      txtExcelFld.ListBox1.Items.Add("OT")
      txtExcelFld.ListBox1.Items.Add("OU")
      txtExcelFld.ListBox1.Items.Add("OV")
      txtExcelFld.ListBox1.Items.Add("OW")
      txtExcelFld.ListBox1.Items.Add("OX")
      txtExcelFld.ListBox1.Items.Add("OY")
      txtExcelFld.ListBox1.Items.Add("OZ")

      txtExcelFld.ListBox1.Items.Add("PA")
      txtExcelFld.ListBox1.Items.Add("PB")
      txtExcelFld.ListBox1.Items.Add("PC")
      txtExcelFld.ListBox1.Items.Add("PD")
      txtExcelFld.ListBox1.Items.Add("PE")
      txtExcelFld.ListBox1.Items.Add("PF")
      txtExcelFld.ListBox1.Items.Add("PG")
      txtExcelFld.ListBox1.Items.Add("PH")
      txtExcelFld.ListBox1.Items.Add("PI")
      txtExcelFld.ListBox1.Items.Add("PJ")
      txtExcelFld.ListBox1.Items.Add("PK")
      txtExcelFld.ListBox1.Items.Add("PL")
      txtExcelFld.ListBox1.Items.Add("PM")
      txtExcelFld.ListBox1.Items.Add("PN")
      txtExcelFld.ListBox1.Items.Add("PO")
      txtExcelFld.ListBox1.Items.Add("PP")
      txtExcelFld.ListBox1.Items.Add("PQ")
      txtExcelFld.ListBox1.Items.Add("PR")
      txtExcelFld.ListBox1.Items.Add("PS")
      txtExcelFld.ListBox1.Items.Add("PT")
      txtExcelFld.ListBox1.Items.Add("PU")
      txtExcelFld.ListBox1.Items.Add("PV")
      txtExcelFld.ListBox1.Items.Add("PW")
      txtExcelFld.ListBox1.Items.Add("PX")
      txtExcelFld.ListBox1.Items.Add("PY")
      txtExcelFld.ListBox1.Items.Add("PZ")

      txtExcelFld.ListBox1.Items.Add("QA")
      txtExcelFld.ListBox1.Items.Add("QB")
      txtExcelFld.ListBox1.Items.Add("QC")
      txtExcelFld.ListBox1.Items.Add("QD")
      txtExcelFld.ListBox1.Items.Add("QE")
      txtExcelFld.ListBox1.Items.Add("QF")
      txtExcelFld.ListBox1.Items.Add("QG")
      txtExcelFld.ListBox1.Items.Add("QH")
      txtExcelFld.ListBox1.Items.Add("QI")
      txtExcelFld.ListBox1.Items.Add("QJ")
      txtExcelFld.ListBox1.Items.Add("QK")
      txtExcelFld.ListBox1.Items.Add("QL")
      txtExcelFld.ListBox1.Items.Add("QM")
      txtExcelFld.ListBox1.Items.Add("QN")
      txtExcelFld.ListBox1.Items.Add("QO")
      txtExcelFld.ListBox1.Items.Add("QP")
      txtExcelFld.ListBox1.Items.Add("QQ")
      txtExcelFld.ListBox1.Items.Add("QR")
      txtExcelFld.ListBox1.Items.Add("QS")
      txtExcelFld.ListBox1.Items.Add("QT")
      txtExcelFld.ListBox1.Items.Add("QU")
      txtExcelFld.ListBox1.Items.Add("QV")
      txtExcelFld.ListBox1.Items.Add("QW")
      txtExcelFld.ListBox1.Items.Add("QX")
      txtExcelFld.ListBox1.Items.Add("QY")
      txtExcelFld.ListBox1.Items.Add("QZ")

      txtExcelFld.ListBox1.Items.Add("RA")
      txtExcelFld.ListBox1.Items.Add("RB")
      txtExcelFld.ListBox1.Items.Add("RC")
      txtExcelFld.ListBox1.Items.Add("RD")
      txtExcelFld.ListBox1.Items.Add("RE")
      txtExcelFld.ListBox1.Items.Add("RF")
      txtExcelFld.ListBox1.Items.Add("RG")
      txtExcelFld.ListBox1.Items.Add("RH")
      txtExcelFld.ListBox1.Items.Add("RI")
      txtExcelFld.ListBox1.Items.Add("RJ")
      txtExcelFld.ListBox1.Items.Add("RK")
      txtExcelFld.ListBox1.Items.Add("RL")
      txtExcelFld.ListBox1.Items.Add("RM")
      txtExcelFld.ListBox1.Items.Add("RN")
      txtExcelFld.ListBox1.Items.Add("RO")
      txtExcelFld.ListBox1.Items.Add("RP")
      txtExcelFld.ListBox1.Items.Add("RQ")
      txtExcelFld.ListBox1.Items.Add("RR")
      txtExcelFld.ListBox1.Items.Add("RS")
      txtExcelFld.ListBox1.Items.Add("RT")
      txtExcelFld.ListBox1.Items.Add("RU")
      txtExcelFld.ListBox1.Items.Add("RV")
      txtExcelFld.ListBox1.Items.Add("RW")
      txtExcelFld.ListBox1.Items.Add("RX")
      txtExcelFld.ListBox1.Items.Add("RY")
      txtExcelFld.ListBox1.Items.Add("RZ")

      txtExcelFld.ListBox1.Items.Add("SA")
      txtExcelFld.ListBox1.Items.Add("SB")
      txtExcelFld.ListBox1.Items.Add("SC")
      txtExcelFld.ListBox1.Items.Add("SD")
      txtExcelFld.ListBox1.Items.Add("SE")
      txtExcelFld.ListBox1.Items.Add("SF")
      txtExcelFld.ListBox1.Items.Add("SG")
      txtExcelFld.ListBox1.Items.Add("SH")
      txtExcelFld.ListBox1.Items.Add("SI")
      txtExcelFld.ListBox1.Items.Add("SJ")
      txtExcelFld.ListBox1.Items.Add("SK")
      txtExcelFld.ListBox1.Items.Add("SL")
      txtExcelFld.ListBox1.Items.Add("SM")
      txtExcelFld.ListBox1.Items.Add("SN")
      txtExcelFld.ListBox1.Items.Add("SO")
      txtExcelFld.ListBox1.Items.Add("SP")
      txtExcelFld.ListBox1.Items.Add("SQ")
      txtExcelFld.ListBox1.Items.Add("SR")
      txtExcelFld.ListBox1.Items.Add("SS")
      txtExcelFld.ListBox1.Items.Add("ST")
      txtExcelFld.ListBox1.Items.Add("SU")
      txtExcelFld.ListBox1.Items.Add("SV")
      txtExcelFld.ListBox1.Items.Add("SW")
      txtExcelFld.ListBox1.Items.Add("SX")
      txtExcelFld.ListBox1.Items.Add("SY")
      txtExcelFld.ListBox1.Items.Add("SZ")

      txtExcelFld.ListBox1.Items.Add("TA")
      txtExcelFld.ListBox1.Items.Add("TB")
      txtExcelFld.ListBox1.Items.Add("TC")
      txtExcelFld.ListBox1.Items.Add("TD")
      txtExcelFld.ListBox1.Items.Add("TE")
      txtExcelFld.ListBox1.Items.Add("TF")
      txtExcelFld.ListBox1.Items.Add("TG")
      txtExcelFld.ListBox1.Items.Add("TH")
      txtExcelFld.ListBox1.Items.Add("TI")
      txtExcelFld.ListBox1.Items.Add("TJ")
      txtExcelFld.ListBox1.Items.Add("TK")
      txtExcelFld.ListBox1.Items.Add("TL")
      txtExcelFld.ListBox1.Items.Add("TM")
      txtExcelFld.ListBox1.Items.Add("TN")
      txtExcelFld.ListBox1.Items.Add("TO")
      txtExcelFld.ListBox1.Items.Add("TP")
      txtExcelFld.ListBox1.Items.Add("TQ")
      txtExcelFld.ListBox1.Items.Add("TR")
      txtExcelFld.ListBox1.Items.Add("TS")
      txtExcelFld.ListBox1.Items.Add("TT")
      txtExcelFld.ListBox1.Items.Add("TU")
      txtExcelFld.ListBox1.Items.Add("TV")
      txtExcelFld.ListBox1.Items.Add("TW")
      txtExcelFld.ListBox1.Items.Add("TX")
      txtExcelFld.ListBox1.Items.Add("TY")
      txtExcelFld.ListBox1.Items.Add("TZ")

      txtExcelFld.ListBox1.Items.Add("UA")
      txtExcelFld.ListBox1.Items.Add("UB")
      txtExcelFld.ListBox1.Items.Add("UC")
      txtExcelFld.ListBox1.Items.Add("UD")
      txtExcelFld.ListBox1.Items.Add("UE")
      txtExcelFld.ListBox1.Items.Add("UF")
      txtExcelFld.ListBox1.Items.Add("UG")
      txtExcelFld.ListBox1.Items.Add("UH")
      txtExcelFld.ListBox1.Items.Add("UI")
      txtExcelFld.ListBox1.Items.Add("UJ")
      txtExcelFld.ListBox1.Items.Add("UK")
      txtExcelFld.ListBox1.Items.Add("UL")
      txtExcelFld.ListBox1.Items.Add("UM")
      txtExcelFld.ListBox1.Items.Add("UN")
      txtExcelFld.ListBox1.Items.Add("UO")
      txtExcelFld.ListBox1.Items.Add("UP")
      txtExcelFld.ListBox1.Items.Add("UQ")
      txtExcelFld.ListBox1.Items.Add("UR")
      txtExcelFld.ListBox1.Items.Add("US")
      txtExcelFld.ListBox1.Items.Add("UT")
      txtExcelFld.ListBox1.Items.Add("UU")
      txtExcelFld.ListBox1.Items.Add("UV")
      txtExcelFld.ListBox1.Items.Add("UW")
      txtExcelFld.ListBox1.Items.Add("UX")
      txtExcelFld.ListBox1.Items.Add("UY")
      txtExcelFld.ListBox1.Items.Add("UZ")

      txtExcelFld.ListBox1.Items.Add("VA")
      txtExcelFld.ListBox1.Items.Add("VB")
      txtExcelFld.ListBox1.Items.Add("VC")
      txtExcelFld.ListBox1.Items.Add("VD")
      txtExcelFld.ListBox1.Items.Add("VE")
      txtExcelFld.ListBox1.Items.Add("VF")
      txtExcelFld.ListBox1.Items.Add("VG")
      txtExcelFld.ListBox1.Items.Add("VH")
      txtExcelFld.ListBox1.Items.Add("VI")
      txtExcelFld.ListBox1.Items.Add("VJ")
      txtExcelFld.ListBox1.Items.Add("VK")
      txtExcelFld.ListBox1.Items.Add("VL")
      txtExcelFld.ListBox1.Items.Add("VM")
      txtExcelFld.ListBox1.Items.Add("VN")
      txtExcelFld.ListBox1.Items.Add("VO")
      txtExcelFld.ListBox1.Items.Add("VP")
      txtExcelFld.ListBox1.Items.Add("VQ")
      txtExcelFld.ListBox1.Items.Add("VR")
      txtExcelFld.ListBox1.Items.Add("VS")
      txtExcelFld.ListBox1.Items.Add("VT")
      txtExcelFld.ListBox1.Items.Add("VU")
      txtExcelFld.ListBox1.Items.Add("VV")
      txtExcelFld.ListBox1.Items.Add("VW")
      txtExcelFld.ListBox1.Items.Add("VX")
      txtExcelFld.ListBox1.Items.Add("VY")
      txtExcelFld.ListBox1.Items.Add("VZ")

      txtExcelFld.ListBox1.Items.Add("WA")
      txtExcelFld.ListBox1.Items.Add("WB")
      txtExcelFld.ListBox1.Items.Add("WC")
      txtExcelFld.ListBox1.Items.Add("WD")
      txtExcelFld.ListBox1.Items.Add("WE")
      txtExcelFld.ListBox1.Items.Add("WF")
      txtExcelFld.ListBox1.Items.Add("WG")
      txtExcelFld.ListBox1.Items.Add("WH")
      txtExcelFld.ListBox1.Items.Add("WI")
      txtExcelFld.ListBox1.Items.Add("WJ")
      txtExcelFld.ListBox1.Items.Add("WK")
      txtExcelFld.ListBox1.Items.Add("WL")
      txtExcelFld.ListBox1.Items.Add("WM")
      txtExcelFld.ListBox1.Items.Add("WN")
      txtExcelFld.ListBox1.Items.Add("WO")
      txtExcelFld.ListBox1.Items.Add("WP")
      txtExcelFld.ListBox1.Items.Add("WQ")
      txtExcelFld.ListBox1.Items.Add("WR")
      txtExcelFld.ListBox1.Items.Add("WS")
      txtExcelFld.ListBox1.Items.Add("WT")
      txtExcelFld.ListBox1.Items.Add("WU")
      txtExcelFld.ListBox1.Items.Add("WV")
      txtExcelFld.ListBox1.Items.Add("WW")
      txtExcelFld.ListBox1.Items.Add("WX")
      txtExcelFld.ListBox1.Items.Add("WY")
      txtExcelFld.ListBox1.Items.Add("WZ")

      txtExcelFld.ListBox1.Items.Add("XA")
      txtExcelFld.ListBox1.Items.Add("XB")
      txtExcelFld.ListBox1.Items.Add("XC")
      txtExcelFld.ListBox1.Items.Add("XD")
      txtExcelFld.ListBox1.Items.Add("XE")
      txtExcelFld.ListBox1.Items.Add("XF")
      txtExcelFld.ListBox1.Items.Add("XG")
      txtExcelFld.ListBox1.Items.Add("XH")
      txtExcelFld.ListBox1.Items.Add("XI")
      txtExcelFld.ListBox1.Items.Add("XJ")
      txtExcelFld.ListBox1.Items.Add("XK")
      txtExcelFld.ListBox1.Items.Add("XL")
      txtExcelFld.ListBox1.Items.Add("XM")
      txtExcelFld.ListBox1.Items.Add("XN")
      txtExcelFld.ListBox1.Items.Add("XO")
      txtExcelFld.ListBox1.Items.Add("XP")
      txtExcelFld.ListBox1.Items.Add("XQ")
      txtExcelFld.ListBox1.Items.Add("XR")
      txtExcelFld.ListBox1.Items.Add("XS")
      txtExcelFld.ListBox1.Items.Add("XT")
      txtExcelFld.ListBox1.Items.Add("XU")
      txtExcelFld.ListBox1.Items.Add("XV")
      txtExcelFld.ListBox1.Items.Add("XW")
      txtExcelFld.ListBox1.Items.Add("XX")
      txtExcelFld.ListBox1.Items.Add("XY")
      txtExcelFld.ListBox1.Items.Add("XZ")

      txtExcelFld.ListBox1.Items.Add("YA")
      txtExcelFld.ListBox1.Items.Add("YB")
      txtExcelFld.ListBox1.Items.Add("YC")
      txtExcelFld.ListBox1.Items.Add("YD")
      txtExcelFld.ListBox1.Items.Add("YE")
      txtExcelFld.ListBox1.Items.Add("YF")
      txtExcelFld.ListBox1.Items.Add("YG")
      txtExcelFld.ListBox1.Items.Add("YH")
      txtExcelFld.ListBox1.Items.Add("YI")
      txtExcelFld.ListBox1.Items.Add("YJ")
      txtExcelFld.ListBox1.Items.Add("YK")
      txtExcelFld.ListBox1.Items.Add("YL")
      txtExcelFld.ListBox1.Items.Add("YM")
      txtExcelFld.ListBox1.Items.Add("YN")
      txtExcelFld.ListBox1.Items.Add("YO")
      txtExcelFld.ListBox1.Items.Add("YP")
      txtExcelFld.ListBox1.Items.Add("YQ")
      txtExcelFld.ListBox1.Items.Add("YR")
      txtExcelFld.ListBox1.Items.Add("YS")
      txtExcelFld.ListBox1.Items.Add("YT")
      txtExcelFld.ListBox1.Items.Add("YU")
      txtExcelFld.ListBox1.Items.Add("YV")
      txtExcelFld.ListBox1.Items.Add("YW")
      txtExcelFld.ListBox1.Items.Add("YX")
      txtExcelFld.ListBox1.Items.Add("YY")
      txtExcelFld.ListBox1.Items.Add("YZ")

      ' The final block uses first letter Z. ZA is column 26 × 26 + 1 = 677.
      txtExcelFld.ListBox1.Items.Add("ZA")
      txtExcelFld.ListBox1.Items.Add("ZB")
      txtExcelFld.ListBox1.Items.Add("ZC")
      txtExcelFld.ListBox1.Items.Add("ZD")
      txtExcelFld.ListBox1.Items.Add("ZE")
      txtExcelFld.ListBox1.Items.Add("ZF")
      txtExcelFld.ListBox1.Items.Add("ZG")
      txtExcelFld.ListBox1.Items.Add("ZH")
      txtExcelFld.ListBox1.Items.Add("ZI")
      txtExcelFld.ListBox1.Items.Add("ZJ")
      txtExcelFld.ListBox1.Items.Add("ZK")
      txtExcelFld.ListBox1.Items.Add("ZL")
      txtExcelFld.ListBox1.Items.Add("ZM")
      txtExcelFld.ListBox1.Items.Add("ZN")
      txtExcelFld.ListBox1.Items.Add("ZO")
      txtExcelFld.ListBox1.Items.Add("ZP")
      txtExcelFld.ListBox1.Items.Add("ZQ")
      txtExcelFld.ListBox1.Items.Add("ZR")
      txtExcelFld.ListBox1.Items.Add("ZS")
      txtExcelFld.ListBox1.Items.Add("ZT")
      txtExcelFld.ListBox1.Items.Add("ZU")
      txtExcelFld.ListBox1.Items.Add("ZV")
      txtExcelFld.ListBox1.Items.Add("ZW")
      txtExcelFld.ListBox1.Items.Add("ZX")
      txtExcelFld.ListBox1.Items.Add("ZY")
      ' ZZ is the last entry, column 26 × 26 + 26 = 702. The picker thus holds 702 letters (26
      ' single plus 676 double), and no three-letter columns such as AAA can be chosen.
      txtExcelFld.ListBox1.Items.Add("ZZ")

      ' The mapping grid has two columns, one for a field name and one for its Excel column
      ' letter. Setting ColumnCount creates the columns, so they exist before they are named and
      ' sized below.
      KpGridW1.Grid.ColumnCount = 2
      KpGridW1.Grid.Columns(0).Name = "Name of Field"
      ' The second column's name is "Excel", separate from the field-name column. Code that reads
      ' the grid by column can tell which column holds the letters.
      KpGridW1.Grid.Columns(1).Name = "Excel"
      ' The grid control is 628 pixels wide, and the two columns take 275 + 255 = 530 pixels of
      ' it. That leaves 98 pixels for the row header, which holds the row numbers set below.
      KpGridW1.Width = 628
      KpGridW1.Grid.Columns(0).Width = 275
      KpGridW1.Grid.Columns(1).Width = 255
      ' The grid is given 128 empty rows up front, so at most 128 field-to-column pairs can be
      ' entered unless the row count is raised.
      KpGridW1.Grid.RowCount = 128
      ' Any default selection is removed, so no cell is highlighted when the screen first appears.
      KpGridW1.Grid.ClearSelection()
      ' Each row header shows its 1-based position as text. Row index 0 shows "1", and row index
      ' 127, the last of the 128 rows, shows "128".
      For Each row As DataGridViewRow In KpGridW1.Grid.Rows
         row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
      Next

   End Sub

End Class
