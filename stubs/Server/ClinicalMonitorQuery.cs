// Stand-in for the real server: ResidentClinicalMonitorQuery, the smallest version for the administration record
// screens (table clinicalmonitors; Status 0/1 current, 10 inactive); the clinical monitor screens' own version replaces it.
using System;
using System.Globalization;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		// p2 page, p3 resident, p4 current (latest active per type) | trend (all active) | inactive, p5 type code (0 any).
		Resp ResidentClinicalMonitorQuery(Req q)
		{
			var rows = Store["clinicalmonitors"].Where(m => m["Resident_ID"] == q[3] && (Num(q[5]) == 0 || m["Type"] == q[5]) && (q[4] == "inactive") == (m["Status"] == "10"))
				.OrderByDescending(m => { DateTime d; DateTime.TryParse(m["Date"] + " " + m["Time"], CultureInfo.InvariantCulture, DateTimeStyles.None, out d); return d; }).ThenByDescending(m => Num(m["ResidentClinicalMonitor_ID"])).ToList();
			if (q[4] == "current") rows = rows.GroupBy(m => m["Type"]).Select(g => g.First()).ToList();
			int page = (int)Num(q[2]);
			var cells = rows.Skip(page * 50).Take(50).Select(m => new[] { m["ResidentClinicalMonitor_ID"], m["Status"], m["Type"], MonitorTypes[Num(m["Type"]) % MonitorTypes.Length], m["Method"],
				m["Value1"], m["Value2"], (m["Value1"] + (m["Value2"] == "" ? "" : "/" + m["Value2"]) + " " + m["Unit"]).Trim(), m["Unit"], m["Comment"], m["Date"], m["Time"],
				m["DateInactivated"], m["SourceID"], "", "", "" });
			return Ok(rows.Count > (page + 1) * 50 ? "1" : "0", Tab(cells), Deny(q, "MonitorAdd"), "");
		}
	}
}
