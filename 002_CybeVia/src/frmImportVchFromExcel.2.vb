' Prepares a form that pairs spreadsheet columns with voucher fields for an import. When the form
' loads it sizes and colours the window, fills the pick lists the user chooses from, and builds an
' empty three-column mapping grid. Each grid row is meant to hold a field type, a field name and a
' spreadsheet column letter taken from the column pick list. The shared MasterVchType value picks
' which kind of series the series control offers, and inventory flags from GlobalConstant decide
' whether the alternate-unit and sub-unit controls appear. All of this runs in the single Load
' handler, which calls newItemSetting last, after every list and flag has been set.
Imports System.Data.SqlClient
Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once as the form loads. Some steps must come in a fixed order. Grid rows must exist
    ''' before the header loop numbers them, and each list must be filled and given a selection
    ''' before its text is copied into the paired TextBox1. Moving those steps apart would leave
    ''' headers blank or text boxes empty.
    ''' </summary>
    Private Sub frmImportExcelAccount_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        With txtDateNepali
            ' Passes the company's BooksFrom value to the date control's TextDateBefore property.
            ' This is the first step, so the date control has that value before any layout or list
            ' work below runs.
            .TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        End With
        ' Copies the shared GlobalConstant.FormUniqueID into this form's FormID. The form takes
        ' whatever value the global holds at the moment Load runs, so it must already be set when
        ' the form opens.
        FormID = GlobalConstant.FormUniqueID
        ' Gives the back-screen control a reference to this form. This happens before the back
        ' screen is moved and recoloured below, so the control already knows its owner when those
        ' properties change.
        KpBackScreen1.frm = Me

        ' Height depends on the screen height recorded in CompInfo, less a fixed 112 pixels. For
        ' example, a recorded height of 768 gives a form 656 pixels tall. Width takes the full
        ' recorded screen width with no margin.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        ' Pins the form to the left edge and 22 pixels from the top. With the 768 example above,
        ' the bottom edge falls at 22 + 656 = 678, leaving room below the form.
        Me.Left = 0
        Me.Top = 22
        ' Places the back-screen control at the form's top-left corner so its bands frame the
        ' whole client area.
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The top and bottom bands share the darker RGB 64,128,200. The left box, the background
        ' screen and the form itself all use the pale RGB 235,235,250, so those three areas blend
        ' into one surface.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        ' Blanks this label so it starts empty on every load, whatever text the designer gave it.
        Label11.Text = ""

        ' The fldnme label also starts empty, so no field name is shown until something later
        ' writes one.
        fldnme.Text = ""

        ' Fills the column pick list with spreadsheet column letters in sheet order. A list index
        ' equals the column number minus one, so "A" at index 0 is column 1. Nothing clears the
        ' list first, so these entries are simply appended to whatever it already holds.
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
        ' "Z" is index 25, column 26. It is the last of the 26 single-letter entries.
        txtExcelFld.ListBox1.Items.Add("Z")
        ' The two-letter run begins here. "AA" is index 26, column 27. From here every first
        ' letter is followed by 26 second letters, A through Z.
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
        ' "BA" is index 52. The start index of a first letter k (counting A as 0) is 26 + 26 × k,
        ' so B (k = 1) starts at 26 + 26 = 52.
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
        ' "CA" is index 78. That is the 26 single letters plus the two full runs AA–AZ and BA–BZ,
        ' or 26 + 52.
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
        ' "NA" is index 364. N is first letter k = 13, so its run starts at 26 + 26 × 13 = 364 and
        ' ends at "NZ", index 389.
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
        ' "ZA" is index 676, from 26 + 26 × 25. This is the start of the last run of two-letter
        ' entries.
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
        ' "ZZ" is the final entry, at index 701, so the list holds 702 letters in all. A column
        ' past ZZ cannot be chosen from this list.
        txtExcelFld.ListBox1.Items.Add("ZZ")

        ' Builds the mapping grid. Its three columns hold, in order, a field type, the name of the
        ' field and the spreadsheet column letter chosen for it.
        With KpGridW1
            ' Setting ColumnCount to 3 creates the columns before they are named and sized.
            ' Indexing Columns(0) to Columns(2) before this line would fail because those columns
            ' would not exist yet.
            .Grid.ColumnCount = 3
            .Grid.Columns(0).Name = "Type"
            .Grid.Columns(1).Name = "Name of Field"
            .Grid.Columns(2).Name = "Excel Field"
            ' The control is 750 pixels wide, and the columns take 120 + 470 + 80 = 670 of that.
            ' The remaining 80 pixels are left for the row header strip and any scroll bar.
            .Width = 750
            .Grid.Columns(0).Width = 120
            .Grid.Columns(1).Width = 470
            .Grid.Columns(2).Width = 80
            ' Creates 128 empty rows up front, which caps the number of field mappings at 128. The
            ' header loop below depends on these rows already existing.
            .Grid.RowCount = 128

            ' Clears the current selection after the rows are created, so no cell starts
            ' highlighted.
            .Grid.ClearSelection()

            Dim row As Windows.Forms.DataGridViewRow
            ' Walks every row to number its header. It runs after RowCount is set, because the
            ' loop would find nothing to number before that.
            For Each row In .Grid.Rows
                ' Row indexes start at 0, so one is added to show 1-based labels. The first row
                ' shows "1" and the last of the 128 rows shows "128".
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End With

        ' Adds the four voucher kinds offered by the voucher-type control. No default is selected
        ' here, unlike the import-mode and conversion lists below.
        txtVchType.ListBox1.Items.Add("Material Received from Party")
        txtVchType.ListBox1.Items.Add("Open Job Card")
        txtVchType.ListBox1.Items.Add("Purchase")
        txtVchType.ListBox1.Items.Add("Sales")


        ' Chooses the series list from the shared MasterVchType value, tested one value at a time.
        ' For example, 2 gives PurchaseSeries and 9 gives SalesSeries. A value that matches none
        ' of the sixteen branches leaves ListTextSeriesType as it was before Load ran.
        If MasterVchType = 14 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ReceiptSeries
        ElseIf MasterVchType = 19 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PaymentSeries
        ElseIf MasterVchType = 15 Then
            txtSeries.ListTextSeriesType = TextSeriesType.ContraSeries
        ElseIf MasterVchType = 16 Then
            txtSeries.ListTextSeriesType = TextSeriesType.JournalSeries
        ElseIf MasterVchType = 2 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseSeries
        ElseIf MasterVchType = 10 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseReturnSeries
        ElseIf MasterVchType = 9 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SalesSeries
        ElseIf MasterVchType = 8 Then
            txtSeries.ListTextSeriesType = TextSeriesType.StockJournalSeries
        ElseIf MasterVchType = 3 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleReturnSeries
        ElseIf MasterVchType = 18 Then
            txtSeries.ListTextSeriesType = TextSeriesType.CreditNoteSeries
        ElseIf MasterVchType = 17 Then
            txtSeries.ListTextSeriesType = TextSeriesType.DebitNoteSeries
        ElseIf MasterVchType = 4 Then
            txtSeries.ListTextSeriesType = TextSeriesType.MaterialRecvFromParty
        ElseIf MasterVchType = 12 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleOrderSeries
        ElseIf MasterVchType = 26 Then
            txtSeries.ListTextSeriesType = TextSeriesType.SaleQuotationSeries
        ElseIf MasterVchType = 13 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseOrderSeries
        ElseIf MasterVchType = 27 Then
            txtSeries.ListTextSeriesType = TextSeriesType.PurchaseQuotationSeries
        ElseIf MasterVchType = 6 Then
            ' This last branch covers the value 6. There is no Else after it, so an unlisted value
            ' drops through with no error and no series type set here.
            txtSeries.ListTextSeriesType = TextSeriesType.ProductionSeries
        End If


        ' Fills the import-mode control. The list is cleared first, so it holds exactly one option
        ' however many entries it had before.
        With KpListFFF
            .ListBox1.Items.Clear()
            .ListBox1.Items.Add("Import New Vouchers")

            ' Selecting index 0 and then copying ListBox1.Text into TextBox1 keeps the visible
            ' text in step with the selection. The copy must come after the selection, or it would
            ' read an empty string.
            .ListBox1.SelectedIndex = 0
            .TextBox1.Text = .ListBox1.Text
        End With

        ' Offers the three field types that can be picked for a mapping. The grid's first column
        ' is headed "Type". The list is appended to without being cleared, and no entry starts
        ' selected.
        txtType.ListBox1.Items.Add("Header Field")
        txtType.ListBox1.Items.Add("Item Field")
        txtType.ListBox1.Items.Add("Bill Sundries")


        ' Sets the caption text for the eight shortcut labels on the back screen. This method only
        ' writes the captions and makes them visible; nothing here binds the keys themselves.
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"
        ' Shows all eight shortcut labels, overriding any hidden state from the designer. The
        ' order of these lines makes no difference, since each one only sets Visible on a separate
        ' label.
        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True
        KpBackScreen1.lbl_Short4.Visible = True
        KpBackScreen1.lbl_Short5.Visible = True

        ' When the inventory configuration has AltUnit on, the alternate-unit labels are enabled
        ' and the alternate-unit, conversion-factor and conversion-type inputs are shown. When it
        ' is off, nothing here changes, and those controls keep their designer state.
        If GlobalConstant.ConfInventoryVij.AltUnit = True Then
            lblAltUnit.Enabled = True
            lblAltCF.Enabled = True
            lblAltCT.Enabled = True
            txtAltUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
        End If

        ' When SubUnit is on, the sub-unit label and its inputs are shown and the two sub
        ' conversion labels are enabled. The sub-unit label is made visible, while the
        ' alternate-unit label above is only enabled.
        If GlobalConstant.ConfInventoryVij.SubUnit = True Then
            lblSubUnit.Visible = True
            lblSubCF.Enabled = True
            lblSubCT.Enabled = True
            txtSubUnit.Visible = True
            ' txtConFact is shown by both this block and the AltUnit block. It is therefore
            ' visible if either flag is on, and stays in its designer state only when both are
            ' off.
            txtConFact.Visible = True
            txtSubConType.Visible = True
        End If

        ' The alternate conversion list is cleared and refilled with its two directions, so it
        ' always holds exactly these two entries.
        txtConType.ListBox1.Items.Clear()
        txtConType.ListBox1.Items.Add("AU/MU")
        txtConType.ListBox1.Items.Add("MU/AU")


        ' Selects the first direction and writes the same text into TextBox1 by hand. The text is
        ' a literal, not read from the list, so reordering the entries above would leave the text
        ' box and the selection disagreeing.
        txtConType.ListBox1.SelectedIndex = 0
        txtConType.TextBox1.Text = "AU/MU"

        ' The sub-unit conversion list is cleared and refilled with four directions that pair the
        ' sub unit with the alternate or main unit, each in both orders.
        txtSubConType.ListBox1.Items.Clear()
        txtSubConType.ListBox1.Items.Add("SU/AU")
        txtSubConType.ListBox1.Items.Add("AU/SU")
        txtSubConType.ListBox1.Items.Add("SU/MU")
        txtSubConType.ListBox1.Items.Add("MU/SU")


        ' As with the alternate list, index 0 is selected and its literal text "SU/AU" is copied
        ' into TextBox1. The literal has to match the first entry added above.
        txtSubConType.ListBox1.SelectedIndex = 0
        txtSubConType.TextBox1.Text = "SU/AU"

        ' Called last, after every list, selection and unit flag has been applied. Anything it
        ' reads from these controls therefore sees the fully prepared form.
        newItemSetting()

    End Sub

End Class
