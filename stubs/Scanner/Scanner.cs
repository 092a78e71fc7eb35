// Stands in for the device's barcode scanner: each non-empty line typed on standard input is one scan.
using System;
using System.Threading;
using RENBEBEX.Classes.Barcode;

namespace Stubs.Scanner
{
	public static class Scanner
	{
		public static void Start()
		{
			Thread reader = new Thread(delegate()
			{
				string line;
				while ((line = Console.In.ReadLine()) != null)
				{
					if (line.Trim() != "")
						BarcodeReceiver.Scan(line.Trim());
				}
			});
			reader.IsBackground = true;
			reader.Start();
		}
	}
}
