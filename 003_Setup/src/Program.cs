/*
 * Starts the setup program with frmSetup as its main form.
 */
using System;
using System.Windows.Forms;

namespace Setup
{
	static class Program
	{
		[STAThread]
		static void Main()
		{
			Application.Run(new frmSetup());
		}
	}
}
