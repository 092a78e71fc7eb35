// Stand-in for the real server and its print manager: PrinterQuery, PrintMgrQuery and the GetPrintJob trigger port.
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		TcpListener trigger;
		public int TriggerPort { get; private set; }
		public int Triggers;

		// Takes "GetPrintJob" on a loopback port and prints (marks Printed) every queued job in table printjobs.
		void StartPrintTrigger()
		{
			trigger = new TcpListener(IPAddress.Loopback, 0);
			trigger.Start();
			TriggerPort = ((IPEndPoint)trigger.LocalEndpoint).Port;
			new Thread(() =>
			{
				while (true)
				{
					TcpClient c;
					try { c = trigger.AcceptTcpClient(); } catch { return; }
					try
					{
						c.ReceiveTimeout = 5000;
						using (c) if (new StreamReader(c.GetStream(), Encoding.ASCII).ReadToEnd().StartsWith("GetPrintJob"))
							lock (Store) { Triggers++; foreach (var j in Store["printjobs"].Where(j => j["Status"] == "Queued")) j["Status"] = "Printed"; }
					}
					catch { }
				}
			}) { IsBackground = true }.Start();
		}

		void StopPrintTrigger() { trigger.Stop(); }

		Resp PrinterQuery(Req q)
		{
			return Ok(Tab(Store["printers"].Where(p => p["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(p => p["Printer_Desc"]), "Printer_ID", "Printer_Desc"));
		}

		// p2 printer ID. One row: action, host, port, fallback host; no row for an unknown printer.
		Resp PrintMgrQuery(Req q)
		{
			var p = Store["printers"].Where(r => r["Printer_ID"] == q[2] && r["Account_Code"] == q.S.Account["Account_Code"]).FirstOrDefault();
			if (p == null) return Ok("");
			return Ok(Tab(new[] { p["PrintMgr"] == "1" ? new[] { "Trigger", "127.0.0.1", TriggerPort.ToString(), "" } : new[] { "NotRunning", "", "", "" } }));
		}
	}
}
