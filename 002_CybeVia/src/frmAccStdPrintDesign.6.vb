' Saves the standard print layout for the current master code as one row of the
' StandardPrintSetting table. SaveConfigPrint gathers every setting into an ordered list of
' column-name/value pairs. The values come from the form's toggle and text controls and from the
' shared StandardPrintConfig font and copy-type settings. It then deletes the existing Type 1 row
' for ModMasterCode and inserts a new row built from that list. NumericLiteral turns the free-text
' size and position boxes into culture-independent numbers for the statement. Everything is read
' when the save runs, so the controls and StandardPrintConfig must already hold the wanted values
' at that point.
Partial Public Class frmAccStdPrintDesign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole settings row rather than updating single columns, so every column the
    ''' layout needs must be added to G here. A column left out of the list is not written and gets
    ''' whatever the table supplies for a new row.
    ''' </summary>
    Private Sub SaveConfigPrint()
        Dim strQuery As String = ""

        ' G is the single source for both the column list and the value list of the insert. Each
        ' pair is appended in the order it should appear, and each column name must be unique,
        ' because the insert is built from the list in that same order.
        Dim G As New List(Of NewGlobalConstant.Galaxy)
        ' The first three pairs are the row's key: a fixed Type of 1 (which the delete below also
        ' filters on), the form's ModMasterCode and the voucher type held in tmpVchType.
        G.Add(New NewGlobalConstant.Galaxy("Type", 1))
        G.Add(New NewGlobalConstant.Galaxy("code", ModMasterCode))
        G.Add(New NewGlobalConstant.Galaxy("Vchtype", tmpVchType))

        ' The B columns hold flags. Most take the text of a toggle-style control passed through
        ' MasterYesNo2TrueFalse, so they follow whatever that control shows at save time.
        G.Add(New NewGlobalConstant.Galaxy("B1", GlobalConstant.MasterYesNo2TrueFalse(EnableTopLeft.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B2", GlobalConstant.MasterYesNo2TrueFalse(EnableTopCenter.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B3", GlobalConstant.MasterYesNo2TrueFalse(EnableTopRight.TextBox1.Text)))

        ' B8 takes the copy-type toggle. The copy captions themselves are saved separately as T1
        ' to T5.
        G.Add(New NewGlobalConstant.Galaxy("B8", GlobalConstant.MasterYesNo2TrueFalse(txtInvcopytype.TextBox1.Text)))
        ' B9 to B30 store the underline flag of header fonts 1 to 22 from StandardPrintConfig, so
        ' header N maps to column B(N+8). For example, header 5 goes to B13 and header 22 goes to
        ' B30.
        G.Add(New NewGlobalConstant.Galaxy("B9", StandardPrintConfig.FontConfigHeader1.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B10", StandardPrintConfig.FontConfigHeader2.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B11", StandardPrintConfig.FontConfigHeader3.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B12", StandardPrintConfig.FontConfigHeader4.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B13", StandardPrintConfig.FontConfigHeader5.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B14", StandardPrintConfig.FontConfigHeader6.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B15", StandardPrintConfig.FontConfigHeader7.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B16", StandardPrintConfig.FontConfigHeader8.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B17", StandardPrintConfig.FontConfigHeader9.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B18", StandardPrintConfig.FontConfigHeader10.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B19", StandardPrintConfig.FontConfigHeader11.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B20", StandardPrintConfig.FontConfigHeader12.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B21", StandardPrintConfig.FontConfigHeader13.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B22", StandardPrintConfig.FontConfigHeader14.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B23", StandardPrintConfig.FontConfigHeader15.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B24", StandardPrintConfig.FontConfigHeader16.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B25", StandardPrintConfig.FontConfigHeader17.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B26", StandardPrintConfig.FontConfigHeader18.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B27", StandardPrintConfig.FontConfigHeader19.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B28", StandardPrintConfig.FontConfigHeader20.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B29", StandardPrintConfig.FontConfigHeader21.FontUnderLine))
        G.Add(New NewGlobalConstant.Galaxy("B30", StandardPrintConfig.FontConfigHeader22.FontUnderLine))
        ' B31 and B32 enable the left and right top logos. Their paths are saved as T52 and T53,
        ' and their sizes as v23 to V26.
        G.Add(New NewGlobalConstant.Galaxy("B31", GlobalConstant.MasterYesNo2TrueFalse(txtTopLogoLeft.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B32", GlobalConstant.MasterYesNo2TrueFalse(txtTopRightLogo.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B33", GlobalConstant.MasterYesNo2TrueFalse(txtPrePrinted.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B34", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B35", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox12.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B36", GlobalConstant.MasterYesNo2TrueFalse(txtOuter.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B37", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B38", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B39", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox9.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B40", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox5.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B41", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox6.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B42", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B43", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox7.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B44", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox8.TextBox1.Text)))
        ' B45 reads the same txtOuter control as B36, so both columns always get the same value on
        ' save.
        G.Add(New NewGlobalConstant.Galaxy("B45", GlobalConstant.MasterYesNo2TrueFalse(txtOuter.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B46", GlobalConstant.MasterYesNo2TrueFalse(CheckBoxTermsCondition.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B47", GlobalConstant.MasterYesNo2TrueFalse(CheckBoxSignatory.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B48", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox13.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B49", GlobalConstant.MasterYesNo2TrueFalse(txtPrintReceiver.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B50", GlobalConstant.MasterYesNo2TrueFalse(txtDailyMessage.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B51", GlobalConstant.MasterYesNo2TrueFalse(txtLogoBottom.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B52", GlobalConstant.MasterYesNo2TrueFalse(txtPageNumber.TextBox1.Text)))
        ' B53 is not tied to any control and is written as True on every save.
        G.Add(New NewGlobalConstant.Galaxy("B53", True))
        ' B54 to B59 are the show/hide flags for the company detail lines whose text is saved as
        ' t55 to t60. For example, B56 governs t57, the mobile text.
        G.Add(New NewGlobalConstant.Galaxy("B54", GlobalConstant.MasterYesNo2TrueFalse(txtEnableAdd1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B55", GlobalConstant.MasterYesNo2TrueFalse(txtEnableAdd2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B56", GlobalConstant.MasterYesNo2TrueFalse(txtEnableMobile.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B57", GlobalConstant.MasterYesNo2TrueFalse(txtEnableStaturary.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B58", GlobalConstant.MasterYesNo2TrueFalse(txtEnableDesc1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B59", GlobalConstant.MasterYesNo2TrueFalse(txtEnableDesc2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B60", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox10.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B61", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox11.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B62", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox14.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B63", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox15.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B64", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox16.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("B65", GlobalConstant.MasterYesNo2TrueFalse(KpTextBox17.TextBox1.Text)))


        ' T1 to T5 take the five invoice copy captions from the shared
        ' StandardPrintConfig.PrintInvoiceCopyType rather than from controls on this form. Text
        ' values are passed through KP_StringValue before being stored in the pair.
        G.Add(New NewGlobalConstant.Galaxy("T1", NewGlobalConstant.KP_StringValue(StandardPrintConfig.PrintInvoiceCopyType.FirstCopy)))
        G.Add(New NewGlobalConstant.Galaxy("T2", NewGlobalConstant.KP_StringValue(StandardPrintConfig.PrintInvoiceCopyType.SecondCopy)))
        G.Add(New NewGlobalConstant.Galaxy("T3", NewGlobalConstant.KP_StringValue(StandardPrintConfig.PrintInvoiceCopyType.ThirdCopy)))
        G.Add(New NewGlobalConstant.Galaxy("T4", NewGlobalConstant.KP_StringValue(StandardPrintConfig.PrintInvoiceCopyType.FourthCopy)))
        G.Add(New NewGlobalConstant.Galaxy("T5", NewGlobalConstant.KP_StringValue(StandardPrintConfig.PrintInvoiceCopyType.FifthCopy)))
        ' T6 and T7 hold the top-left caption and the fixed tax text typed on this form.
        G.Add(New NewGlobalConstant.Galaxy("T6", NewGlobalConstant.KP_StringValue(txtTopLeftCaption.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("T7", NewGlobalConstant.KP_StringValue(txtFixedTax.TextBox1.Text)))

        ' T8 to T29 store the font name of headers 1 to 22, so header N maps to T(N+7). For
        ' example, header 5 goes to T12.
        G.Add(New NewGlobalConstant.Galaxy("T8", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader1.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T9", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader2.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T10", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader3.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T11", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader4.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T12", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader5.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T13", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader6.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T14", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader7.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T15", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader8.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T16", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader9.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T17", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader10.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T18", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader11.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T19", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader12.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T20", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader13.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T21", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader14.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T22", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader15.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T23", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader16.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T24", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader17.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T25", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader18.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T26", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader19.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T27", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader20.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T28", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader21.FontName)))
        G.Add(New NewGlobalConstant.Galaxy("T29", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader22.FontName)))
        ' T30 to T51 store the font style of headers 1 to 22, so header N maps to T(N+29). For
        ' example, header 5 goes to T34 and header 22 to T51. Together with B(N+8) and V(N), this
        ' is one header's full font description.
        G.Add(New NewGlobalConstant.Galaxy("T30", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader1.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T31", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader2.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T32", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader3.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T33", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader4.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T34", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader5.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T35", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader6.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T36", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader7.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T37", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader8.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T38", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader9.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T39", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader10.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T40", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader11.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T41", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader12.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T42", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader13.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T43", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader14.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T44", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader15.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T45", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader16.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T46", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader17.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T47", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader18.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T48", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader19.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T49", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader20.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T50", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader21.FontStyle)))
        G.Add(New NewGlobalConstant.Galaxy("T51", NewGlobalConstant.KP_StringValue(StandardPrintConfig.FontConfigHeader22.FontStyle)))

        ' T52 and T53 are the paths for the two top logos. The columns from t54 onward are written
        ' in lower case, and the table lookup must accept these names as given.
        G.Add(New NewGlobalConstant.Galaxy("T52", NewGlobalConstant.KP_StringValue(txtLogoPath1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("T53", NewGlobalConstant.KP_StringValue(txtLogoPath2.TextBox1.Text)))
        ' t54 to t60 hold the company name, the two address lines, the mobile number, the
        ' statutory details and two description lines. Each one is shown or hidden by the matching
        ' B54 to B59 flag.
        G.Add(New NewGlobalConstant.Galaxy("t54", NewGlobalConstant.KP_StringValue(txtCompanyName.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t55", NewGlobalConstant.KP_StringValue(txtAdd1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t56", NewGlobalConstant.KP_StringValue(txtAdd2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t57", NewGlobalConstant.KP_StringValue(txtMobile.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t58", NewGlobalConstant.KP_StringValue(txtStaturaryDetails.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t59", NewGlobalConstant.KP_StringValue(txtCompanyDes1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t60", NewGlobalConstant.KP_StringValue(txtCompanyDes2.TextBox1.Text)))
        ' t61 to t66 are six footer terms lines. They are saved as typed, whether or not the terms
        ' flag B46 is set.
        G.Add(New NewGlobalConstant.Galaxy("t61", NewGlobalConstant.KP_StringValue(txtFooterTerms1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t62", NewGlobalConstant.KP_StringValue(txtFooterTerms2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t63", NewGlobalConstant.KP_StringValue(txtFooterTerms3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t64", NewGlobalConstant.KP_StringValue(txtFooterTerms4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t65", NewGlobalConstant.KP_StringValue(txtFooterTerms5.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t66", NewGlobalConstant.KP_StringValue(txtFooterTerms6.TextBox1.Text)))

        ' t67 and t68 are the two footer signatory texts that go with the B47 flag.
        G.Add(New NewGlobalConstant.Galaxy("t67", NewGlobalConstant.KP_StringValue(txtFooterSign1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t68", NewGlobalConstant.KP_StringValue(txtFooterSign2.TextBox1.Text)))

        ' t69 is the daily message caption that goes with the B50 flag.
        G.Add(New NewGlobalConstant.Galaxy("t69", NewGlobalConstant.KP_StringValue(txtDailyMessageCaption.TextBox1.Text)))
        ' t70 to t74 are the paths for footer logo slots 1 to 5. Slot k's path is t(69+k), and its
        ' position and size use the matching k-th entries of the v29, v34, V66 and V71 groups
        ' below.
        G.Add(New NewGlobalConstant.Galaxy("t70", NewGlobalConstant.KP_StringValue(txtFooterLogoPath1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t71", NewGlobalConstant.KP_StringValue(txtFooterLogoPath2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t72", NewGlobalConstant.KP_StringValue(txtFooterLogoPath3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t73", NewGlobalConstant.KP_StringValue(txtFooterLogoPath4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("t74", NewGlobalConstant.KP_StringValue(txtFooterLogoPath5.TextBox1.Text)))
        ' t75 is the bill-by-bill level text, saved as a string like the other t columns.
        G.Add(New NewGlobalConstant.Galaxy("t75", NewGlobalConstant.KP_StringValue(txtBillByBillLevel.TextBox1.Text)))

        ' V1 to V22 store the font size of headers 1 to 22. The header index equals the column
        ' number, so header 5 goes to V5.
        G.Add(New NewGlobalConstant.Galaxy("V1", StandardPrintConfig.FontConfigHeader1.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V2", StandardPrintConfig.FontConfigHeader2.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V3", StandardPrintConfig.FontConfigHeader3.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V4", StandardPrintConfig.FontConfigHeader4.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V5", StandardPrintConfig.FontConfigHeader5.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V6", StandardPrintConfig.FontConfigHeader6.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V7", StandardPrintConfig.FontConfigHeader7.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V8", StandardPrintConfig.FontConfigHeader8.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V9", StandardPrintConfig.FontConfigHeader9.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V10", StandardPrintConfig.FontConfigHeader10.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V11", StandardPrintConfig.FontConfigHeader11.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V12", StandardPrintConfig.FontConfigHeader12.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V13", StandardPrintConfig.FontConfigHeader13.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V14", StandardPrintConfig.FontConfigHeader14.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V15", StandardPrintConfig.FontConfigHeader15.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V16", StandardPrintConfig.FontConfigHeader16.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V17", StandardPrintConfig.FontConfigHeader17.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V18", StandardPrintConfig.FontConfigHeader18.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V19", StandardPrintConfig.FontConfigHeader19.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V20", StandardPrintConfig.FontConfigHeader20.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V21", StandardPrintConfig.FontConfigHeader21.FontSize))
        G.Add(New NewGlobalConstant.Galaxy("V22", StandardPrintConfig.FontConfigHeader22.FontSize))

        ' These numeric columns go through NumericLiteral rather than KP_StringValue. Blank or
        ' non-numeric boxes are therefore saved as 0 instead of failing the insert. v23 and V24
        ' hold the first top logo's height and width, and V25 and V26 hold the second's.
        G.Add(New NewGlobalConstant.Galaxy("v23", NumericLiteral(txtHeightLogo1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V24", NumericLiteral(txtWidthLogo1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V25", NumericLiteral(txtHeightLogo2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V26", NumericLiteral(txtWidthLogo2.TextBox1.Text)))
        ' V27 is the number of lines to skip, also normalised through NumericLiteral.
        G.Add(New NewGlobalConstant.Galaxy("V27", NumericLiteral(txtNoLineSkip.TextBox1.Text)))

        ' v29 to v33 are the top offsets and v34 to v38 the left offsets of footer logo slots 1 to
        ' 5. Slot k uses v(28+k) and v(33+k), so slot 3 uses v31 and v36.
        G.Add(New NewGlobalConstant.Galaxy("v29", NumericLiteral(txtFooterLogoTop1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v30", NumericLiteral(txtFooterLogoTop2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v31", NumericLiteral(txtFooterLogoTop3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v32", NumericLiteral(txtFooterLogoTop4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v33", NumericLiteral(txtFooterLogoTop5.TextBox1.Text)))

        G.Add(New NewGlobalConstant.Galaxy("v34", NumericLiteral(txtFooterLogoLeft1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v35", NumericLiteral(txtFooterLogoLeft2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v36", NumericLiteral(txtFooterLogoLeft3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v37", NumericLiteral(txtFooterLogoLeft4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("v38", NumericLiteral(txtFooterLogoLeft5.TextBox1.Text)))

        ' V66 to V70 and V71 to V75 are the heights and widths of footer logo slots 1 to 5. Slot k
        ' uses V(65+k) and V(70+k), so slot 3 takes V68 and V73.
        G.Add(New NewGlobalConstant.Galaxy("V66", NumericLiteral(txtFooterLogoHeight1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V67", NumericLiteral(txtFooterLogoHeight2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V68", NumericLiteral(txtFooterLogoHeight3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V69", NumericLiteral(txtFooterLogoHeight4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V70", NumericLiteral(txtFooterLogoHeight5.TextBox1.Text)))

        G.Add(New NewGlobalConstant.Galaxy("V71", NumericLiteral(txtFooterLogoWidth1.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V72", NumericLiteral(txtFooterLogoWidth2.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V73", NumericLiteral(txtFooterLogoWidth3.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V74", NumericLiteral(txtFooterLogoWidth4.TextBox1.Text)))
        G.Add(New NewGlobalConstant.Galaxy("V75", NumericLiteral(txtFooterLogoWidth5.TextBox1.Text)))
        ' V76 stores the footer logo count typed by the user. It is saved independently of how
        ' many of the five slots have paths filled in.
        G.Add(New NewGlobalConstant.Galaxy("V76", NumericLiteral(txtFooterNoOfLogo.TextBox1.Text)))


        Dim i As Integer
        ' Removes every Type 1 row for this master code, whatever its Vchtype, before the insert,
        ' so a save replaces the previous layout instead of adding a second row. The delete and
        ' the insert are separate calls, so an insert that fails after this line leaves no row for
        ' the code.
        GlobalConstant.C_EQ.RunSqlQueryExecute("delete from StandardPrintSetting where [Type]=1 and code=" & ModMasterCode & "", 1, 0, "")
        ' Builds one INSERT statement by concatenation: first the column list, then the value
        ' list, both taken from G.
        strQuery = " insert into  StandardPrintSetting  ("
        ' This first pass writes only the column names. Because both passes walk G from index 0
        ' upward, the i-th name always lines up with the i-th value.
        For i = 0 To G.Count - 1
            Dim R As NewGlobalConstant.Galaxy = G(i)
            ' A comma goes before every element except the first, giving "a,b,c" with no trailing
            ' comma. With only the three key pairs, the text would read "(Type,code,Vchtype)".
            If i > 0 Then strQuery += ","
            strQuery += R.ColumnName
        Next
        ' Closes the column list and opens the value list.
        strQuery += ") values ( "
        ' This second pass appends each pair's ColumnValue in the same order as the names.
        For i = 0 To G.Count - 1
            Dim R As NewGlobalConstant.Galaxy = G(i)
            If i > 0 Then strQuery += ","
            ' ColumnValue is appended verbatim with no quoting here. Whatever Galaxy produces from
            ' KP_StringValue, a Boolean, a number or a NumericLiteral string must already be valid
            ' SQL literal text.
            strQuery += R.ColumnValue
        Next
        ' Closes the value list, completing a statement with exactly G.Count columns and G.Count
        ' values.
        strQuery += " )"
        ' Runs the finished insert with the same extra arguments used for the delete above.
        GlobalConstant.C_EQ.RunSqlQueryExecute(strQuery, 1, 0, "")

    End Sub

    ''' <summary>
    ''' Turns the text of a numeric box into a number string that can be placed straight into the
    ''' SQL value list.
    ''' </summary>
    Private Shared Function NumericLiteral(ByVal text As String) As String
        ' Val reads the leading number and stops at the first character it cannot use, giving 0
        ' for empty or non-numeric text. For example, "12.5cm" becomes 12.5, "" and "abc" become
        ' 0, and "1,5" becomes 1. Formatting with InvariantCulture keeps the decimal point as "."
        ' on any machine locale, so a value such as 12.5 never turns into "12,5", which would add
        ' an extra item to the comma-separated value list.
        Return Val(text).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
