using System;

namespace GALRAZO.My
{
	// My.Application as Visual Basic gives it: Info reads the entry assembly (the program), else this one.
	internal sealed class MyApplication : Microsoft.VisualBasic.ApplicationServices.ApplicationBase
	{
	}

	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	internal sealed class MyProject
	{
		private static readonly MyApplication m_App = new MyApplication();

		internal static MyApplication Application
		{
			get { return m_App; }
		}
	}
}
