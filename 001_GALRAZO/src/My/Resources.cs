/*
 * Gives typed access to the images embedded as the GALRAZO.My.Resources resources of this
 * assembly, creating their ResourceManager once on first use.
 */
using System;
using System.Globalization;
using System.Resources;

namespace GALRAZO.My.Resources
{
	// The images of My.Resources: Resources.resx, embedded by the SDK as GALRAZO.My.Resources.resources.
	[Microsoft.VisualBasic.CompilerServices.StandardModule]
	internal sealed class Resources
	{
		private static ResourceManager resourceMan;

		internal static ResourceManager ResourceManager
		{
			get
			{
				if (resourceMan == null) resourceMan = new ResourceManager("GALRAZO.My.Resources", typeof(Resources).Assembly);
				return resourceMan;
			}
		}

		/// <summary>
		/// While null, the ResourceManager looks resources up for the current UI culture.
		/// </summary>
		internal static CultureInfo Culture { get; set; }

		internal static System.Drawing.Bitmap AutoNo
		{
			get { return (System.Drawing.Bitmap)ResourceManager.GetObject("AutoNo", Culture); }
		}
	}
}
