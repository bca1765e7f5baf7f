using System;
using System.Windows.Forms;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("QuickUpdate.Tests")]

namespace QuickUpdate
{
	/// <summary>QuickUpdate2011's start: the main program writes the data file's connection under QU2011 and starts this.</summary>
	static class Program
	{
		[STAThread]
		static void Main()
		{
			Application.EnableVisualStyles();
			Application.Run(frmQuickUpate.DefInstance);
		}
	}
}
