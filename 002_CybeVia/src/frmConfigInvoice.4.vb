' Saves the print options typed into this form for the current voucher series. It reads five
' parallel slots of settings from the text boxes, converts them, and stages them in
' MasterStuctures.udtConfigPrintOpt, turning format names into codes with MasterName2Code; the
' third argument to that call is picked by matching vchseries against a fixed set of four-letter
' series codes. The staged values are then packed as column/value pairs into one parameterised
' UPDATE. Only after that query returns are they copied into
' NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt and the form closed. MasterStuctures is
' the staging area that every later step reads, so its fields must be filled before the pair list
' is built.
Imports GALRAZO

Partial Public Class frmConfigInvoice
    Inherits Form

  ''' <summary>
  ''' Runs the whole save in one pass when the button is clicked: read and convert the boxes, stage
  ''' into MasterStuctures, write to the database, mirror into ConfVoucherSeries, close. The text is
  ''' not validated here; every box is coerced by Val, CInt or MasterYesNo2TrueFalse. An exception
  ''' from any step skips everything after it and leaves the form open, so the user can retry.
  ''' </summary>
  Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        MasterStuctures.udtConfigPrintOpt.NoOfFormat = 1
        ' Val reads only the leading numeric part of the text and ignores the rest, so "3 formats"
        ' gives 3, and an empty or non-numeric box gives 0. CInt then rounds halves to even, so
        ' "2.5" becomes 2 and "3.5" becomes 4. A number too large for Integer raises
        ' OverflowException before anything is written. The result is stored as typed and is not
        ' limited to the five slots the form offers.
        MasterStuctures.udtConfigPrintOpt.NoOfFormat = CInt(Val(txtNoofFormat.TextBox1.Text))
        ' Each series test below is a separate If rather than an ElseIf, but the codes are all
        ' different, so at most one branch runs. The branches differ only in the third argument to
        ' MasterName2Code, which is used for all five slots; SLQT passes 26. When vchseries
        ' matches none of the listed codes, FormatName1 to FormatName5 keep whatever
        ' udtConfigPrintOpt already held, and those earlier values are what get written below. The
        ' string = comparison is case-sensitive under Option Compare Binary, the default.
        If vchseries = "SLQT" Then
            ' Each of the five format boxes is converted on its own, so a blank slot is still
            ' passed to MasterName2Code and its result is stored. What comes back for a blank or
            ' unknown name is decided inside MasterName2Code.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 26)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 26)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 26)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 26)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 26)
        End If
        'order
        If vchseries = "SLOD" Then
            ' SLOD passes 12. To support another series, add a block like this one and pass its
            ' argument in all five calls; a slot left out keeps its previous code.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 12)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 12)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 12)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 12)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 12)
        End If
        'delivery note
        If vchseries = "DLNT" Then
            ' DLNT passes 11. The numbers do not follow the order of the blocks, so each one has
            ' to be read from its own block rather than inferred from its neighbours.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 11)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 11)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 11)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 11)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 11)
        End If
        'sales bill
        If vchseries = "SALE" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 9)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 9)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 9)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 9)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 9)
        End If
        'sales return
        If vchseries = "SLRT" Then
            ' SLRT passes 3. Across all 26 blocks no two series share a third argument; the values
            ' run from 2 to 19, then 26 to 31, then 35 and 36.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 3)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 3)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 3)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 3)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 3)
        End If
        'purchase quotation
        If vchseries = "PRQT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 27)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 27)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 27)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 27)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 27)
        End If
        'purchase order
        If vchseries = "PUOD" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 13)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 13)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 13)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 13)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 13)
        End If
        'GRN voucher 
        If vchseries = "MRNT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 4)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 4)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 4)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 4)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 4)
        End If
        'purchase invoice
        If vchseries = "PURC" Then
            ' PURC passes 2, the lowest third argument used by any block here.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 2)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 2)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 2)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 2)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 2)
        End If
        'purchase return
        If vchseries = "PRRT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 10)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 10)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 10)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 10)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 10)
        End If
        'sales payment 
        If vchseries = "RCPT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 14)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 14)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 14)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 14)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 14)
        End If
        'purchase payment
        If vchseries = "PYMT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 19)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 19)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 19)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 19)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 19)
        End If
        'JOURNAL voucher
        If vchseries = "JRNL" Then
            ' JRNL passes 16, and CNTR below passes 15, so adjacent blocks are not numbered in
            ' sequence.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 16)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 16)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 16)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 16)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 16)
        End If
        'CONTRA voucher
        If vchseries = "CNTR" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 15)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 15)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 15)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 15)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 15)
        End If
        'DEBIT NOTE voucher
        If vchseries = "DRNT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 17)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 17)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 17)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 17)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 17)
        End If
        'CREDIT NOTE voucher
        If vchseries = "CRNT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 18)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 18)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 18)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 18)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 18)
        End If
        'stock transfer
        If vchseries = "STTF" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 5)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 5)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 5)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 5)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 5)
        End If
        'sales journal
        If vchseries = "SJRL" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 8)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 8)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 8)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 8)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 8)
        End If
        'production Document
        If vchseries = "PROD" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 6)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 6)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 6)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 6)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 6)
        End If
        'Unit Assembly voucher
        If vchseries = "UNAS" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 7)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 7)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 7)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 7)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 7)
        End If
        'physical stock 
        If vchseries = "PHST" Then
            ' PHST and PKLT pass 36 and 35, the two highest third arguments in this method.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 36)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 36)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 36)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 36)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 36)
        End If
        'packing List 
        If vchseries = "PKLT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 35)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 35)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 35)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 35)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 35)
        End If
        'price list 
        If vchseries = "GTIN" Then
            ' GTIN and GTOT pass 28 and 29; like every other branch, they write the same five
            ' FormatName fields that the v2 to v6 columns take below.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 28)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 28)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 28)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 28)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 28)
        End If
        'Stock group wise
        If vchseries = "GTOT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 29)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 29)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 29)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 29)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 29)
        End If
        'Invent
        If vchseries = "INDT" Then
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 31)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 31)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 31)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 31)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 31)
        End If
        'Workorder Document
        If vchseries = "WKOD" Then
            ' WKOD is the last series test. After it, FormatName1 to FormatName5 hold either this
            ' call's codes or their earlier values if no block matched.
            MasterStuctures.udtConfigPrintOpt.FormatName1 = GlobalConstant.C_MS.MasterName2Code(txtFormat1.TextBox1.Text, 105, 30)
            MasterStuctures.udtConfigPrintOpt.FormatName2 = GlobalConstant.C_MS.MasterName2Code(txtFormat2.TextBox1.Text, 105, 30)
            MasterStuctures.udtConfigPrintOpt.FormatName3 = GlobalConstant.C_MS.MasterName2Code(txtFormat3.TextBox1.Text, 105, 30)
            MasterStuctures.udtConfigPrintOpt.FormatName4 = GlobalConstant.C_MS.MasterName2Code(txtFormat4.TextBox1.Text, 105, 30)
            MasterStuctures.udtConfigPrintOpt.FormatName5 = GlobalConstant.C_MS.MasterName2Code(txtFormat5.TextBox1.Text, 105, 30)
        End If

        ' The slots are numbered 1 to 5 in step with the format slots, so PromptAftSave3 applies
        ' to FormatName3. These five flags are written to columns B7 to B11.
        MasterStuctures.udtConfigPrintOpt.PromptAftSave1 = (MasterYesNo2TrueFalse(txtPrintAfterSave1.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.PromptAftSave2 = (MasterYesNo2TrueFalse(txtPrintAfterSave2.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.PromptAftSave3 = (MasterYesNo2TrueFalse(txtPrintAfterSave3.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.PromptAftSave4 = (MasterYesNo2TrueFalse(txtPrintAfterSave4.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.PromptAftSave5 = (MasterYesNo2TrueFalse(txtPrintAfterSave5.TextBox1.Text))


        'show  Print Option
        MasterStuctures.udtConfigPrintOpt.ShowPrintOption1 = (MasterYesNo2TrueFalse(txtShowPrintOpt1.TextBox1.Text))
        ' ShowPrintOption slots 1 to 5 follow the same per-slot pattern and are written to columns
        ' B12 to B16.
        MasterStuctures.udtConfigPrintOpt.ShowPrintOption2 = (MasterYesNo2TrueFalse(txtShowPrintOpt2.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.ShowPrintOption3 = (MasterYesNo2TrueFalse(txtShowPrintOpt3.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.ShowPrintOption4 = (MasterYesNo2TrueFalse(txtShowPrintOpt4.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.ShowPrintOption5 = (MasterYesNo2TrueFalse(txtShowPrintOpt5.TextBox1.Text))


        ' Despite the name, SpcDefNoofCopies is read through MasterYesNo2TrueFalse like the other
        ' flags. The actual copy count comes from the NumberCopies boxes below. These five values
        ' go to columns B17 to B21.
        MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies1 = (MasterYesNo2TrueFalse(txtDefCopies1.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies2 = (MasterYesNo2TrueFalse(txtDefCopies2.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies3 = (MasterYesNo2TrueFalse(txtDefCopies3.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies4 = (MasterYesNo2TrueFalse(txtDefCopies4.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies5 = (MasterYesNo2TrueFalse(txtDefCopies5.TextBox1.Text))


        ' The same Val and CInt rules as for NoOfFormat apply here: "2 copies" gives 2, a blank
        ' box gives 0, "1.5" gives 2 and "0.5" gives 0. Negative text such as "-1" is kept as -1.
        MasterStuctures.udtConfigPrintOpt.NumberCopies1 = CInt(Val(txtNumCopies1.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.NumberCopies2 = CInt(Val(txtNumCopies2.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.NumberCopies3 = CInt(Val(txtNumCopies3.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.NumberCopies4 = CInt(Val(txtNumCopies4.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.NumberCopies5 = CInt(Val(txtNumCopies5.TextBox1.Text))

        ' The CanChangeCopies flags complete the last group of five and go to columns B22 to B26.
        MasterStuctures.udtConfigPrintOpt.CanChangeCopies1 = (MasterYesNo2TrueFalse(txtCanChangeCopies1.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.CanChangeCopies2 = (MasterYesNo2TrueFalse(txtCanChangeCopies2.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.CanChangeCopies3 = (MasterYesNo2TrueFalse(txtCanChangeCopies3.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.CanChangeCopies4 = (MasterYesNo2TrueFalse(txtCanChangeCopies4.TextBox1.Text))
        MasterStuctures.udtConfigPrintOpt.CanChangeCopies5 = (MasterYesNo2TrueFalse(txtCanChangeCopies5.TextBox1.Text))

        ' Each Galaxy pairs a SeriesConfig2 column name with the value as text. The order of the
        ' Add calls sets the order of both the SET clauses and the positional ? parameters, so the
        ' two always match. The UPDATE joins one "Name = ?" per entry with commas, giving "B7 =
        ' ?,B8 = ?,...,v11 = ?". That is 31 placeholders, and ModifyVchcode is appended as the
        ' 32nd parameter for WHERE Code = ?. A column name that starts with "B" has its value sent
        ' through CBool; any other name is sent through Val as a Double.
        Dim SQLValue As New List(Of NewGlobalConstant.Galaxy)

        ' CStr turns each flag into text, and because these names start with "B", the query step
        ' converts that text back with CBool. The text must therefore be something CBool accepts,
        ' such as True, False or a number, or the conversion throws before the UPDATE runs.
        SQLValue.Add(New NewGlobalConstant.Galaxy("B7", CStr(MasterStuctures.udtConfigPrintOpt.PromptAftSave1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B8", CStr(MasterStuctures.udtConfigPrintOpt.PromptAftSave2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B9", CStr(MasterStuctures.udtConfigPrintOpt.PromptAftSave3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B10", CStr(MasterStuctures.udtConfigPrintOpt.PromptAftSave4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B11", CStr(MasterStuctures.udtConfigPrintOpt.PromptAftSave5)))

        ' B12 to B16 follow the B11 prompt flags directly. The B columns run without gaps from B7
        ' to B26, 20 in all.
        SQLValue.Add(New NewGlobalConstant.Galaxy("B12", CStr(MasterStuctures.udtConfigPrintOpt.ShowPrintOption1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B13", CStr(MasterStuctures.udtConfigPrintOpt.ShowPrintOption2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B14", CStr(MasterStuctures.udtConfigPrintOpt.ShowPrintOption3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B15", CStr(MasterStuctures.udtConfigPrintOpt.ShowPrintOption4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B16", CStr(MasterStuctures.udtConfigPrintOpt.ShowPrintOption5)))


        ' B17 to B21 carry the SpcDefNoofCopies flags, in slot order 1 to 5.
        SQLValue.Add(New NewGlobalConstant.Galaxy("B17", CStr(MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B18", CStr(MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B19", CStr(MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B20", CStr(MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B21", CStr(MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies5)))

        ' B22 to B26 end the Boolean group. Any new Boolean column must also start with "B" to get
        ' the CBool conversion.
        SQLValue.Add(New NewGlobalConstant.Galaxy("B22", CStr(MasterStuctures.udtConfigPrintOpt.CanChangeCopies1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B23", CStr(MasterStuctures.udtConfigPrintOpt.CanChangeCopies2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B24", CStr(MasterStuctures.udtConfigPrintOpt.CanChangeCopies3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B25", CStr(MasterStuctures.udtConfigPrintOpt.CanChangeCopies4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("B26", CStr(MasterStuctures.udtConfigPrintOpt.CanChangeCopies5)))


        ' v1 holds NoOfFormat and v2 to v6 hold the five format codes. These names do not start
        ' with "B", so each value is sent through Val as a Double: a code of 12 travels as "12"
        ' and arrives as 12.0. A code whose text does not begin with a digit would be sent as 0.
        SQLValue.Add(New NewGlobalConstant.Galaxy("v1", CStr(MasterStuctures.udtConfigPrintOpt.NoOfFormat)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v2", CStr(MasterStuctures.udtConfigPrintOpt.FormatName1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v3", CStr(MasterStuctures.udtConfigPrintOpt.FormatName2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v4", CStr(MasterStuctures.udtConfigPrintOpt.FormatName3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v5", CStr(MasterStuctures.udtConfigPrintOpt.FormatName4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v6", CStr(MasterStuctures.udtConfigPrintOpt.FormatName5)))

        ' v7 to v11 carry the copy counts. The CInt, CStr and Val round trip gives back the same
        ' whole number, for example 3 becomes "3" and then 3.0, so no precision is lost.
        SQLValue.Add(New NewGlobalConstant.Galaxy("v7", CStr(MasterStuctures.udtConfigPrintOpt.NumberCopies1)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v8", CStr(MasterStuctures.udtConfigPrintOpt.NumberCopies2)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v9", CStr(MasterStuctures.udtConfigPrintOpt.NumberCopies3)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v10", CStr(MasterStuctures.udtConfigPrintOpt.NumberCopies4)))
        SQLValue.Add(New NewGlobalConstant.Galaxy("v11", CStr(MasterStuctures.udtConfigPrintOpt.NumberCopies5)))

        ' The list goes to the series' SeriesConfig2 row (ModifyVchcode, set by the voucher configuration), where
        ' LoadVchSeries reads the print options back, as frmConfigEmail writes its own keys there.
        GlobalConstant.KP_Query("UPDATE SeriesConfig2 SET " & String.Join(",", SQLValue.Select(Function(g) g.ColumnName & " = ?")) & " WHERE Code = ?", 1,
            SQLValue.Select(Function(g) If(g.ColumnName.StartsWith("B"), CObj(CBool(g.ColumnValue)), CObj(Val(g.ColumnValue)))).Concat({CObj(ModifyVchcode)}).ToArray())

        ' This copy runs only after the UPDATE above has returned. If the query throws,
        ' ConfVoucherSeries keeps its old values and the form stays open, while MasterStuctures
        ' already holds the new ones. Each field is copied one by one, so a new option needs lines
        ' in the staging code, in the pair list and here to stay consistent.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NoOfFormat = MasterStuctures.udtConfigPrintOpt.NoOfFormat
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.FormatName1 = MasterStuctures.udtConfigPrintOpt.FormatName1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.FormatName2 = MasterStuctures.udtConfigPrintOpt.FormatName2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.FormatName3 = MasterStuctures.udtConfigPrintOpt.FormatName3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.FormatName4 = MasterStuctures.udtConfigPrintOpt.FormatName4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.FormatName5 = MasterStuctures.udtConfigPrintOpt.FormatName5


        ' The prompt flags are mirrored in slot order, matching the B7 to B11 columns just
        ' written.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave1 = MasterStuctures.udtConfigPrintOpt.PromptAftSave1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave2 = MasterStuctures.udtConfigPrintOpt.PromptAftSave2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave3 = MasterStuctures.udtConfigPrintOpt.PromptAftSave3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave4 = MasterStuctures.udtConfigPrintOpt.PromptAftSave4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.PromptAftSave5 = MasterStuctures.udtConfigPrintOpt.PromptAftSave5

        ' The show-print-option flags are mirrored to match B12 to B16.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption1 = MasterStuctures.udtConfigPrintOpt.ShowPrintOption1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption2 = MasterStuctures.udtConfigPrintOpt.ShowPrintOption2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption3 = MasterStuctures.udtConfigPrintOpt.ShowPrintOption3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption4 = MasterStuctures.udtConfigPrintOpt.ShowPrintOption4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.ShowPrintOption5 = MasterStuctures.udtConfigPrintOpt.ShowPrintOption5

        ' The SpcDefNoofCopies flags are mirrored to match B17 to B21.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies1 = MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies2 = MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies3 = MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies4 = MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.SpcDefNoofCopies5 = MasterStuctures.udtConfigPrintOpt.SpcDefNoofCopies5

        ' The copy counts are mirrored as the Integers produced by CInt, not the Doubles sent to
        ' the database.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NumberCopies1 = MasterStuctures.udtConfigPrintOpt.NumberCopies1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NumberCopies2 = MasterStuctures.udtConfigPrintOpt.NumberCopies2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NumberCopies3 = MasterStuctures.udtConfigPrintOpt.NumberCopies3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NumberCopies4 = MasterStuctures.udtConfigPrintOpt.NumberCopies4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.NumberCopies5 = MasterStuctures.udtConfigPrintOpt.NumberCopies5

        ' The CanChangeCopies flags are the last group mirrored, matching B22 to B26.
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies1 = MasterStuctures.udtConfigPrintOpt.CanChangeCopies1
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies2 = MasterStuctures.udtConfigPrintOpt.CanChangeCopies2
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies3 = MasterStuctures.udtConfigPrintOpt.CanChangeCopies3
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies4 = MasterStuctures.udtConfigPrintOpt.CanChangeCopies4
        NewGlobalConstant.ConfVoucherSeries.udtConfigPrintOpt.CanChangeCopies5 = MasterStuctures.udtConfigPrintOpt.CanChangeCopies5

        ' Closing comes last, so the form disappears only after staging, the database write and
        ' the mirror have all finished without an exception.
        Me.Close()

    End Sub
End Class
