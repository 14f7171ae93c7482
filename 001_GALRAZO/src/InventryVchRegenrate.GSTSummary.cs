/*
 * Rebuilds the GSTSummary rows of one voucher in a fixed order. It first recomputes the item
 * lines' tax amounts, then runs a series of UPDATE statements over quantity, batch, master and
 * modification-time columns, and only then reads the Tran1 header to decide whether to go on. The
 * item lines (Tran2 trantype 1) are read once into rs3, and each TaxType branch walks them in srno
 * order. For each line it gathers ordered column/value pairs and joins them into one Insert
 * statement. Amounts taken from tax sundry lines (Tran2 trantype 2) pass through shared local
 * accumulators and reach the rows through later UPDATE statements keyed on VchCode and SrNo, so a
 * row must be inserted before its update can find it. Lines of VchType 9 or 10 get their amounts
 * with the sign turned, while lines of VchType 2 or 3 keep it.
 */
using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
    public partial class InventryVchRegenrate
    {

        /// <summary>
        /// Rebuilds the GSTSummary rows of one voucher from its Tran1 header and Tran2 lines.
        /// STypes.TaxType picks the mode: 1 and 0 split the voucher's bill sundry tax over the item
        /// lines, and 2 copies each line's own tax columns. STypes.Region picks local (0, central
        /// plus state) or interstate (1, integrated). CompStateName, when not given, is the company's
        /// state. A missing item, party or bill sundry account ends the call after a prompt. Rows
        /// already inserted for this voucher stay in place.
        /// StopRegenarateProcess is set only when the user answers No or Esc.
        /// </summary>
        private void RegenrateGSTSummary(ref long Vchcode, ref InventryVoucherUDT.udtMasterSaleType STypes, string FormID = "", string CompStateName = "")
        {
            // i and j are scratch arguments shared by the whole method. The query helpers and
            // LoadItemInfo_Vch take them by ref, so they are reset before every call. i also
            // serves as the index of the loops that build the insert text, and those loops leave
            // it at the list's count.
            int i;
            int j;
            // rs drives the second pass of the TaxType 1 branch. It holds one row per distinct
            // item rate v12 and VchType, with the summed v11 of those lines as totalamt, and that
            // total is the divisor of every share written in that pass.
            ADODB.Recordset rs;
            // TaxAmt, SurChargeAmt, ACessAmt and the three GST amounts are accumulators shared by
            // the sundry loops, the inserts and the updates. A sundry loop overwrites them, and an
            // insert or UPDATE statement then reads them. Each branch zeroes them before its
            // sundry loop, so figures from an earlier rate group or item line start over rather
            // than add up.
            double TaxAmt = 0, SurChargeAmt = 0, ACessAmt = 0, IGSTAmt = 0, SGSTAmt = 0, CGSTAmt = 0;
            // flat holds the line's total tax rate just before it is written as TaxRate. It is v12
            // for an inter-state sales type and v13 plus v14 for a local one, so 9 and 9 give 18.
            double flat;
            ADODB.Recordset rs1;
            ADODB.Recordset rs2;
            // rs3 first holds the voucher's Tran1 row for the v3 check, and is then replaced by
            // the item lines that every branch walks. Each branch's VchType gate reads these
            // fields before the loop starts, so the gate is decided by the first item line in srno
            // order.
            ADODB.Recordset rs3;
            // rs4 holds tax sundry lines (Tran2 trantype 2). In the TaxType 1 second pass it holds
            // the sundries of one rate. In the TaxType 0 path it holds all of the voucher's
            // sundries and is read again for every item line.
            ADODB.Recordset rs4;
            // rs5 starts as the voucher-wide totals TotalAmt and TotalMQty, which the TaxType 0
            // path divides by. Inside the TaxType 1 loop it is replaced for each item line by the
            // total v11 of the lines sharing that line's rate.
            ADODB.Recordset rs5;
            // rs6 holds the item lines of one rate during the TaxType 1 second pass. Each of those
            // lines has its GSTSummary row updated through its SrNo.
            ADODB.Recordset rs6;
            ADODB.Recordset rs7;
            string QryString;
            // oGSTData and oGSTData2 each collect one GSTSummary row as column/value pairs. The
            // order in which pairs are added becomes the order of both the column list and the
            // value list of the insert, which keeps every value under its own column.
            List<MasterStuctures.Galaxy> oGSTData;
            bool Billisering;
            bool Batchisering;
            bool caltax;
            bool Autoraterepeat;
            bool Calmrpdwn;
            NewMasterService.udtMasterItem iMaster;
            MasterConfig.udtMasterBillSundry udtMST;
            frmMsgYesNo frm6;
            frmMsgYesNo frm1;
            frmMsgYesNo frm2;
            MasterConfig.udtMasterBillSundry udTMST;
            frmMsgYesNo Frm3;
            List<MasterStuctures.Galaxy> oGSTData2;
            NewMasterService.udtMasterItem iMaster2;
            frmMsgYesNo frm4;
            frmMsgYesNo frm5;
            frmMsgYesNo frm7;
            // Value3 carries most SQL text into the query helpers. It is also a by-ref scratch
            // argument of LoadItemInfo_Vch and of the insert calls, so it is rebuilt or cleared
            // before each use.
            string Value3;
            // BS is the last by-ref argument of most update and delete calls, and is set to empty
            // before each. The TaxType 2 branch also passes it to LoadItemInfo_Vch in the position
            // where the other branches pass Message.
            string BS;
            DateTime LocalTemp_BillSundryAmtCode;
            DateTime ModifiedTime;
            DateTime VchDate;
            string DatedValue;
            ADODB.Field F;
            bool rschangable;
            long Account;
            long SubAccount;
            bool ForceSubAcc;
            long SubAccCode;
            string Message;
            string Title;
            long PT;
            // StateLookupCode is the by-ref argument of MasterName2Code. It is reset to 0 before
            // each lookup of the company state, so a value left by one call is not fed into the
            // next.
            long StateLookupCode;
            MasterStuctures.Galaxy tInputValuesDetail;
            int Trn;
            MasterStuctures.Galaxy tInputValuesDetail2;
            int Trn2;
            int Trn3;
            MasterStuctures.Galaxy tInputValuesDetail3;
            int Trn4;
            MasterStuctures.Galaxy tInputValuesDetail4;
            int Trn5;
            MasterStuctures.Galaxy tInputValuesDetail5;
            int Trn6;
            MasterStuctures.Galaxy tInputValuesDetail6;
            int Trn7;
            int Trn8;
            int Trn9;
            // With no state given, the company's own (CompanyInfo State), whose code the rows carry as the voucher form
            // writes CompStateCode.
            if (CompStateName == "") CompStateName = Convert.ToString(MasterRowIO.Column(GlobalConstant.KP_Query("Select State From CompanyInfo order by SrNo desc", 0), "State"));
            // The first step recomputes the item lines' tax amounts (RegenrateItemTaxAmt). Every later branch reads
            // them, so it must run before any GSTSummary row is built.
            RegenrateItemTaxAmt(Vchcode, STypes);

            i = 0;
            QryString = "";
            // The seven recordsets created here are placeholders only. Each one is
            // replaced by the recordset a later query returns.
            rs2 = new ADODB.Recordset();

            rs3 = new ADODB.Recordset();

            rs4 = new ADODB.Recordset();

            rs5 = new ADODB.Recordset();

            rs6 = new ADODB.Recordset();

            rs7 = new ADODB.Recordset();

            rs1 = new ADODB.Recordset();

            // Stamps the current time as ModificationTime on Tran1 rows that have none. This
            // statement and the three after it have no vchcode filter, so they change every
            // matching row of their tables, not just this voucher's.
            ModifiedTime = DateAndTime.Now;
            Value3 = "update tran1 set ModificationTime = " + MasterStuctures.KP_DateQry(ref ModifiedTime, 0) + " where ModificationTime IS NULL";
            j = 1;
            i = 0;
            QryString = "";
            // Every RunSqlQueryExecute call takes the SQL text followed by three by-ref arguments.
            // j is set to 1, and i and the last text argument are cleared first, in the same
            // pattern throughout the method.
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // Fills an empty batchno from bcn, and the next statement fills an empty bcn from
            // batchno. A row with only one of the two set ends with both equal, and a row where
            // both are empty keeps both empty.
            Value3 = "update itemparameterdetails set batchno = bcn  where batchno = ''";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            Value3 = "update itemparameterdetails set bcn = batchno  where bcn = ''";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // For master1 rows of mastertype 6 whose v8 still equals v1 while v4 differs, v8 takes
            // v4. A row with v1 = 5, v8 = 5 and v4 = 7 ends with v8 = 7, and a row whose v1
            // already equals v4 is not touched.
            Value3 = "update master1 set v8 = v4 where  mastertype = 6 and v1 = v8 and v1 <> v4";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // From here the updates are limited to this voucher. An item parameter row whose
            // altqty is 0 gets altqty and subqty copied from mainqty, so a row with mainqty 12
            // ends with 12 in all three.
            Value3 = "update itemparameterdetails set altqty = Mainqty, subqty = mainqty where  altqty = 0 and vchcode = " + Conversions.ToString(Vchcode) + " ";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // For item lines (trantype 1) whose v5 is 0, v5 and v8 take v1. This must run before
            // the next statement, which adds v5 and v8 into v146 and v147. In the other order
            // those sums would use the zero.
            Value3 = "update tran2 set v5 = v1, v8 = v1 where  v5 = 0 and trantype = 1 and vchcode = " + Conversions.ToString(Vchcode) + " ";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // Writes the three quantities that every branch later copies into ItmMainQty,
            // ItmAltQty and ItmSubQty. Take v1 = 10, v5 = 0, v8 = 0, v66 = 2, v69 = 0 and v72 = 0.
            // The previous statement sets v5 and v8 to 10, and this one then gives v145 = 12, v146
            // = 10 and v147 = 10.
            Value3 = "UPDATE tran2 SET v145 = v1 + v66, v146 = v5 + v69, v147 = v8 + v72 where TranType = 1  and vchcode = " + Conversions.ToString(Vchcode) + " ";
            j = 1;
            i = 0;
            QryString = "";
            GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

            // Reads the voucher header. Its v3 decides whether the GSTSummary rows are rebuilt at
            // all.
            Value3 = "Select * from Tran1 where vchcode = " + Conversions.ToString(Vchcode) + "  ";
            j = 1;
            rs3 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
            // Only a Tran1 v3 that is neither null nor zero leads on. A null v3 falls through the
            // empty block and the method ends. A zero v3 returns at once. In both cases only the
            // updates above have run, and the voucher's existing GSTSummary rows are left as they
            // were.
            if (Information.IsDBNull(rs3.Fields["v3"].Value))
            {
            }
            else if (Operators.ConditionalCompareObjectEqual(rs3.Fields["v3"].Value, 0, false))
            {
                return;
            }
            else
            {
                // Voucher-wide totals over the item lines: TotalAmt is the sum of v11 and
                // TotalMQty the sum of v1. The TaxType 0 path divides by both to give each line
                // its share. The TaxType 1 loop replaces this recordset before reading it.
                Value3 = "Select sum(v11) as TotalAmt, sum(v1) as TotalMQty from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 1  ";
                j = 1;
                rs5 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);

                // partyState is the v10 of the party master named by v80. It is null when that
                // master row is missing, and that null is what the party check below tests. Every
                // item line gets its row, whatever its location (MasterCode2). Tran2 has no
                // RecType, so the lines carry their voucher's (Tran1) for the summary rows.
                Value3 = "Select *,(select v10 from master1 where code = tran2.v80 ) as partyState,(select RecType from Tran1 where vchcode = tran2.vchcode) as RecType from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 1 order by srno ";
                j = 1;
                rs3 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                // The three TaxType branches share one shape. Each deletes the voucher's
                // GSTSummary rows, then inserts one row per item line in srno order. The SrNo
                // written into each row is the key that later UPDATE statements use to find that
                // row again.
                if (STypes.TaxType == 1)
                {
                    // Deleting first makes a rerun replace rows instead of adding to them. Running
                    // the method twice on one voucher leaves one row per item line, as long as it
                    // reaches the inserts.
                    Value3 = "Delete  from GSTSummary where vchcode = " + Conversions.ToString(Vchcode);
                    j = 1;
                    i = 0;
                    QryString = "";
                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref QryString);

                    // The negated chain of inequalities lets the branch run only when the first
                    // item line's VchType is 9, 3, 2 or 10. For any other VchType the rows stay
                    // deleted and none are inserted.
                    if (!Conversions.ToBoolean(Operators.AndObject(Operators.AndObject(Operators.AndObject(Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 3, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 2, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 10, false))))
                    {
                        // First pass: inserts a row for each item line with its tax amounts still
                        // at zero. The per-rate pass after this loop fills those amounts in.
                        while (!rs3.EOF)
                        {
                            // Total v11 of the item lines that share this line's rate v12. With
                            // two lines at rate 18 of 100 and 300 it is 400. It is the divisor of
                            // the TaxAmt written at insert.
                            Value3 = Conversions.ToString(Operators.ConcatenateObject("Select sum(v11) as TotalAmt from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 1   and v12 =  ", rs3.Fields["v12"].Value));
                            j = 1;
                            rs5 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);

                            // A new list for each line keeps one line's pairs out of the next
                            // line's insert.
                            oGSTData = new List<MasterStuctures.Galaxy>();
                            oGSTData.Add(new MasterStuctures.Galaxy("VchCode", Conversions.ToString(rs3.Fields["VchCode"].Value)));
                            // The line's date passes through KP_DateQry, which takes it by ref, to
                            // give the text stored as Dated. The field is then given back VchDate
                            // as it stands after that call.
                            F = rs3.Fields["dated"];
                            VchDate = Conversions.ToDate(F.Value);
                            DatedValue = MasterStuctures.KP_DateQry(ref VchDate, 0);
                            F.Value = VchDate;
                            oGSTData.Add(new MasterStuctures.Galaxy("Dated", DatedValue));
                            oGSTData.Add(new MasterStuctures.Galaxy("SeriesCode", Conversions.ToString(rs3.Fields["SeriesCode"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("VchType", Conversions.ToString(rs3.Fields["VchType"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("RecType", Conversions.ToString(rs3.Fields["RecType"].Value)));
                            // SrNo is copied from the item line and is what the later UPDATE
                            // statements match on, together with vchcode.
                            oGSTData.Add(new MasterStuctures.Galaxy("SrNo", Conversions.ToString(rs3.Fields["SrNo"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("VchNo", MasterStuctures.KP_StringValue(Conversions.ToString(rs3.Fields["VchNo"].Value))));
                            // The item line's MasterCode1 is the item code handed to
                            // LoadItemInfo_Vch.
                            long PP = Conversions.ToLong(rs3.Fields["MasterCode1"].Value);

                            // LoadItemInfo_Vch takes all these arguments by ref and may change
                            // them. Each is therefore reset to the same starting values for every
                            // line, so what the call wrote for one item does not go into the call
                            // for the next. Only the returned item master is used below.
                            QryString = "";
                            rschangable = false;
                            Account = 0;
                            SubAccount = 9;
                            LocalTemp_BillSundryAmtCode = DateTime.MinValue;
                            j = 0;
                            ForceSubAcc = false;
                            SubAccCode = 0;
                            Billisering = false;
                            Batchisering = false;
                            PT = 201;
                            Title = "";
                            Value3 = "";
                            Message = "";
                            Trn = 1;
                            iMaster = NewMasterService.LoadItemInfo_Vch(PP, ref QryString, ref rschangable, ref Account, ref SubAccount, ref LocalTemp_BillSundryAmtCode, ref j, ref ForceSubAcc, ref SubAccCode, ref Billisering, ref Batchisering, ref PT, ref Title, ref Value3, ref Message, ref Trn);
                            // ItemCode is added before the check, so every row that does get
                            // inserted carries it. A code of 0 means no item master was found.
                            oGSTData.Add(new MasterStuctures.Galaxy("ItemCode", Conversions.ToString(iMaster.MasterCode)));
                            // A missing item master ends the method without inserting this line or
                            // any later one. YesNoClick is set to 0 before the dialog opens, so
                            // unless the dialog changes it, the answer reads as No.
                            if (iMaster.MasterCode == 0)
                            {
                                Message = "Item Master Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                frm6 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                frm6.MsgImg.Image = My.Resources.Resources.AutoNo;
                                frm6.lblTitle.Text = "Invalid Account";
                                frm6.lblMsg.Text = "Item Master Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                frm6.ShowDialog();
                                frm6.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }
                            else if (Information.IsDBNull(rs3.Fields["partyState"].Value))
                            {
                                Message = "Party Account Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                frm7 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                frm7.MsgImg.Image = My.Resources.Resources.AutoNo;
                                frm7.lblTitle.Text = "Invalid Account";
                                frm7.lblMsg.Text = "Party Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                frm7.ShowDialog();
                                frm7.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }

                            // Columns this method has no source for are written as 0: SENo and
                            // TaxOnMrp here, and CompState, GSTRepBasis, TypeOfDealear, RefNo and
                            // CM1 to CM3 further down. STPTCode takes the sales type's master
                            // code.
                            oGSTData.Add(new MasterStuctures.Galaxy("TaxCat", Conversions.ToString(iMaster.TaxCategory)));
                            oGSTData.Add(new MasterStuctures.Galaxy("HSNCode", MasterStuctures.KP_StringValue(iMaster.HSNCodeGST)));
                            oGSTData.Add(new MasterStuctures.Galaxy("SENo", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("STPTCode", Conversions.ToString(STypes.MasterCode)));
                            oGSTData.Add(new MasterStuctures.Galaxy("TaxOnMrp", Conversions.ToString(0)));
                            // A line of VchType 9 or 10 stores ActualAmt as minus v11, so v11 =
                            // 100 gives -100. A line of VchType 2 or 3 stores v11 as it is. The
                            // quantities come from v145 to v147 either way. A line of any other
                            // VchType leaves these four columns out of its insert.
                            if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                            {
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                            }
                            else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                            {
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v11"].Value), 0))));
                            }

                            // PartyCode is the line's v80. PartyState and PartyStateCode both take
                            // the v10 that the query read from that party's master row.
                            oGSTData.Add(new MasterStuctures.Galaxy("PartyCode", Conversions.ToString(rs3.Fields["V80"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("PartyState", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("PartyStateCode", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData.Add(new MasterStuctures.Galaxy("LocalInterstate", Conversions.ToString(STypes.Region)));
                            // ZeroTaxType is 4 for TaxType 0 and the line's v55 for TaxType 1 or
                            // 2. Any other TaxType leaves the column out.
                            if (STypes.TaxType == 0)
                                oGSTData.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(4)));
                            else if (STypes.TaxType == 2 | STypes.TaxType == 1)
                                oGSTData.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(rs3.Fields["v55"].Value)));

                            // The company state code is looked up by name again for every line,
                            // using the same CompStateName each time.
                            oGSTData.Add(new MasterStuctures.Galaxy("CompState", Conversions.ToString(0)));
                            StateLookupCode = 0;
                            oGSTData.Add(new MasterStuctures.Galaxy("CompStateCode", Conversions.ToString(GlobalConstant.C_MS.MasterName2Code(CompStateName, 56, ref StateLookupCode))));
                            oGSTData.Add(new MasterStuctures.Galaxy("GSTRepBasis", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("TypeOfDealear", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("RefNo", Conversions.ToString(0)));
                            // Rate split: Region 1 puts the line's v12 into TaxRate and IGSTPer,
                            // with CGSTPer and SGSTPer at 0. Region 0 adds v13 and v14 into
                            // TaxRate, so 9 and 9 give TaxRate 18, CGSTPer 9, SGSTPer 9 and
                            // IGSTPer 0. Any other Region leaves all four rate columns out.
                            if (STypes.Region == 1)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0);
                                oGSTData.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(0)));
                                oGSTData.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(0)));
                            }
                            else if (STypes.Region == 0)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.AddObject(rs3.Fields["v13"].Value, rs3.Fields["v14"].Value)), 0);
                                oGSTData.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(0)));
                                oGSTData.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v13"].Value), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v14"].Value), 0))));
                            }

                            if (STypes.TaxType == 2 && !STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v45"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v45"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v61"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v61"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 1 && (STypes.Region == 0 | STypes.Region == 1))
                            {
                                // The accumulators are zeroed and not refilled before the insert.
                                // The row therefore goes in with TaxAmt equal to 0 divided by the
                                // rate total times v11, which is 0 for a nonzero total, and with
                                // zero GST, surcharge and cess amounts. The per-rate pass
                                // overwrites them. Surcharge and ACessRate take the line's v57 and
                                // v59, which that pass multiplies into SurchargeAmt and ACessAmt.
                                TaxAmt = 0;
                                SurChargeAmt = 0;
                                ACessAmt = 0;
                                IGSTAmt = 0;
                                SGSTAmt = 0;
                                CGSTAmt = 0;
                                // For VchType 9 or 10 the zero amounts are written negated. The
                                // sign that matters is applied later, when the per-rate UPDATE
                                // writes the real shares.
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt * -1)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt * -1)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt * -1)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt * -1)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt * -1)));
                                    IGSTAmt *= -1;
                                    CGSTAmt *= -1;
                                    SGSTAmt *= -1;
                                }
                                else
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt)));
                                }
                            }
                            else
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                                else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                                    oGSTData.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, 1)), 0))));
                                oGSTData.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(0)));
                                oGSTData.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(0)));
                                oGSTData.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(0)));
                                // With TaxType 1 in this branch, only TaxInclu decides the result.
                                // A non-inclusive type keeps the rates v57 and v59 with zero
                                // amounts. An inclusive one writes zero for all four.
                                if (STypes.TaxType == 1 && !STypes.TaxInclu)
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                                else
                                {
                                    oGSTData.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(0)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(0)));
                                    oGSTData.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                            }
                            // TaxationType and TransactionType store STypes.TaxType and
                            // STypes.TypeTrans unchanged.
                            oGSTData.Add(new MasterStuctures.Galaxy("CM1", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("CM2", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("CM3", Conversions.ToString(0)));
                            oGSTData.Add(new MasterStuctures.Galaxy("TaxationType", Conversions.ToString(STypes.TaxType)));
                            oGSTData.Add(new MasterStuctures.Galaxy("TransactionType", Conversions.ToString(STypes.TypeTrans)));
                            QryString = "";
                            // The insert text is built in two passes over the same list: first the
                            // column names, then the values. Each list is joined by commas, with
                            // none before the first entry.
                            QryString = QryString + "Insert into  GSTSummary (";
                            Trn2 = 0;
                            // Each pair contributes its ColumnName here and its ColumnValue in the
                            // next loop. Values are appended exactly as held, with no quoting
                            // added at this point. If the pairs hold VchCode with 15 and then SrNo
                            // with 1, the text reads Insert into  GSTSummary (VchCode,SrNo) values
                            // (15,1 ).
                            for (i = Trn2; i <= oGSTData.Count - 1; ++i)
                            {
                                tInputValuesDetail = oGSTData[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail.ColumnName;
                                tInputValuesDetail = null;
                            }
                            QryString = QryString + ") values (";
                            i = 0;
                            Trn3 = 0;
                            for (i = Trn3; i <= oGSTData.Count - 1; ++i)
                            {
                                tInputValuesDetail2 = oGSTData[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail2.ColumnValue;
                                tInputValuesDetail2 = null;
                            }
                            QryString = QryString + " )";
                            j = 1;
                            i = 0;
                            Value3 = "";
                            // Here the insert text travels in QryString and Value3 is the cleared
                            // scratch argument, the reverse of the other execute calls.
                            GlobalConstant.C_EQ.RunSqlQueryExecute(ref QryString, ref j, ref i, ref Value3);
                            // Moves to the next item line. The loop ends when rs3 reaches EOF, and
                            // every line before that point has its row.
                            rs3.MoveNext();
                        }

                        // Second pass: groups the item lines by rate v12 and VchType. Lines at
                        // rate 18 of 100 and 300 form one group with totalamt 400. A voucher that
                        // mixes VchTypes at one rate gives one group per VchType, each with its
                        // own total.
                        rs = new ADODB.Recordset();

                        Value3 = "select v12,sum(v11) as totalamt,VchType from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 1 group by v12,VchType";
                        j = 1;
                        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                        while (!rs.EOF)
                        {
                            // The amounts restart at zero for each rate group, so a rate with no
                            // sundry of a given nature updates its lines with zero for that
                            // amount.
                            TaxAmt = 0;
                            IGSTAmt = 0;
                            SGSTAmt = 0;
                            CGSTAmt = 0;
                            // Tax sundry lines are tied to a rate through v7 equal to the item
                            // lines' v12; a local type's CGST and SGST lines through half of it.
                            Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("Select * from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 2 and v7 = ", rs.Fields["v12"].Value), " order by srno"));
                            j = 1;
                            // Region 0 takes the parameterised KP_Query path with the halved rate.
                            // Any other Region runs the concatenated text in Value3, which matches
                            // the rate as stored.
                            rs4 = STypes.Region == 0 ? GlobalConstant.KP_Query("Select * from Tran2 where vchcode = ? and trantype = 2 and v7 = ? order by srno", 1, Vchcode, GlobalConstant.KP_DoubleValue(Conversions.ToString(rs.Fields["v12"].Value), 0) / 2) : GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                            while (!rs4.EOF)
                            {
                                // A sundry line with no account ends the method before this rate's
                                // lines are updated. Rows of this rate and of later rates keep the
                                // zero amounts from the first pass.
                                if (Information.IsDBNull(rs4.Fields["mastercode1"].Value))
                                {
                                    Message = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + "";
                                    genratetxtfile(ref Message);
                                    frm1 = new frmMsgYesNo();
                                    GlobalConstant.YesNoClick = 0;
                                    frm1.MsgImg.Image = My.Resources.Resources.AutoNo;
                                    frm1.lblTitle.Text = "Invalid Account";
                                    frm1.lblMsg.Text = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                    frm1.ShowDialog();
                                    frm1.Dispose();
                                    if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                    {
                                        StopRegenarateProcess = true;
                                        return;
                                    }
                                    else
                                    {
                                        return;
                                    }
                                }
                                // The sundry's master supplies its Nature, which decides which
                                // accumulator the line's v3 goes into.
                                udtMST = MasterConfig.LoadBSundryMaster(Conversions.ToLong(rs4.Fields["mastercode1"].Value));
                                // When several sundries of one nature share the rate, only the
                                // last one counts, because each assignment overwrites the previous
                                // value. The totals start from zero for each rate, so a rate
                                // with no sundry of that nature keeps zero.
                                if (udtMST.Nature == GlobalConstant.BSNature_SGST)
                                    SGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                else if (udtMST.Nature == GlobalConstant.BSNature_CGST)
                                    CGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                else if (udtMST.Nature == GlobalConstant.BSNature_IGST)
                                    IGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                // TaxAmt takes v6 of the last sundry at this rate whose nature is
                                // IGST, CGST, SGST or additional cess on GST. Sundries of other
                                // natures leave it unchanged.
                                if (udtMST.Nature == GlobalConstant.BSNature_IGST | udtMST.Nature == GlobalConstant.BSNature_CGST | udtMST.Nature == GlobalConstant.BSNature_SGST | udtMST.Nature == GlobalConstant.BSNature_AddCessonGST | udtMST.Nature == GlobalConstant.BSNature_AddCessonGST)
                                    TaxAmt = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs4.Fields["v6"].Value, 1)), 0);
                                rs4.MoveNext();
                            }

                            rs6 = new ADODB.Recordset();
                            // Item lines of this rate. The GSTSummary row of each, found through
                            // SrNo, gets the rate's amounts in proportion to its v11.
                            Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("Select *,(select v10 from master1 where code = tran2.v80 ) as partyState from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 1 and v12 = ", rs.Fields["v12"].Value), " order by srno "));
                            j = 1;
                            rs6 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                            while (!rs6.EOF)
                            {
                                // The sign is chosen by the group's VchType: 9 or 10 negate each
                                // share, and other values keep it. Only Region 0 or 1 leads to an
                                // update. Any other Region leaves the first-pass rows as inserted.
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs.Fields["VchType"].Value, 10, false))))
                                {
                                    if (STypes.TaxType == 1 & STypes.Region == 0)
                                    {
                                        // Local split for VchType 9 or 10. Each amount is the
                                        // rate's total divided by the group's totalamt, times the
                                        // line's v11, then negated. A CGST sundry v3 of 36,
                                        // totalamt 400 and a line v11 of 100 give CGSTAmt -9. The
                                        // database computes SurchargeAmt and ACessAmt from the
                                        // row's own Surcharge, ActualAmt, ACessRate and
                                        // ItmMainQty, each times -1.
                                        Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set  CGSTAmt = ", Operators.MultiplyObject(Operators.MultiplyObject(Operators.DivideObject(CGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value), -1)), " , SGSTAmt = "), Operators.MultiplyObject(Operators.MultiplyObject(Operators.DivideObject(SGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value), -1)), " , TaxAmt = "), Operators.MultiplyObject(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value), -1)), " , SurchargeAmt = Surcharge/100 * ActualAmt * -1, ACessAmt = ACessRate * ItmMainQty * -1  where vchcode = "), Vchcode), " and SrNo = "), rs6.Fields["SrNo"].Value));
                                        j = 1;
                                        i = 0;
                                        BS = "";
                                        GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                    }
                                    else if (STypes.TaxType == 1 & STypes.Region == 1)
                                    {
                                        // Inter-state split for VchType 9 or 10: only IGSTAmt and
                                        // TaxAmt are shared out, and CGSTAmt and SGSTAmt keep the
                                        // zeros of the insert. An IGST total of 72 over a totalamt
                                        // of 400 gives a line of v11 100 an IGSTAmt of -18.
                                        Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set  IGSTAmt = ", Operators.MultiplyObject(Operators.MultiplyObject(Operators.DivideObject(IGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value), -1)), " , TaxAmt = "), Operators.MultiplyObject(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value), -1)), " , SurchargeAmt = Surcharge / 100 * ActualAmt * -1, ACessAmt = ACessRate * ItmMainQty * -1 where vchcode = "), Vchcode), "  and SrNo = "), rs6.Fields["SrNo"].Value));
                                        j = 1;
                                        i = 0;
                                        BS = "";
                                        GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                    }
                                }
                                else if (STypes.TaxType == 1 & STypes.Region == 0)
                                {
                                    // Local split for other VchTypes, without a sign change. SGST
                                    // 36 over a totalamt of 400 gives a line of 100 an SGSTAmt of
                                    // 9. SurchargeAmt is Surcharge / 100 * ActualAmt, so a rate of
                                    // 1 on 100 gives 1. ACessAmt is ACessRate * ItmMainQty, so 2
                                    // per unit on 5 units gives 10.
                                    Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set  CGSTAmt = ", Operators.MultiplyObject(Operators.DivideObject(CGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value)), " , SGSTAmt = "), Operators.MultiplyObject(Operators.DivideObject(SGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value)), " , TaxAmt = "), Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value)), " , SurchargeAmt = Surcharge/100 * ActualAmt , ACessAmt = ACessRate * ItmMainQty  where vchcode = "), Vchcode), " and SrNo = "), rs6.Fields["SrNo"].Value));
                                    j = 1;
                                    i = 0;
                                    BS = "";
                                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                }
                                else if (STypes.TaxType == 1 & STypes.Region == 1)
                                {
                                    // Inter-state split for other VchTypes. IGSTAmt and TaxAmt
                                    // become the line's share of the rate totals, and the
                                    // surcharge and cess amounts use the same row formulas as the
                                    // local case.
                                    Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set  IGSTAmt = ", Operators.MultiplyObject(Operators.DivideObject(IGSTAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value)), " , TaxAmt = "), Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs.Fields["totalamt"].Value), rs6.Fields["v11"].Value)), " , SurchargeAmt = Surcharge / 100 * ActualAmt , ACessAmt = ACessRate * ItmMainQty where vchcode = "), Vchcode), "  and SrNo = "), rs6.Fields["SrNo"].Value));
                                    j = 1;
                                    i = 0;
                                    BS = "";
                                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                }
                                rs6.MoveNext();
                            }

                            // Moves to the next rate group once all its lines are updated. Groups
                            // are independent, so a line's row is updated only by the group that
                            // holds its rate and VchType.
                            rs.MoveNext();
                        }
                    }
                }
                else if (STypes.TaxType == 0)
                {
                    // TaxType 0 rebuilds the rows in one pass. Each row is inserted and then
                    // updated with its shares before the next item line is read, so the shares
                    // depend only on rs5's voucher-wide totals.
                    Value3 = "Delete  from GSTSummary where vchcode = " + Conversions.ToString(Vchcode);
                    j = 1;
                    i = 0;
                    BS = "";
                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                    // Same gate as the TaxType 1 branch: rows are rebuilt only when the first item
                    // line's VchType is 9, 3, 2 or 10.
                    if (!Conversions.ToBoolean(Operators.AndObject(Operators.AndObject(Operators.AndObject(Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 3, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 2, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 10, false))))
                    {
                        while (!rs3.EOF)
                        {
                            // Header columns come from the item line as in the TaxType 1 branch.
                            // The date again passes through KP_DateQry, and the field is written
                            // back with the converted value.
                            oGSTData2 = new List<MasterStuctures.Galaxy>();
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchCode", Conversions.ToString(rs3.Fields["VchCode"].Value)));
                            F = rs3.Fields["dated"];
                            VchDate = Conversions.ToDate(F.Value);
                            DatedValue = MasterStuctures.KP_DateQry(ref VchDate, 0);
                            F.Value = VchDate;
                            oGSTData2.Add(new MasterStuctures.Galaxy("Dated", DatedValue));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SeriesCode", Conversions.ToString(rs3.Fields["SeriesCode"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchType", Conversions.ToString(rs3.Fields["VchType"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("RecType", Conversions.ToString(rs3.Fields["RecType"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SrNo", Conversions.ToString(rs3.Fields["SrNo"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchNo", MasterStuctures.KP_StringValue(Conversions.ToString(rs3.Fields["VchNo"].Value))));
                            long PP = Conversions.ToLong(rs3.Fields["MasterCode1"].Value);
                            QryString = "";
                            caltax = false;
                            Account = 0;
                            SubAccount = 9;
                            LocalTemp_BillSundryAmtCode = DateTime.MinValue;
                            j = 0;
                            ForceSubAcc = false;
                            SubAccCode = 0;
                            Autoraterepeat = false;
                            Calmrpdwn = false;
                            PT = 201;
                            Title = "";
                            Value3 = "";
                            Message = "";
                            Trn4 = 1;
                            // The item load gets its by-ref flags in the same positions as the
                            // other branches, through caltax, Autoraterepeat and Calmrpdwn. These
                            // are reset for every line.
                            iMaster2 = NewMasterService.LoadItemInfo_Vch(PP, ref QryString, ref caltax, ref Account, ref SubAccount, ref LocalTemp_BillSundryAmtCode, ref j, ref ForceSubAcc, ref SubAccCode, ref Autoraterepeat, ref Calmrpdwn, ref PT, ref Title, ref Value3, ref Message, ref Trn4);
                            oGSTData2.Add(new MasterStuctures.Galaxy("ItemCode", Conversions.ToString(iMaster2.MasterCode)));
                            // A missing item master or party state ends the method here. In this
                            // branch the rows inserted for earlier lines have already been given
                            // their shares.
                            if (iMaster2.MasterCode == 0)
                            {
                                Message = "Item Master Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                frm2 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                frm2.MsgImg.Image = My.Resources.Resources.AutoNo;
                                frm2.lblTitle.Text = "Invalid Account";
                                frm2.lblMsg.Text = "Item Master Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                frm2.ShowDialog();
                                frm2.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }
                            else if (Information.IsDBNull(rs3.Fields["partyState"].Value))
                            {
                                Message = "Party Account Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                Frm3 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                Frm3.MsgImg.Image = My.Resources.Resources.AutoNo;
                                Frm3.lblTitle.Text = "Invalid Account";
                                Frm3.lblMsg.Text = "Party Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                Frm3.ShowDialog();
                                Frm3.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }

                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxCat", Conversions.ToString(iMaster2.TaxCategory)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("HSNCode", MasterStuctures.KP_StringValue(iMaster2.HSNCodeGST)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SENo", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("STPTCode", Conversions.ToString(STypes.MasterCode)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxOnMrp", Conversions.ToString(0)));
                            // ActualAmt and the quantities are signed as in the first branch:
                            // VchType 9 or 10 negate v11, and 2 or 3 keep it.
                            if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                            {
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                            }
                            else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                            {
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v11"].Value), 0))));
                            }

                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyCode", Conversions.ToString(rs3.Fields["V80"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyState", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyStateCode", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("LocalInterstate", Conversions.ToString(STypes.Region)));
                            // Within this branch TaxType is 0, so ZeroTaxType is 4 for every row.
                            if (STypes.TaxType == 0)
                                oGSTData2.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(4)));
                            else if (STypes.TaxType == 2 | STypes.TaxType == 1)
                                oGSTData2.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(rs3.Fields["v55"].Value)));

                            oGSTData2.Add(new MasterStuctures.Galaxy("CompState", Conversions.ToString(0)));
                            StateLookupCode = 0;
                            oGSTData2.Add(new MasterStuctures.Galaxy("CompStateCode", Conversions.ToString(GlobalConstant.C_MS.MasterName2Code(CompStateName, 56, ref StateLookupCode))));
                            oGSTData2.Add(new MasterStuctures.Galaxy("GSTRepBasis", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TypeOfDealear", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("RefNo", Conversions.ToString(0)));
                            // The rates written here come from the line's v12, v13 and v14. For
                            // Region 0 and 1, the update after the insert replaces them with the
                            // sales type's CGST, SGST or IGST settings.
                            if (STypes.Region == 1)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0);
                                oGSTData2.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(0)));
                            }
                            else if (STypes.Region == 0)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.AddObject(rs3.Fields["v13"].Value, rs3.Fields["v14"].Value)), 0);
                                oGSTData2.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v13"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v14"].Value), 0))));
                            }

                            if (STypes.TaxType == 2 && !STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v45"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v45"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v61"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v61"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 0 && (STypes.Region == 0 | STypes.Region == 1))
                            {
                                TaxAmt = 0;
                                SurChargeAmt = 0;
                                ACessAmt = 0;
                                IGSTAmt = 0;
                                SGSTAmt = 0;
                                CGSTAmt = 0;
                                Value3 = "Select * from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 2  order by srno ";
                                j = 1;
                                rs4 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                                while (!rs4.EOF)
                                {
                                    // A sundry without an account ends the method before this
                                    // line's row is inserted. Earlier lines' rows stay with their
                                    // updated shares.
                                    if (Information.IsDBNull(rs4.Fields["mastercode1"].Value))
                                    {
                                        Message = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + "";
                                        genratetxtfile(ref Message);
                                        frm4 = new frmMsgYesNo();
                                        GlobalConstant.YesNoClick = 0;
                                        frm4.MsgImg.Image = My.Resources.Resources.AutoNo;
                                        frm4.lblTitle.Text = "Invalid Account";
                                        frm4.lblMsg.Text = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                        frm4.ShowDialog();
                                        frm4.Dispose();
                                        if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                        {
                                            StopRegenarateProcess = true;
                                            return;
                                        }
                                        else
                                        {
                                            return;
                                        }
                                    }

                                    udTMST = MasterConfig.LoadBSundryMaster(Conversions.ToLong(rs4.Fields["mastercode1"].Value));
                                    // Besides the three GST natures, cess on GST goes to
                                    // SurChargeAmt and additional cess on GST goes to ACessAmt.
                                    // Sundries of any other nature are skipped.
                                    if (udTMST.Nature == GlobalConstant.BSNature_SGST)
                                        SGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_CGST)
                                        CGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_IGST)
                                        IGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_CessonGST)
                                        SurChargeAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_AddCessonGST)
                                        ACessAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    // TaxAmt takes v6 of the last IGST, CGST or SGST sundry. It is
                                    // negated when the item line's VchType is 9 or 10 and kept for
                                    // 2 or 3. For any other VchType it stays 0.
                                    if (Conversions.ToBoolean(Operators.AndObject(udTMST.Nature == GlobalConstant.BSNature_IGST | udTMST.Nature == GlobalConstant.BSNature_CGST | udTMST.Nature == GlobalConstant.BSNature_SGST, Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false)))))
                                        TaxAmt = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs4.Fields["v6"].Value, -1)), 0);
                                    else if (Conversions.ToBoolean(Operators.AndObject(udTMST.Nature == GlobalConstant.BSNature_IGST | udTMST.Nature == GlobalConstant.BSNature_CGST | udTMST.Nature == GlobalConstant.BSNature_SGST, Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false)))))
                                        TaxAmt = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs4.Fields["v6"].Value, 1)), 0);
                                    rs4.MoveNext();
                                }
                                // Whole-voucher figures go into the insert. TaxAmt is already a
                                // share, TaxAmt / TotalAmt * v11, so 72 over 400 gives a line of
                                // 100 the value 18, carrying the sign set above. IGST, CGST, SGST,
                                // surcharge and cess amounts are the voucher totals, negated for
                                // VchType 9 or 10.
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt * -1)));
                                    // The GST totals are negated in place so that the update after
                                    // the insert spreads the signed figures. SurChargeAmt and
                                    // ACessAmt are not negated here, so the cess share below uses
                                    // the value as read.
                                    IGSTAmt *= -1;
                                    CGSTAmt *= -1;
                                    SGSTAmt *= -1;
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt)));
                                }
                            }
                            else
                            {
                                // Region other than 0 or 1: TaxAmt is the line's v11, negated for
                                // VchType 9 or 10, and the GST amounts are 0. No update follows
                                // the insert.
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                                else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, 1)), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(0)));
                                if (STypes.TaxType == 1 && !STypes.TaxInclu)
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                            }
                            oGSTData2.Add(new MasterStuctures.Galaxy("CM1", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("CM2", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("CM3", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxationType", Conversions.ToString(STypes.TaxType)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TransactionType", Conversions.ToString(STypes.TypeTrans)));
                            QryString = "";
                            // Same two-pass insert as the first branch, built from oGSTData2.
                            QryString = QryString + "Insert into  GSTSummary (";
                            Trn5 = 0;
                            for (i = Trn5; i <= oGSTData2.Count - 1; ++i)
                            {
                                tInputValuesDetail3 = oGSTData2[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail3.ColumnName;
                                tInputValuesDetail3 = null;
                            }
                            QryString = QryString + ") values (";
                            i = 0;
                            Trn6 = 0;
                            for (i = Trn6; i <= oGSTData2.Count - 1; ++i)
                            {
                                tInputValuesDetail4 = oGSTData2[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail4.ColumnValue;
                                tInputValuesDetail4 = null;
                            }
                            QryString = QryString + " )";
                            j = 1;
                            i = 0;
                            Value3 = "";
                            GlobalConstant.C_EQ.RunSqlQueryExecute(ref QryString, ref j, ref i, ref Value3);
                            // The update right after the insert replaces the rates with the sales
                            // type's settings. TaxRate of a local type is its CGST + SGST (the
                            // inter-state branch below takes IGST). Central and state become shares
                            // of the voucher totals in rs5.
                            if (STypes.TaxType == 0 & STypes.Region == 0)
                            {
                                // Local sales type. TaxRate is set from the sales type, and each
                                // amount becomes the line's share of the voucher total. CGST 9 and
                                // SGST 9 give TaxRate 18, and a CGST total of 36 over a TotalAmt
                                // of 400 gives a line of v11 100 a CGSTAmt of 9. TaxAmt is
                                // recomputed the same way, overwriting the value inserted.
                                Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set TaxRate = " + Conversions.ToString(STypes.CGST + STypes.SGST) + " , CGSTPer = " + Conversions.ToString(STypes.CGST) + " , SGSTPer = " + Conversions.ToString(STypes.SGST) + " , CGSTAmt = ", Operators.MultiplyObject(Operators.DivideObject(CGSTAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value)), " , SGSTAmt = "), Operators.MultiplyObject(Operators.DivideObject(SGSTAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value)), " , TaxAmt = "), Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value)), "   where vchcode = "), Vchcode), " and SrNo = "), rs3.Fields["SrNo"].Value));
                                j = 1;
                                i = 0;
                                BS = "";
                                GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set Surcharge = " + Conversions.ToString(STypes.Cess) + " , SurchargeAmt = TaxAmt * " + Conversions.ToString(STypes.Cess / 100d) + " , ACessRate = " + Conversions.ToString(STypes.AdCess) + " , ACessAmt = ", Operators.DivideObject(ACessAmt, rs5.Fields["TotalMQty"].Value)), " * ItmMainQty  where vchcode = "), Vchcode), " and SrNo = "), rs3.Fields["SrNo"].Value));
                                j = 1;
                                i = 0;
                                BS = "";
                                GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                            }
                            else if (STypes.TaxType == 0 & STypes.Region == 1)
                            {
                                // Inter-state sales type: TaxRate and IGSTPer take STypes.IGST,
                                // and IGSTAmt and TaxAmt become the line's shares of the voucher
                                // totals. The CGST and SGST columns keep the values inserted.
                                Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set TaxRate = " + Conversions.ToString(STypes.IGST) + " , IGSTPer = " + Conversions.ToString(STypes.IGST) + " , IGSTAmt = ", Operators.MultiplyObject(Operators.DivideObject(IGSTAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value)), " , TaxAmt = "), Operators.MultiplyObject(Operators.DivideObject(TaxAmt, rs5.Fields["totalamt"].Value), rs3.Fields["v11"].Value)), "  where vchcode = "), Vchcode), "  and SrNo = "), rs3.Fields["SrNo"].Value));
                                j = 1;
                                i = 0;
                                BS = "";
                                GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                                // Same cess update as the local case. It again follows the TaxAmt
                                // update, so SurchargeAmt is based on the share.
                                Value3 = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject("UPDATE GSTSummary set Surcharge = " + Conversions.ToString(STypes.Cess) + " , SurchargeAmt = TaxAmt * " + Conversions.ToString(STypes.Cess / 100d) + " , ACessRate = " + Conversions.ToString(STypes.AdCess) + " , ACessAmt = ", Operators.DivideObject(ACessAmt, rs5.Fields["TotalMQty"].Value)), " * ItmMainQty where vchcode = "), Vchcode), "  and SrNo = "), rs3.Fields["SrNo"].Value));
                                j = 1;
                                i = 0;
                                BS = "";
                                GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                            }
                            // Moves to the next item line once its row is inserted and, for Region
                            // 0 or 1, updated.
                            rs3.MoveNext();
                        }
                    }
                }
                else if (STypes.TaxType == 2)
                {
                    // TaxType 2 rebuilds the rows from each line's own tax columns. No sundry is
                    // read and no update follows, so what is inserted is final.
                    Value3 = "Delete  from GSTSummary where vchcode = " + Conversions.ToString(Vchcode);
                    j = 1;
                    i = 0;
                    BS = "";
                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                    // Same gate as the other branches: only a first item line of VchType 9, 3, 2
                    // or 10 leads to inserts.
                    if (!Conversions.ToBoolean(Operators.AndObject(Operators.AndObject(Operators.AndObject(Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 3, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 2, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 10, false))))
                    {
                        while (!rs3.EOF)
                        {
                            oGSTData2 = new List<MasterStuctures.Galaxy>();
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchCode", Conversions.ToString(rs3.Fields["VchCode"].Value)));
                            F = rs3.Fields["dated"];
                            VchDate = Conversions.ToDate(F.Value);
                            DatedValue = MasterStuctures.KP_DateQry(ref VchDate, 0);
                            F.Value = VchDate;
                            oGSTData2.Add(new MasterStuctures.Galaxy("Dated", DatedValue));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SeriesCode", Conversions.ToString(rs3.Fields["SeriesCode"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchType", Conversions.ToString(rs3.Fields["VchType"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("RecType", Conversions.ToString(rs3.Fields["RecType"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SrNo", Conversions.ToString(rs3.Fields["SrNo"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("VchNo", MasterStuctures.KP_StringValue(Conversions.ToString(rs3.Fields["VchNo"].Value))));
                            // The item line's MasterCode1 is the item to load. The by-ref
                            // arguments are reset for every line as in the other branches.
                            long PP = Conversions.ToLong(rs3.Fields["MasterCode1"].Value);
                            QryString = "";
                            rschangable = false;
                            Account = 0;
                            SubAccount = 9;
                            LocalTemp_BillSundryAmtCode = DateTime.MinValue;
                            j = 0;
                            ForceSubAcc = false;
                            SubAccCode = 0;
                            Billisering = false;
                            Batchisering = false;
                            PT = 201;
                            Title = "";
                            Value3 = "";
                            BS = "";
                            Trn7 = 1;
                            iMaster2 = NewMasterService.LoadItemInfo_Vch(PP, ref QryString, ref rschangable, ref Account, ref SubAccount, ref LocalTemp_BillSundryAmtCode, ref j, ref ForceSubAcc, ref SubAccCode, ref Billisering, ref Batchisering, ref PT, ref Title, ref Value3, ref BS, ref Trn7);
                            oGSTData2.Add(new MasterStuctures.Galaxy("ItemCode", Conversions.ToString(iMaster2.MasterCode)));
                            // A missing item master or party state ends the method. Rows inserted
                            // for earlier lines are already complete.
                            if (iMaster2.MasterCode == 0)
                            {
                                Message = "Item Master Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                frm5 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                frm5.MsgImg.Image = My.Resources.Resources.AutoNo;
                                frm5.lblTitle.Text = "Invalid Account";
                                frm5.lblMsg.Text = "Item Master Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                frm5.ShowDialog();
                                frm5.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }
                            else if (Information.IsDBNull(rs3.Fields["partyState"].Value))
                            {
                                Message = "Party Account Missing VchNo : " + RegenrateErrorString + "";
                                genratetxtfile(ref Message);
                                frm6 = new frmMsgYesNo();
                                GlobalConstant.YesNoClick = 0;
                                frm6.MsgImg.Image = My.Resources.Resources.AutoNo;
                                frm6.lblTitle.Text = "Invalid Account";
                                frm6.lblMsg.Text = "Party Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                frm6.ShowDialog();
                                frm6.Dispose();
                                if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                {
                                    StopRegenarateProcess = true;
                                    return;
                                }
                                else
                                {
                                    return;
                                }
                            }
                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxCat", Conversions.ToString(iMaster2.TaxCategory)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("HSNCode", MasterStuctures.KP_StringValue(iMaster2.HSNCodeGST)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("SENo", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("STPTCode", Conversions.ToString(STypes.MasterCode)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxOnMrp", Conversions.ToString(0)));
                            // Only the quantities are added here. ActualAmt is added further down
                            // with the tax amounts, from the same source as TaxAmt.
                            if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                            {
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                            }
                            else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                            {
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmMainQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V145"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmAltQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V146"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("ItmSubQty", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["V147"].Value), 0))));
                            }

                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyCode", Conversions.ToString(rs3.Fields["V80"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyState", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("PartyStateCode", Conversions.ToString(rs3.Fields["partyState"].Value)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("LocalInterstate", Conversions.ToString(STypes.Region)));
                            // Within this branch TaxType is 2, so ZeroTaxType is the line's v55.
                            if (STypes.TaxType == 0)
                                oGSTData2.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(4)));
                            else if (STypes.TaxType == 2 | STypes.TaxType == 1)
                                oGSTData2.Add(new MasterStuctures.Galaxy("ZeroTaxType", Conversions.ToString(rs3.Fields["v55"].Value)));

                            oGSTData2.Add(new MasterStuctures.Galaxy("CompState", Conversions.ToString(0)));
                            StateLookupCode = 0;
                            oGSTData2.Add(new MasterStuctures.Galaxy("CompStateCode", Conversions.ToString(GlobalConstant.C_MS.MasterName2Code(CompStateName, 56, ref StateLookupCode))));
                            oGSTData2.Add(new MasterStuctures.Galaxy("GSTRepBasis", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TypeOfDealear", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("RefNo", Conversions.ToString(0)));
                            // The rates come from the line's v12, v13 and v14 as in the other
                            // branches. Nothing replaces them later in this branch.
                            if (STypes.Region == 1)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0);
                                oGSTData2.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v12"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(0)));
                            }
                            else if (STypes.Region == 0)
                            {
                                flat = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.AddObject(rs3.Fields["v13"].Value, rs3.Fields["v14"].Value)), 0);
                                oGSTData2.Add(new MasterStuctures.Galaxy("TaxRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(flat), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTPer", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v13"].Value), 0))));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTPer", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v14"].Value), 0))));
                            }

                            // The MRP checks come first, so a line matching an MRP mode never
                            // reaches the plain v45 or v61 cases. In mode 0, TaxAmt and ActualAmt
                            // are v56 minus the line's v49, v50, v51, v58 and v60. A v56 of 118
                            // with 9 in v50 and 9 in v51 and nothing else gives 100.
                            if (STypes.TaxType == 2 && !STypes.TaxInclu && STypes.CalMRP && STypes.TaxMRPMode == 0)
                            {
                                // For VchType 9 or 10 the amounts are negated and the rates
                                // Surcharge and ACessRate are kept as stored. Other VchTypes keep
                                // every sign.
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value)), -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value)), -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value))), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value))), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && STypes.TaxInclu && STypes.CalMRP && STypes.TaxMRPMode == 0)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value)), -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value)), -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value))), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.SubtractObject(rs3.Fields["v56"].Value, Operators.AddObject(Operators.AddObject(Operators.AddObject(Operators.AddObject(rs3.Fields["v49"].Value, rs3.Fields["v50"].Value), rs3.Fields["v51"].Value), rs3.Fields["v58"].Value), rs3.Fields["v60"].Value))), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && !STypes.TaxInclu && STypes.CalMRP && STypes.TaxMRPMode == 1)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v56"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v56"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v56"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v56"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && !STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v45"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v45"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v45"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v45"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && STypes.TaxInclu && STypes.CalMRP && STypes.TaxMRPMode == 1)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v56"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v56"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v56"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v56"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 2 && STypes.TaxInclu)
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v61"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v61"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v49"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v50"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v51"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v57"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v58"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v59"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v60"].Value, -1)), 0))));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v61"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v61"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v49"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v50"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v51"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v58"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v60"].Value), 0))));
                                }
                            }
                            else if (STypes.TaxType == 0 && (STypes.Region == 0 | STypes.Region == 1))
                            {
                                TaxAmt = 0;
                                SurChargeAmt = 0;
                                ACessAmt = 0;
                                IGSTAmt = 0;
                                SGSTAmt = 0;
                                CGSTAmt = 0;
                                Value3 = "Select * from Tran2 where vchcode = " + Conversions.ToString(Vchcode) + " and trantype = 2  order by srno ";
                                j = 1;
                                rs4 = GlobalConstant.C_EQ.RunSqlQueryReturn(ref Value3, ref j);
                                while (!rs4.EOF)
                                {
                                    if (Information.IsDBNull(rs4.Fields["mastercode1"].Value))
                                    {
                                        Message = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + "";
                                        genratetxtfile(ref Message);
                                        frm7 = new frmMsgYesNo();
                                        GlobalConstant.YesNoClick = 0;
                                        frm7.MsgImg.Image = My.Resources.Resources.AutoNo;
                                        frm7.lblTitle.Text = "Invalid Account";
                                        frm7.lblMsg.Text = "Bill Sundry Account Missing VchNo : " + RegenrateErrorString + " Do you want to Continue ?";
                                        frm7.ShowDialog();
                                        frm7.Dispose();
                                        if (GlobalConstant.YesNoClick == 0 || GlobalConstant.YesNoClick == 27)
                                        {
                                            StopRegenarateProcess = true;
                                            return;
                                        }
                                        else
                                        {
                                            return;
                                        }
                                    }

                                    udTMST = MasterConfig.LoadBSundryMaster(Conversions.ToLong(rs4.Fields["mastercode1"].Value));
                                    if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                        TaxAmt = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0);
                                    else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                                        TaxAmt = GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, 1)), 0);

                                    if (udTMST.Nature == GlobalConstant.BSNature_SGST)
                                        SGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_CGST)
                                        CGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    else if (udTMST.Nature == GlobalConstant.BSNature_IGST)
                                        IGSTAmt = Conversions.ToDouble(rs4.Fields["v3"].Value);
                                    rs4.MoveNext();
                                }
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(TaxAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(TaxAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt * -1)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt * -1)));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(TaxAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(TaxAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(IGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(CGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(SGSTAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(SurChargeAmt)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(ACessAmt)));
                                }
                            }
                            else
                            {
                                if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 10, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, -1)), 0))));
                                }
                                else if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 2, false), Operators.CompareObjectEqual(rs3.Fields["VchType"].Value, 3, false))))
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("TaxAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, 1)), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ActualAmt", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(Operators.MultiplyObject(rs3.Fields["v11"].Value, 1)), 0))));
                                }
                                oGSTData2.Add(new MasterStuctures.Galaxy("IGSTAmt", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("CGSTAmt", Conversions.ToString(0)));
                                oGSTData2.Add(new MasterStuctures.Galaxy("SGSTAmt", Conversions.ToString(0)));
                                if (STypes.TaxType == 1 && !STypes.TaxInclu)
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v57"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(GlobalConstant.KP_DoubleValue(Conversions.ToString(rs3.Fields["v59"].Value), 0))));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                                else
                                {
                                    oGSTData2.Add(new MasterStuctures.Galaxy("Surcharge", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("SurchargeAmt", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessRate", Conversions.ToString(0)));
                                    oGSTData2.Add(new MasterStuctures.Galaxy("ACessAmt", Conversions.ToString(0)));
                                }
                            }

                            oGSTData2.Add(new MasterStuctures.Galaxy("CM1", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("CM2", Conversions.ToString(0)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("CM3", Conversions.ToString(0)));
                            // TaxationType records the sales type's TaxType, and TransactionType
                            // records STypes.TypeTrans.
                            oGSTData2.Add(new MasterStuctures.Galaxy("TaxationType", Conversions.ToString(STypes.TaxType)));
                            oGSTData2.Add(new MasterStuctures.Galaxy("TransactionType", Conversions.ToString(STypes.TypeTrans)));
                            QryString = "";
                            // Same two-pass insert as the other branches, over the pairs gathered
                            // for this line.
                            QryString = QryString + "Insert into  GSTSummary (";
                            Trn8 = 0;
                            for (i = Trn8; i <= oGSTData2.Count - 1; ++i)
                            {
                                tInputValuesDetail5 = oGSTData2[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail5.ColumnName;
                                tInputValuesDetail5 = null;
                            }
                            QryString = QryString + ") values (";
                            i = 0;
                            Trn9 = 0;
                            for (i = Trn9; i <= oGSTData2.Count - 1; ++i)
                            {
                                tInputValuesDetail6 = oGSTData2[i];
                                if (i > 0)
                                    QryString = QryString + ",";
                                QryString = QryString + tInputValuesDetail6.ColumnValue;
                                tInputValuesDetail6 = null;
                            }
                            QryString = QryString + " )";
                            j = 1;
                            i = 0;
                            Value3 = "";
                            // Executes the insert. In this branch no update touches the row
                            // afterwards.
                            GlobalConstant.C_EQ.RunSqlQueryExecute(ref QryString, ref j, ref i, ref Value3);
                            rs3.MoveNext();
                        }
                    }
                }
                else if (Conversions.ToBoolean(Operators.AndObject(Operators.AndObject(Operators.AndObject(Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 9, false), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 3, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 2, false)), Operators.CompareObjectNotEqual(rs3.Fields["VchType"].Value, 10, false))))
                {
                    Value3 = "Delete  from GSTSummary where vchcode = " + Conversions.ToString(Vchcode);
                    j = 1;
                    i = 0;
                    BS = "";
                    GlobalConstant.C_EQ.RunSqlQueryExecute(ref Value3, ref j, ref i, ref BS);
                }
            }
        }
    }
}
