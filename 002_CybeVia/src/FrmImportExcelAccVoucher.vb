' Lets the user build a named mapping from spreadsheet column letters to voucher field captions,
' store it per voucher type, and import Payment, Receipt or Journal vouchers from a workbook. The
' mapping is a 128-row, two-column grid. Its cells are filled through two floating pickers,
' txtMaster for captions and txtExcelFld for letters, which pop over the cell on a keypress or on
' Enter in an empty cell. Choosing a format name loads its rows from ImportExcelFormat into the
' grid and header boxes, and saveFormat replaces them. Saves happen on the save button, on moving
' to the second tab and before every import.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.Resources

Partial Public Class FrmImportExcelAccVoucher
    Public tempimportfilenum As Integer
    Dim formclose As Boolean = False
    Private OpnBalType As Boolean = False
    Dim OpnBalType2 As String = ""
    ''' <summary>
    ''' Sizes the form to the screen, colours the shared back screen and fills each picker once:
    ''' field captions, saved format names, voucher types, import modes and column letters A to ZZ.
    ''' It also shapes the mapping grid. The caption list filled here is the non-Journal set;
    ''' txtVchType_Text_Change and txtVchType_Text_KeyDown replace it when a voucher type is chosen.
    ''' </summary>
    Private Sub FrmImportExcelAccVoucher_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me
        ' Width takes the full CompInfo.ScreenWidth. Height is CompInfo.ScreenHeight less 112, and
        ' the form sits 22 pixels from the top, so a 1080-pixel screen gives a 968-pixel-high
        ' form.
        Me.Height = CInt(CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The top and bottom bars get the blue value. The side panel, the back screen and the form
        ' itself share one pale value, so a colour change means editing all three pale lines
        ' together.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        Label13.Text = ""


        ' Caption choices for column 0 are the fieldname values of otherfunctioninfo rows with
        ' type 1804, minus those titled 'Journal Acc Vch'. Items are appended without clearing
        ' first, which is only right because Load runs once per form instance.
        Dim strSqlstr As String
        strSqlstr = " select fieldname from otherfunctioninfo where type =" & 1804 & " and [Title]<>'Journal Acc Vch' order by fieldname "
        Dim RsTempPrj As New ADODB.Recordset
        RsTempPrj = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr, 1)
        ' The loop reads until EOF, so an empty result leaves the caption picker empty and no grid
        ' caption can be chosen through it.
        While Not RsTempPrj.EOF
            txtMaster.ListBox1.Items.Add(RsTempPrj.Fields("fieldname").Value)
            RsTempPrj.MoveNext()
        End While

        Dim strSqlstr2 As String
        ' Saved format names come from master1 rows whose mastertype is 1804, sorted by name. The
        ' same 1804 is passed to MasterName2Code wherever a format name becomes the MasterCode
        ' stored in ImportExcelFormat, so the two numbers must stay equal.
        strSqlstr2 = "select name from master1 where mastertype=" & 1804 & " order by name  "
        Dim RsTempPrj2 As New ADODB.Recordset
        RsTempPrj2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr2, 1)
        While Not RsTempPrj2.EOF
            ListMaster.ListBox1.Items.Add(RsTempPrj2.Fields("name").Value)
            RsTempPrj2.MoveNext()
        End While

        ' Today's date in dd-MM-yyyy is the default voucher date. The box is hidden when the grid
        ' or a loaded format contains the caption Voucher_Date, and nothing in this form shows it
        ' again.
        txtDate.TextBox1.Text = Format(Now, "dd-MM-yyyy")

        ' Only three types are offered, although the type-to-number mapping in
        ' ListMaster_Text_Change, saveFormat and ListMaster_Text_KeyDown, and the series mapping,
        ' also recognise Debit Note, Credit Note and Contra. CmdImport_Click compares these exact
        ' strings to pick an import routine, so the spelling here must match it.
        txtVchType.ListBox1.Items.Clear()
        txtVchType.ListBox1.Items.Add("Payment")
        txtVchType.ListBox1.Items.Add("Receipt")
        txtVchType.ListBox1.Items.Add("Journal")

        ' Two modes are listed and the first is preselected. The list text is copied into the box
        ' so the box shows Import New Voucher from the start. Changing the mode only renumbers the
        ' grid headers (KpListFFF_Text_Change).
        KpListFFF.ListBox1.Items.Clear()
        KpListFFF.ListBox1.Items.Add("Import New Voucher")
        KpListFFF.ListBox1.Items.Add("Modify Existing Voucher")
        KpListFFF.ListBox1.SelectedIndex = 0
        KpListFFF.TextBox1.Text = KpListFFF.ListBox1.Text

        ' Column letters follow spreadsheet order: 26 single letters A to Z, then 26 × 26 = 676
        ' pairs AA to ZZ, 702 entries in all. txtExcelFld_Text_KeyDown stores the highlighted list
        ' item rather than the typed text, so no column past ZZ, the 702nd, can be committed.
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
        txtExcelFld.ListBox1.Items.Add("ZZ")

        ' Column 0 holds the field caption and column 1 the column letter. Every other method
        ' addresses them by index 0 and 1, so reordering these columns would break loading,
        ' saving, the pickers and the duplicate checks.
        KpGridW1.Grid.ColumnCount = 2
        KpGridW1.Grid.Columns(0).Name = "Name of Field"
        KpGridW1.Grid.Columns(1).Name = "Excel"

        KpGridW1.Width = 628
        KpGridW1.Grid.Columns(0).Width = 275
        KpGridW1.Grid.Columns(1).Width = 255
        ' The grid has a fixed 128 rows. This caps a format at 128 fields: saveFormat writes at
        ' most 128 rows, and ListMaster_Text_Change writes stored row i into Rows(i), which relies
        ' on that cap.
        KpGridW1.Grid.RowCount = 128
        KpGridW1.Grid.ClearSelection()
        ' Row headers show 1-based numbers. These match the SrNo that saveFormat stores (i + 1)
        ' and the Srno shown by the duplicate messages, so grid row 0 carries header 1.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next


    End Sub
    ''' <summary>
    ''' Runs each time a grid cell loses focus. It walks the filled rows from the top, stops at the
    ''' first empty caption, and hides the date or series box when the matching caption is present.
    ''' It only ever hides them: removing the caption later does not bring the boxes back.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Voucher_Date" Then
                txtDate.Visible = False
            End If
            If KpGridW1.Grid.Rows(i).Cells(0).Value = "Voucher_Series" Then
                txtVchSeries.Visible = False
            End If
        Next
        ' Selection is painted white while no grid cell has focus and silver while one does
        ' (CellGotFocus below), so the highlight is only visible during editing.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
    End Sub
    ''' <summary>
    ''' Turns any typed character other than Tab or Enter into an edit through a floating picker.
    ''' The picker for the current column is moved over the grid, given the cell's width, focused
    ''' and seeded with the typed character. Typing V on a caption cell therefore opens txtMaster
    ''' already holding V.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        ' ASCII 9 is Tab and 13 is Enter. Both are left to the grid so they move the current cell
        ' instead of opening a picker; Enter has its own handling in KpGridW1_RowColEnter.
        If Asc(e.KeyChar) = 9 Or Asc(e.KeyChar) = 13 Then
        Else
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                txtMaster.TextBox1.Text = ""
                txtMaster.TextBox1.SelectionStart = 1
                ' The position comes from the display rectangle of the row below the current one
                ' (RowIndex + 1), shifted by the grid's own Left and Top plus fixed offsets of 20
                ' and 130 pixels. Both pickers and both handlers use the same formula, so a layout
                ' change around the grid must update all four copies.
                txtMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Left + KpGridW1.Left + 20
                txtMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Top + KpGridW1.Top + 130
                txtMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Width
                txtMaster.Visible = True
                txtMaster.Focus()
                ' The text was cleared before focusing. It is now set to the single key character,
                ' with the caret at position 1 after it, so further typing extends it.
                txtMaster.TextBox1.Text = (e.KeyChar)
                txtMaster.TextBox1.SelectionStart = 1
            End If
            ' The same sequence for column 1 uses txtExcelFld, the column-letter picker. The grid
            ' has only columns 0 and 1, so exactly one of the two blocks runs for any key that is
            ' not Tab or Enter.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                txtExcelFld.TextBox1.Text = ""
                txtExcelFld.TextBox1.SelectionStart = 1
                txtExcelFld.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Left + KpGridW1.Left + 20
                txtExcelFld.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Top + KpGridW1.Top + 130
                txtExcelFld.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Width
                txtExcelFld.Visible = True
                txtExcelFld.Focus()
                txtExcelFld.TextBox1.Text = (e.KeyChar)
                txtExcelFld.TextBox1.SelectionStart = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles Enter in the grid in two ways. On an empty caption or letter cell it opens the
    ''' matching picker with empty text and returns. On a filled cell it moves on, as the comment
    ''' further down describes. Keys other than Enter fall through every branch and do nothing here.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter


        ' The three conditions are joined with And, which evaluates every part, so the current
        ' cell's value is read even when the key is not Enter. Len gives 0 for both an empty
        ' string and Nothing, so both count as an empty cell.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(0).Value) = 0 Then
            txtMaster.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Left + KpGridW1.Left + 20
            txtMaster.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Top + KpGridW1.Top + 130
            txtMaster.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Width
            ' DoEvents before and after showing the picker lets the move and the Visible change be
            ' processed before focus is put into it.
            Application.DoEvents()
            txtMaster.Visible = True
            Application.DoEvents()
            txtMaster.Focus()
            txtMaster.TextBox1.Text = ""
            txtMaster.TextBox1.SelectionStart = 1
            ' SendKeys queues a space keystroke for the focused control, which is now the picker.
            ' The picker's text was cleared just before, so the space arrives as its first input.
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True '1st time wen te rows
            Exit Sub
        End If
        ' Column 1 mirrors the column 0 case, using txtExcelFld and the letter cell of the current
        ' row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(1).Value) = 0 Then
            txtExcelFld.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Left + KpGridW1.Left + 20
            txtExcelFld.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Top + KpGridW1.Top + 130
            txtExcelFld.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex + 1, False).Width
            Application.DoEvents()
            txtExcelFld.Visible = True
            Application.DoEvents()
            txtExcelFld.Focus()
            txtExcelFld.TextBox1.Text = ""
            txtExcelFld.TextBox1.SelectionStart = 1
            SendKeys.Send(" ")
            CompInfo.EnterKey_NotValid = True '1st time wen te rows
            Exit Sub
        End If

        ' Enter on a filled cell moves from the caption to the letter in the same row, or from the
        ' letter to the next row's caption. On the last of the 128 rows it stays where it is.
        If e.KeyCode = Keys.Enter Then

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 1 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            ElseIf KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Commits the caption picker on Enter. The highlighted list item, not the typed text, becomes
    ''' column 0 of the current row; the picker is then hidden, its selection cleared and focus
    ''' returned to the grid. If nothing is highlighted an empty caption is written, and that row
    ''' then marks the end of the filled rows for every scan.
    ''' </summary>
    Private Sub txtMaster_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaster.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMaster.TextBox1.Text = txtMaster.ListBox1.Text
            ' The current cell is set back to column 0 of the current row before writing, so the
            ' value always lands in the caption column.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0)
            KpGridW1.Grid.CurrentCell.Value = txtMaster.TextBox1.Text
            txtMaster.Visible = False
            txtMaster.ListBox1.Text = ""
            ' The current cell was set to column 0 just above, so the first branch runs and
            ' editing moves to the letter cell of the same row.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> 2 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            End If
            KpGridW1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Commits the selected column letter into column 1 and then moves to the next row's caption,
    ''' if there is a next row.
    ''' </summary>
    Private Sub txtExcelFld_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExcelFld.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The typed letters only steer the list; what is stored is whatever list item is
            ' highlighted when Enter is pressed.
            txtExcelFld.TextBox1.Text = txtExcelFld.ListBox1.Text
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1)
            KpGridW1.Grid.CurrentCell.Value = txtExcelFld.TextBox1.Text
            txtExcelFld.Visible = False
            txtExcelFld.ListBox1.Text = ""
            If KpGridW1.Grid.CurrentRow.Index + 1 < KpGridW1.Grid.RowCount Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
            KpGridW1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick a workbook. FilterIndex is 1-based, so 2 preselects the .xlsx entry. On
    ''' Cancel, filePath stays empty and the path box is cleared, which CmdImport_Click then rejects
    ''' as a blank path.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles BrowseFile.Click
        Dim openFileDialog As New OpenFileDialog()
        Dim filePath As String = ""
        openFileDialog.Title = "Open File Dialog"
        openFileDialog.InitialDirectory = "C:\"
        openFileDialog.Filter = "All files (*.xls)|*.xls|All files (*.xlsx)|*.xlsx"
        openFileDialog.FilterIndex = 2
        openFileDialog.RestoreDirectory = True
        If openFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            filePath = openFileDialog.FileName
        End If
        TxtPath.TextBox1.Text = filePath
        ' Focus moves to KpTextBox1, the starting-row box.
        KpTextBox1.Focus()
    End Sub
    ''' <summary>
    ''' Validates the inputs, saves the current format, checks that the workbook exists, then runs
    ''' the import routine matching the voucher type with every input and button disabled. Only the
    ''' first failing check is reported. Each message box is shown modally and disposed afterwards.
    ''' </summary>
    Private Sub CmdImport_Click(sender As System.Object, e As System.EventArgs) Handles CmdImport.Click

        ' Checks run in a fixed order: path, sheet name (KpTextBox3), starting row (KpTextBox1),
        ' then format name. The ending row in KpTextBox2 is not checked, so a blank value passes
        ' and saveFormat stores it as 0 through Val.
        If Len(Trim(TxtPath.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Excel File Path is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf Len(Trim(KpTextBox3.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Sheet Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf Val(KpTextBox1.TextBox1.Text) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Starting Row No. Must Greater Than Zero."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        ElseIf Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.cry
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Warning !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            ' The format is saved before the file check, so the grid and header values are stored
            ' under the chosen format name even when the import then stops on a missing file.
            saveFormat()
            ' The same fifteen controls are disabled here and re-enabled on both exit paths below.
            ' A control added to this list must be added to both re-enable lists, or it stays
            ' disabled after an import.
            txtVchType.Enabled = False
            ListMaster.Enabled = False
            KpListFFF.Enabled = False
            KpGridW1.Enabled = False
            TxtParentGrpDR.Enabled = False
            TxtParentGrpCR.Enabled = False
            txtVchSeries.Enabled = False
            txtDate.Enabled = False
            TxtPath.Enabled = False
            BrowseFile.Enabled = False
            KpTextBox1.Enabled = False
            KpTextBox2.Enabled = False
            KpTextBox3.Enabled = False
            CmdImport.Enabled = False
            CmdQuit.Enabled = False
            ' File.Exists returns False for a missing file and also for a path it cannot check,
            ' such as an invalid one. In that case the controls are restored, focus goes back to
            ' the voucher type and nothing is imported.
            If Not System.IO.File.Exists(TxtPath.TextBox1.Text) Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Warning !"
                frmMsgOk.lblMsg.Text = "Excel File Not Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

                txtVchType.Enabled = True
                ListMaster.Enabled = True
                KpListFFF.Enabled = True
                KpGridW1.Enabled = True
                TxtParentGrpDR.Enabled = True
                TxtParentGrpCR.Enabled = True
                txtVchSeries.Enabled = True
                txtDate.Enabled = True
                TxtPath.Enabled = True
                BrowseFile.Enabled = True
                KpTextBox1.Enabled = True
                KpTextBox2.Enabled = True
                KpTextBox3.Enabled = True
                CmdImport.Enabled = True
                CmdQuit.Enabled = True
                txtVchType.Focus()
                Exit Sub
            End If
            ' The dispatch compares the type text literally in three independent Ifs, of which at
            ' most one can match. Any other text, for example Contra typed by hand, runs no import
            ' but still goes through the save and the re-enable.
            If txtVchType.TextBox1.Text = "Payment" Then
                ImportPaymentVoucher()
            End If
            If txtVchType.TextBox1.Text = "Receipt" Then
                ImportReceiptVoucher()
            End If
            If txtVchType.TextBox1.Text = "Journal" Then
                ImportJournalVoucher()
            End If

            ' Focus returns to the voucher type with every control enabled again, so another
            ' import can start at once with the same settings.
            txtVchType.Enabled = True
            ListMaster.Enabled = True
            KpListFFF.Enabled = True
            KpGridW1.Enabled = True
            TxtParentGrpDR.Enabled = True
            TxtParentGrpCR.Enabled = True
            txtVchSeries.Enabled = True
            txtDate.Enabled = True
            TxtPath.Enabled = True
            BrowseFile.Enabled = True
            KpTextBox1.Enabled = True
            KpTextBox2.Enabled = True
            KpTextBox3.Enabled = True
            CmdImport.Enabled = True
            CmdQuit.Enabled = True
            txtVchType.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared master-creation dialog for a new format name under code 1804. The new name
    ''' is read back from the shared Master_F3 variable, which is cleared before the dialog is
    ''' shown, so an empty value afterwards means no name was created.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        frmF3DefaultMaster.Master_F3New = True
        Master_F3 = ""
        frmF3DefaultMaster.lblTitle.Text = "Import Format Accounting Voucher Add"
        frmF3DefaultMaster.CreateF3MasterCode = 1804
        frmF3DefaultMaster.ShowDialog(Me)
        frmF3DefaultMaster.Dispose()
        ' An empty Master_F3 leaves the format list and box unchanged.
        If Master_F3 = "" Then Exit Sub
        ' The format list is replaced by just the new name, which is selected and copied into the
        ' box. Other saved names disappear from this list until the form is loaded again.
        ListMaster.ListBox1.Items.Clear()
        ListMaster.ListBox1.Items.Add(Master_F3)
        ListMaster.ListBox1.SelectedIndex = 0
        ListMaster.TextBox1.Text = Master_F3
        ' Master_F3 is cleared again so the next dialog starts from an empty value.
        Master_F3 = ""
        ' When the mode list is visible, focus moves to it after a new name; otherwise focus is
        ' not moved here.
        If KpListFFF.Visible = True Then
            KpListFFF.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Clears both cells of each row from the top until the first row with an empty caption, then
    ''' renumbers the headers. Rows below such a gap are not cleared, so a caption left after an
    ''' empty row survives loading another format.
    ''' </summary>
    Private Sub BlankGrid()
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If

            For j = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(i).Cells(j).Value = Nothing
            Next
        Next
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub
    ''' <summary>
    ''' Reloads the grid whenever the format name changes. It maps the voucher type text to the
    ''' stored Type number, clears the grid, then copies each stored row, ordered by srno, into grid
    ''' rows 0, 1, 2 and so on.
    ''' </summary>
    Private Sub ListMaster_Text_Change(sender As System.Object, e As System.EventArgs) Handles ListMaster.Text_Change
        ' VchType stays 0 when the text matches none of the six names, such as an empty type box,
        ' so the lookup then asks for Type 0. The same six-way mapping appears in saveFormat and
        ' ListMaster_Text_KeyDown and must stay identical, or a format is saved under one number
        ' and looked up under another.
        Dim VchType As Integer
        If txtVchType.TextBox1.Text = "Payment" Then VchType = 19
        If txtVchType.TextBox1.Text = "Receipt" Then VchType = 14
        If txtVchType.TextBox1.Text = "Debit Note" Then VchType = 17
        If txtVchType.TextBox1.Text = "Credit Note" Then VchType = 18
        If txtVchType.TextBox1.Text = "Contra" Then VchType = 15
        If txtVchType.TextBox1.Text = "Journal" Then VchType = 16

        BlankGrid()

        Dim strSqlstr As String
        ' MasterName2Code turns the format name into the MasterCode key, with the same 1804 used
        ' to list the names. The key pairs with Type, so one format name holds a separate layout
        ' for each voucher type.
        strSqlstr = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,T1,T2 from ImportExcelFormat  where Type= " & VchType & " and  MasterCode = " & GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1804) & " order by srno "
        Dim RsTempCbo2 As New ADODB.Recordset
        RsTempCbo2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr, 1)
        ' When no rows come back, the grid stays blank, and the path, row range, sheet and group
        ' boxes keep whatever they held before.
        If RsTempCbo2.RecordCount > 0 Then
            For i = 0 To RsTempCbo2.RecordCount - 1
                KpGridW1.Grid.Rows(i).Cells(0).Value = RsTempCbo2.Fields("Caption").Value
                KpGridW1.Grid.Rows(i).Cells(1).Value = RsTempCbo2.Fields("ExcelField").Value
                ' saveFormat writes the same path, row range, sheet and group values into every
                ' row of a format. Overwriting these boxes on each pass therefore ends with that
                ' shared value.
                TxtPath.TextBox1.Text = RsTempCbo2.Fields("Path").Value
                KpTextBox1.TextBox1.Text = RsTempCbo2.Fields("StartingRow").Value
                KpTextBox2.TextBox1.Text = RsTempCbo2.Fields("EndingRow").Value
                KpTextBox3.TextBox1.Text = RsTempCbo2.Fields("SheetNo").Value
                TxtParentGrpDR.TextBox1.Text = RsTempCbo2.Fields("T1").Value
                TxtParentGrpCR.TextBox1.Text = RsTempCbo2.Fields("T2").Value
                ' A stored Voucher_Date or Voucher_Series caption hides the fixed date or series
                ' box, the same rule KpGridW1_Grid_CellLostFocus applies while editing.
                If RsTempCbo2.Fields("Caption").Value = "Voucher_Date" Then
                    txtDate.Visible = False
                End If
                If RsTempCbo2.Fields("Caption").Value = "Voucher_Series" Then
                    txtVchSeries.Visible = False
                End If
                RsTempCbo2.MoveNext()
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Replaces the stored layout for the current format name and voucher type. It deletes every
    ''' row for that MasterCode and Type, then inserts one row per filled grid row. It runs from the
    ''' save and next buttons, on moving to TabPage2 and at the start of each import. Because it
    ''' deletes first, running it twice leaves the same rows.
    ''' </summary>
    Private Sub saveFormat()
        Dim VchType As Integer
        If txtVchType.TextBox1.Text = "Payment" Then VchType = 19
        If txtVchType.TextBox1.Text = "Receipt" Then VchType = 14
        If txtVchType.TextBox1.Text = "Debit Note" Then VchType = 17
        If txtVchType.TextBox1.Text = "Credit Note" Then VchType = 18
        If txtVchType.TextBox1.Text = "Contra" Then VchType = 15
        If txtVchType.TextBox1.Text = "Journal" Then VchType = 16

        ' The delete always runs first. When the first caption is empty the loop inserts nothing,
        ' so saving an empty grid removes the format's stored rows for this type.
        GlobalConstant.C_EQ.RunSqlQueryExecute("delete from ImportExcelFormat where Type= " & VchType & " and  MasterCode = " & GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1804), 1, 0, "")
        Dim query As String

        query = " "
        ' Rows are read from the top until the first empty caption. A row whose letter is empty is
        ' still saved, with an empty ExcelField.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then
                Exit For
            End If
            ' Each row stores SrNo as i + 1, so grid row 0 becomes SrNo 1. Loading orders by srno,
            ' which restores the grid order.
            query = " INSERT INTO ImportExcelFormat ([MasterCode],[Type],[SrNo],[Caption],[ExcelField],[Path],[StartingRow],[EndingRow],[SheetNo],[T1],[T2] ) VALUES  ("
            ' Text values go in single quotes with every single quote doubled, so a caption such
            ' as Party's Name is stored as written. Appending "" turns a Nothing cell value into
            ' an empty string before Replace.
            query = query & " " & GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1804) & "," & VchType & "," & i + 1 & ",'" & Replace(KpGridW1.Grid.Rows(i).Cells(0).Value & "", "'", "''") & "','" & Replace(KpGridW1.Grid.Rows(i).Cells(1).Value & "", "'", "''") & "','" & Replace(TxtPath.TextBox1.Text, "'", "''") & "'  "
            ' The starting and ending rows go in as numbers through Val, so blank or non-numeric
            ' text is stored as 0. The sheet name and the two group names go in as quoted text,
            ' escaped the same way.
            query = query & "," & Val(KpTextBox1.TextBox1.Text) & "," & Val(KpTextBox2.TextBox1.Text) & ",'" & Replace(KpTextBox3.TextBox1.Text, "'", "''") & "','" & Replace(TxtParentGrpDR.TextBox1.Text, "'", "''") & "','" & Replace(TxtParentGrpCR.TextBox1.Text, "'", "''") & "' "
            query = query & " )"
            GlobalConstant.C_EQ.RunSqlQueryExecute(query, 1, 0, "")
        Next i

    End Sub
    ''' <summary>
    ''' Checks the grid for repeated captions and repeated column letters, then saves the format and
    ''' confirms only when both checks pass.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' A format name is required because saveFormat keys every stored row on that name's code.
        If Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ListMaster.Focus()
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer
        i = 0
        ' Rows are compared from row 0, and each scan stops at the first empty cell. Comparing an
        ' Object value with Nothing is also True for an empty string, so a blank cell ends the scan
        ' as well. The message shows k + 1, so a repeat at k = 2 is reported as Srno 3.
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
            For k = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(k).Cells(0).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(k).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Field Srno : " & (k + 1) & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        ' The same scan for column letters. Each filled row is compared with every filled row
        ' below it, so n filled rows take at most n × (n − 1) / 2 comparisons, 8128 for all 128
        ' rows. If rows 3 and 7 both hold C, the scan finds the pair at i = 2, m = 6 and reports
        ' Srno 7.
        Dim m As Integer
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(1).Value = Nothing Then
                Exit For
            End If
            For m = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(m).Cells(1).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(m).Cells(1).Value = KpGridW1.Grid.Rows(i).Cells(1).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Excel Field Srno : " & (m + 1) & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        ' Reached only when neither column has a repeat.
        saveFormat()

        ' YesNoClick is reset to 0 before this message, as in the duplicate branches above.
        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.smile
        Application.DoEvents()
        frmMsgOk.lblTitle.Text = "Message"
        frmMsgOk.lblMsg.Text = "Format Saved successfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()

    End Sub

    Private Sub CmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub
    Private Sub FrmImportExcelAccVoucher_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is on, so Esc leaves the screen from any field, as Quit does.
        If e.KeyCode = Keys.Escape Then CmdQuit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Picking a mode only renumbers the grid's row headers. The chosen mode text is not read
    ''' anywhere else in this form.
    ''' </summary>
    Private Sub KpListFFF_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListFFF.Text_Change
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub
    ''' <summary>
    ''' Creates an account master from an account name and a parent group name. A blank or all-space
    ''' name returns at once. Otherwise the trimmed name becomes both Name and PrintName, and the
    ''' group name is turned into its code through MasterName2Code with 1 as the master type, before
    ''' the structure goes to SaveAllMaster.
    ''' </summary>
    Private Sub CreateAccMaster(ByVal AccountName As String, ByVal AccountGrp As String)
        If Len(Trim(AccountName)) = 0 Then Exit Sub
        Dim m1 As New GlobalConstant.MasterDetails
        m1.AliasName = ""
        m1.Name = Trim(AccountName)
        m1.PrintName = Trim(AccountName)
        m1.ParentGrp = GlobalConstant.C_MS.MasterName2Code(AccountGrp, 1)
        m1.V1 = 0
        m1.V12 = 0
        m1.V7 = 0
        m1.V13 = 0
        m1.V6 = 1
        m1.V8 = 1
        MasterStuctures.SaveAllMaster(m1, 2)

    End Sub
    ''' <summary>
    ''' Runs the same two duplicate checks as Button2_Click, then saves and moves to the next tab
    ''' instead of showing a message. Selecting the next tab raises
    ''' TabControl1_SelectedIndexChanged, which saves again when that tab is TabPage2. Since
    ''' saveFormat deletes before inserting, the second save leaves the same stored rows.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If Len(Trim(ListMaster.TextBox1.Text)) = 0 Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            Application.DoEvents()
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Format Name is Blank."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ListMaster.Focus()
            Exit Sub
        End If
        Dim i As Integer
        Dim k As Integer
        i = 0
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(0).Value = Nothing Then
                Exit For
            End If
            For k = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(k).Cells(0).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(k).Cells(0).Value = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Field Srno : " & (k + 1) & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        Dim m As Integer
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(i).Cells(1).Value = Nothing Then
                Exit For
            End If
            For m = i + 1 To KpGridW1.Grid.RowCount - 1
                If KpGridW1.Grid.Rows(m).Cells(1).Value = Nothing Then
                    Exit For
                End If
                If KpGridW1.Grid.Rows(m).Cells(1).Value = KpGridW1.Grid.Rows(i).Cells(1).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Excel Field Srno : " & (m + 1) & "."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            Next
        Next
        saveFormat()
        TabControl1.SelectTab(TabControl1.SelectedIndex + 1)
        TxtParentGrpDR.Focus()
    End Sub

    ''' <summary>
    ''' Steps back one tab and returns focus to the mapping grid. The SelectedIndexChanged handler
    ''' also focuses the grid when the new tab is TabPage1.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Moving to TabPage2 saves the format however the tab was changed, and without the duplicate
    ''' checks of Button2_Click and Button3_Click. Clicking that tab's header directly therefore
    ''' stores repeated captions or letters as they stand.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab.Name = "TabPage1" Then
            KpGridW1.Focus()
        ElseIf TabControl1.SelectedTab.Name = "TabPage2" Then
            saveFormat()
            TxtParentGrpDR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same validation, save and import as the Import button.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        CmdImport_Click(sender, e)
    End Sub

    Private Sub ListMaster_Load(sender As Object, e As EventArgs) Handles ListMaster.Load

    End Sub

    ''' <summary>
    ''' Handles keys in the format-name box. F3 or Alt+C opens the creation dialog exactly as
    ''' Button1_Click_1 does. Enter loads the named format for the chosen voucher type.
    ''' </summary>
    Private Sub ListMaster_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMaster.Text_KeyDown
        ' Alt+C arrives as KeyCode C with the Alt flag set, which is why both are tested. The F3
        ' test stands on its own through Or.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            frmF3DefaultMaster.Master_F3New = True
            Master_F3 = ""
            frmF3DefaultMaster.lblTitle.Text = "Import Format Account Add"
            frmF3DefaultMaster.CreateF3MasterCode = 1804
            frmF3DefaultMaster.ShowDialog(Me)
            frmF3DefaultMaster.Dispose()
            If Master_F3 = "" Then Exit Sub
            ListMaster.ListBox1.Items.Clear()
            ListMaster.ListBox1.Items.Add(Master_F3)
            ListMaster.ListBox1.SelectedIndex = 0
            ListMaster.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If
        ' The Enter path repeats ListMaster_Text_Change step for step, so a change to either copy
        ' needs the same change in the other.
        If e.KeyCode = Keys.Enter Then
            Dim strSqlstr As String
            strSqlstr = ""
            ' The voucher type is first committed from its list's highlighted item, so VchType
            ' below follows what is highlighted even if the type box had not been confirmed with
            ' Enter.
            txtVchType.TextBox1.Text = txtVchType.ListBox1.Text
            Dim VchType As Integer
            If txtVchType.TextBox1.Text = "Payment" Then VchType = 19
            If txtVchType.TextBox1.Text = "Receipt" Then VchType = 14
            If txtVchType.TextBox1.Text = "Debit Note" Then VchType = 17
            If txtVchType.TextBox1.Text = "Credit Note" Then VchType = 18
            If txtVchType.TextBox1.Text = "Contra" Then VchType = 15
            If txtVchType.TextBox1.Text = "Journal" Then VchType = 16

            BlankGrid()

            strSqlstr = "select Caption,ExcelField,Path,StartingRow,EndingRow,SheetNo,T1,T2 from ImportExcelFormat  where Type= " & VchType & " and  MasterCode = " & GlobalConstant.C_MS.MasterName2Code(ListMaster.TextBox1.Text, 1804) & " order by srno "
            Dim RsTempCbo2 As New ADODB.Recordset
            RsTempCbo2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr, 1)
            If RsTempCbo2.RecordCount > 0 Then
                For i = 0 To RsTempCbo2.RecordCount - 1
                    KpGridW1.Grid.Rows(i).Cells(0).Value = RsTempCbo2.Fields("Caption").Value
                    KpGridW1.Grid.Rows(i).Cells(1).Value = RsTempCbo2.Fields("ExcelField").Value
                    TxtPath.TextBox1.Text = RsTempCbo2.Fields("Path").Value
                    KpTextBox1.TextBox1.Text = RsTempCbo2.Fields("StartingRow").Value
                    KpTextBox2.TextBox1.Text = RsTempCbo2.Fields("EndingRow").Value
                    KpTextBox3.TextBox1.Text = RsTempCbo2.Fields("SheetNo").Value
                    TxtParentGrpDR.TextBox1.Text = RsTempCbo2.Fields("T1").Value
                    TxtParentGrpCR.TextBox1.Text = RsTempCbo2.Fields("T2").Value
                    If RsTempCbo2.Fields("Caption").Value = "Voucher_Date" Then
                        txtDate.Visible = False
                    End If
                    If RsTempCbo2.Fields("Caption").Value = "Voucher_Series" Then
                        txtVchSeries.Visible = False
                    End If

                    RsTempCbo2.MoveNext()
                Next i
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the voucher type text changes. It points the series picker at that type's
    ''' series list, resets the series to Main and reloads the caption choices. Captions are split
    ''' by the otherfunctioninfo Title: Journal gets only the rows titled 'Journal Acc Vch', and
    ''' every other type gets all the rest.
    ''' </summary>
    Private Sub txtVchType_Text_Change(sender As Object, e As EventArgs) Handles txtVchType.Text_Change
        txtVchSeries.ListLoadType = ListLoadType.Series
        If txtVchType.TextBox1.Text = "Payment" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        End If
        If txtVchType.TextBox1.Text = "Receipt" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        End If
        If txtVchType.TextBox1.Text = "Debit Note" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        End If
        If txtVchType.TextBox1.Text = "Credit Note" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        End If
        If txtVchType.TextBox1.Text = "Contra" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        End If
        If txtVchType.TextBox1.Text = "Journal" Then
            txtVchSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        End If
        ' The series is reset to Main on every type change, so a series chosen for one type does
        ' not carry over to another.
        txtVchSeries.TextBox1.Text = "Main"
        If txtVchType.TextBox1.Text = "Journal" Then
            ' The list is cleared before loading so the two caption sets never mix. Captions
            ' already placed in the grid are not checked against the new list.
            txtMaster.ListBox1.Items.Clear()
            Dim strSqlstr As String
            strSqlstr = " select fieldname from otherfunctioninfo where type =" & 1804 & " and [Title]='Journal Acc Vch' order by fieldname "
            Dim RsTempPrj As New ADODB.Recordset
            RsTempPrj = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr, 1)
            While Not RsTempPrj.EOF
                txtMaster.ListBox1.Items.Add(RsTempPrj.Fields("fieldname").Value)
                RsTempPrj.MoveNext()
            End While
        Else
            txtMaster.ListBox1.Items.Clear()
            Dim strSqlstr2 As String
            strSqlstr2 = " select fieldname from otherfunctioninfo where type =" & 1804 & " and [Title]<>'Journal Acc Vch' order by fieldname "
            Dim RsTempPrj2 As New ADODB.Recordset
            RsTempPrj2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr2, 1)
            While Not RsTempPrj2.EOF
                txtMaster.ListBox1.Items.Add(RsTempPrj2.Fields("fieldname").Value)
                RsTempPrj2.MoveNext()
            End While
        End If

    End Sub
    ''' <summary>
    ''' On Enter, commits the highlighted type from the list and then runs the same series and
    ''' caption-list updates as txtVchType_Text_Change. The two handlers hold the same code, so a
    ''' change to one needs the same change in the other.
    ''' </summary>
    Private Sub txtVchType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVchType.Text_KeyDown
        If e.KeyCode = Keys.Enter Then
            txtVchType.TextBox1.Text = txtVchType.ListBox1.Text
            txtVchSeries.ListLoadType = ListLoadType.Series
            If txtVchType.TextBox1.Text = "Payment" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
            End If
            If txtVchType.TextBox1.Text = "Receipt" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
            End If
            If txtVchType.TextBox1.Text = "Debit Note" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
            End If
            If txtVchType.TextBox1.Text = "Credit Note" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
            End If
            If txtVchType.TextBox1.Text = "Contra" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.ContraSeries
            End If
            If txtVchType.TextBox1.Text = "Journal" Then
                txtVchSeries.ListTextSeriesType = TextSeriesType.JournalSeries
            End If
            txtVchSeries.TextBox1.Text = "Main"
            If txtVchType.TextBox1.Text = "Journal" Then
                txtMaster.ListBox1.Items.Clear()
                Dim strSqlstr As String
                strSqlstr = " select fieldname from otherfunctioninfo where type =" & 1804 & " and [Title]='Journal Acc Vch' order by fieldname "
                Dim RsTempPrj As New ADODB.Recordset
                RsTempPrj = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr, 1)
                While Not RsTempPrj.EOF
                    txtMaster.ListBox1.Items.Add(RsTempPrj.Fields("fieldname").Value)
                    RsTempPrj.MoveNext()
                End While
            Else
                txtMaster.ListBox1.Items.Clear()
                Dim strSqlstr2 As String
                strSqlstr2 = " select fieldname from otherfunctioninfo where type =" & 1804 & " and [Title]<>'Journal Acc Vch' order by fieldname "
                Dim RsTempPrj2 As New ADODB.Recordset
                RsTempPrj2 = GlobalConstant.C_EQ.RunSqlQueryReturn(strSqlstr2, 1)
                While Not RsTempPrj2.EOF
                    txtMaster.ListBox1.Items.Add(RsTempPrj2.Fields("fieldname").Value)
                    RsTempPrj2.MoveNext()
                End While
            End If
        End If
    End Sub

    Private Sub txtMaster_Load(sender As Object, e As EventArgs) Handles txtMaster.Load

    End Sub

    Private Sub txtExcelFld_Load(sender As Object, e As EventArgs) Handles txtExcelFld.Load

    End Sub

    Private Sub txtVchType_Load(sender As Object, e As EventArgs) Handles txtVchType.Load

    End Sub
End Class
