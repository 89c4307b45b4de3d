/*
 * Starts the Windows Forms application with one Form1 window; when the first argument is
 * "-unlocked" it first sets Form1.IsUnlocked to 1, and the two branches are otherwise the same.
 */
using System;
using System.Windows.Forms;

namespace projLite
{
	static class Program
	{
		/// <summary>
		/// The main entry point for the application.
		/// </summary>
		[STAThread]
		static void Main(string[] args)
		{
			if(args.Length > 0 && args[0] == "-unlocked")
			{
				Form1.IsUnlocked = 1;

				Application.EnableVisualStyles();
				Application.SetCompatibleTextRenderingDefault(false);
				Application.Run(new Form1());
			}
			else
			{
				Application.EnableVisualStyles();
				Application.SetCompatibleTextRenderingDefault(false);
				Application.Run(new Form1());
			}
		}
	}
}
