using System;

namespace GALRAZO
{
	public partial class MasterService
	{
		// The layout token a print format designer inserts for a print field: {Field,width,align}, at the width and
		// alignment of the designers' sample layouts (15 characters, left).
		public string MasterPrintFld2DefaultValue(string FieldName)
		{
			return "{" + FieldName + ",15,L}";
		}
	}
}
