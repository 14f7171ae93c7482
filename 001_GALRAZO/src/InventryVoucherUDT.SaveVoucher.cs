using System;
using System.Reflection;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace GALRAZO
{
	public partial class InventryVoucherUDT
	{
		// Tran2 item line columns and the GridInfo fields they hold, the layout the voucher loaders
		// read back (Mastercode1 the item, Mastercode2 the material centre, V1 the main quantity ...).
		private const string Tran2ItemLayout =
			"SeriesCode=SeriesCode,SrNo=SrNo,VchType=VchType,Dated=VchDate,Vchno=Vchno,Mastercode1=ItemCode,Mastercode2=MatCentCode," +
			"V1=MainQty,V2=ListPriceMU,V3=AmtBeforeTax,V4=MainUnit,V5=AltQty,V6=ListPriceAU,V7=AltUnit,V8=SubQty,V9=ListPriceSU,V10=SubUnit," +
			"V11=NetAmt,V12=IGSTPer,V13=CGSTPer,V14=SGSTPer,V15=IGSTAmt,V16=CGSTAmt,V17=SGSTAmt,V20=AccPostName,V21=ListPriceAllUnit," +
			"V22=Discount1,V23=Discount2,V24=Discount3,V25=Discount4,V26=Discount5,V27=Markup1,V28=Markup2,V29=Markup3,V30=Markup4,V31=Markup5," +
			"V32=TotalMarkup,V33=DisAmt1,V34=DisAmt2,V35=DisAmt3,V36=DisAmt4,V37=DisAmt5,V38=Markamt1,V39=Markamt2,V40=Markamt3,V41=Markamt4," +
			"V42=Markamt5,V43=NetPriceAllUnit,V44=PerUnitSelection,V45=AmtBeforeTax,V46=GSTIGST,V47=GSTSGST,V48=GSTCGST,V49=GSTIGST_AMT," +
			"V50=GSTSGST_AMT,V51=GSTCGST_AMT,V52=NetPriceMU,V53=NetPriceAU,V54=NetPriceSU,V55=TaxType,V56=ItemMRP,V57=CessIGSTPer,V58=CessIGSTAmt," +
			"V59=ACessIGSTPer,V60=ACessIGSTAmt,V61=TaxAmt,V62=TotalDiscount,V63=AfterDiscount,V66=FreeMU,V67=ConFAU,V68=ConFTypeAU,V69=FreeAU," +
			"V70=ConFSU,V71=ConFTypeSU,V72=FreeSU,V73=RatePerUnit,V82=ItemDisStrature,V83=ItemMarkStrature,V84=Saleman1,V85=Saleman2,V86=Saleman3," +
			"V87=SalemanMode1,V88=SalemanMode2,V89=SalemanMode3,V90=SalemanPer1,V91=SalemanPer2,V92=SalemanPer3,V93=SalemanAmt1,V94=SalemanAmt2," +
			"V95=SalemanAmt3,V96=SpcSalemanApplied1,V97=SpcSalemanApplied2,V98=SpcSalemanApplied3,V99=AmtBeforTax_MultiCurr,V100=IGSTAmt_MultiCurr," +
			"V101=CessIGSTAmt_MultiCurr,V102=ACessIGSTAmt_MultiCurr,V103=CGSTAmt_MultiCurr,V104=SGSTAmt_MultiCurr,V105=TaxAmt_MultiCurr," +
			"V106=NetAmt_MultiCurr,V107=CurrencyCode,V108=CurrencyRate,V109=DiscountAccount1,V110=DiscountAccount2,V111=DiscountAccount3," +
			"V112=DiscountAccount4,V113=DiscountAccount5,V114=MarkupAccount1,V115=MarkupAccount2,V116=MarkupAccount3,V117=MarkupAccount4," +
			"V118=MarkupAccount5,V119=DiscountAmount1,V120=DiscountAmount2,V121=DiscountAmount3,V122=DiscountAmount4,V123=DiscountAmount5," +
			"V124=MarkupAmount1,V125=MarkupAmount2,V126=MarkupAmount3,V127=MarkupAmount4,V128=MarkupAmount5,V129=ItemOrginalTaxCategory_IGST," +
			"V130=ItemOrginalTaxCategory_CGST,V131=ItemOrginalTaxCategory_SGST,V132=AccPostTax_IGST,V133=AccPostTax_CGST,V134=AccPostTax_SGST," +
			"V135=ItemAfterBSundryAdjustment,V136=FreeQty,V137=FreeUnit,V138=IGSTAmt,V139=CGSTAmt,V140=SGSTAmt,V141=GrdTag_Unit,V142=NotionalPer," +
			"V143=NotionalCalculateOn,V144=NotionalAmt,V145=MainQtyPlusFreeQty,V146=AltQtyPlusFreeQty,V147=SubQtyPlusFreeQty,V148=GrdTag_RefGrp," +
			"V149=GrdTag_RefGrpCreditDays,V150=PartyCode,V151=ItemCostPriceBSundryAdjustment,V152=ItemMultiPriceLst," +
			"T1=Desc1,T2=Desc2,T3=Desc3,T4=Desc4,T5=Desc5,T6=Desc6,T7=Desc7,T8=Desc8,T9=Desc9,T10=Desc10,T11=Desc11,T12=Desc12,T13=Desc13," +
			"T14=Desc14,T15=Desc15,T16=Desc16,T17=Desc17,T18=Desc18,T19=Desc19,T20=Desc20,T21=AddFld1,T22=AddFld2,T23=AddFld3,T24=HSNCode," +
			"T25=ItemPriceCategory,T26=BCN,T27=Para1,T28=Para2,T29=Para3,T30=Para4,T31=Para5,T32=ItemAlias";

		// **Purpose            :Saves an inventory voucher: its Tran1 header (v1 party, v2 material
		//                       centre, v3 sale/purchase type, v23 currency, v25 price list, v38 second
		//                       party, v39 job card process) and its item lines as Tran2 rows
		//                       (TranType 1, v80 the party) and its bill sundries (SaveInvVoucherBSundry) and party's bill references (OpnInfo), and posts it to its accounts (SaveInvVoucherAccounts); a sale or purchase or their return gets its GSTSummary rows as House Keeping > Regenerate builds them, and where that stops (a question of it answered No) nothing is kept and 0 is given. VchCode 0 makes a new voucher; otherwise the voucher's
		//                       lines are replaced. Progress goes from 0 to 100. Gives the voucher code.
		//                       BooksFromRoman, and the two flags both callers pass as False, do not
		//                       change the save.
		public long SaveInvVoucher(TranSaleVchHeaderDetails vchData, long InventryVchtype, IProgress<int> Progress, long VchCode, string FormID, DateTime BooksFromRoman, bool Flag1, bool Flag2)
		{
			ADODB.Connection Conn = GlobalConntion.KP_DBFY_Conn;
			if (Conn.State == 0) Conn.Open();
			Progress?.Report(0);
			Conn.BeginTrans();
			try
			{
				VchCode = SaveInvVoucherRows(vchData, InventryVchtype, Progress, VchCode, FormID, Conn);
			}
			catch
			{
				Conn.RollbackTrans();
				throw;
			}
			if (VchCode == 0) Conn.RollbackTrans();
			else Conn.CommitTrans();
			Progress?.Report(100);
			return VchCode;
		}

		// SaveInvVoucher's rows, written in its transaction: the voucher code, 0 where the regenerate stopped.
		private long SaveInvVoucherRows(TranSaleVchHeaderDetails vchData, long InventryVchtype, IProgress<int> Progress, long VchCode, string FormID, ADODB.Connection Conn)
		{
			ADODB.Command Cmd = new ADODB.Command();
			Cmd.ActiveConnection = Conn;
			Cmd.CommandText = "Select * From Tran1 where vchcode = ?";
			Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, VchCode));
			ADODB.Recordset rs = new ADODB.Recordset();
			rs.Open(Cmd, null, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic);
			bool Added = rs.EOF;
			if (Added) rs.AddNew();
			object[,] Header =
			{
				{"vchtype", InventryVchtype}, {"seriescode", vchData.SeriesCode}, {"dated", vchData.VchDate}, {"VchNo", vchData.Vchno ?? ""},
				{"AutoVchNo", vchData.AutoVchNo}, {"amount", vchData.VchAmount}, {"Narration1", vchData.Narr1 ?? ""}, {"Narration2", vchData.Narr2 ?? ""},
				{"Cancelled", vchData.CancelVch ? -1 : 0}, {"RecType", vchData.Rectype}, {"AdjRecType", vchData.RectypeAdjustID},
				{"MatIssRecType", vchData.MatIssRecType}, {"ExternalVchCode", vchData.ExternalVchCode}, {"type", vchData.Type},
				{"ModificationTime", DateAndTime.Now}, {"t1", vchData.T1 ?? ""}, {"t3", vchData.T3 ?? ""}, {"v1", vchData.Party}, {"v2", vchData.MatCent},
				{"v3", vchData.SalePurType}, {"v23", vchData.CurrencyCode}, {"v25", vchData.ItemMultiPriceLst}, {"v38", vchData.Party2}, {"v39", vchData.JobCardProcess}
			};
			for (int i = 0; i <= Header.GetUpperBound(0); i++)
			{
				rs.Fields[Header[i, 0]].Value = Header[i, 1];
			}
			rs.Update();
			VchCode = GlobalConstant.KP_LongValue(Conversions.ToString(rs.Fields["vchcode"].Value));
			GlobalConstant.KP_CheckList(VchCode, Added ? 1 : 2, 2, vchData.UserName);
			SaveInvVoucherLines(vchData, InventryVchtype, VchCode, 1, vchData.GridInfo, Progress);
			if (InventryVchtype == GlobalConstant.PACKING_LIST) SaveInvVoucherPackRefs(vchData, InventryVchtype, VchCode);
			GlobalConstant.KP_Query("Update Tran2 set v80 = ? where vchcode = ? and TranType = 1", 1, vchData.Party, VchCode);
			SaveJobCardHeader(vchData, InventryVchtype, VchCode);
			SaveInvVoucherItemRef(vchData, InventryVchtype, VchCode, FormID);
			SaveInvVoucherTransport(vchData, InventryVchtype, VchCode, FormID);
			SaveInvVoucherBSundry(vchData, InventryVchtype, VchCode);
			SaveInvVoucherSettlement(vchData, VchCode);
			SaveInvVoucherAccounts(vchData, InventryVchtype, VchCode);
			AccountingVoucherUDT.SaveVchBillRefs(VchCode, vchData.VchDate, vchData.OpnInfo);
			InventryVchRegenrate Regenrate = new InventryVchRegenrate();
			if (Array.IndexOf(new long[] { GlobalConstant.PURCHASE, GlobalConstant.SALE_RETURN, GlobalConstant.SALE, GlobalConstant.PURCHASE_RETURN }, InventryVchtype) >= 0) Regenrate.Regenrate_SaleType(VchCode, vchData.SeriesCode, false, null, FormID, true);
			return Regenrate.StopRegenarateProcess ? 0 : VchCode;
		}
	}
}
