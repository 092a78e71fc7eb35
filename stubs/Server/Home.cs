// Stand-in for the real server: HomeRetrieveStats (home screen counters).
using System;
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		// True when the resident is in the facility (and unit) given; "" facility = any.
		bool InScope(string residentId, string facility, string unit)
		{
			var r = Store["residents"].Find("Resident_ID", residentId);
			return facility == "" || r != null && r["Facility_ID"] == facility && (unit == "" || r["Unit_ID"] == unit);
		}

		// p2 facility, p3 unit, p4 shift, p5 CNA group; p3 one row of 10 counts, p4 admin record icon permission.
		Resp HomeRetrieveStats(Req q)
		{
			string fac = q[2], unit = q[3], shift = q[4], grp = q[5];
			var orders = Store["orders"].Where(o => InScope(o["Resident_ID"], fac, unit)).ToList();
			var admin = Store["adminschedule"].Where(a => a["Status"] == "2" && InScope(a["Resident_ID"], fac, unit)).ToList();
			var cna = Store["cnaschedule"].Where(c => InScope(c["Resident_ID"], fac, unit) && (shift == "" || c["Shift_ID"] == shift) && (grp == "" || c["CNAGroup"] == grp)).ToList();
			var row = new List<int> {
				Store["messages"].Where(m => m["To_Users_ID"] == q.User["Users_ID"] && m["Status"] == "1").Count(),
				orders.Count(o => o["Status"] == "1"),
				orders.Count(o => o["Transcribed"] == "0") };
			row.AddRange(new[] { "Ancillary", "Medication", "MARMonitoring", "Treatment", "TARMonitoring" }.Select(t => admin.Count(a => a["Type"] == t)));
			row.Add(cna.Count(c => c["Status"] == "1"));
			row.Add(cna.Count(c => c["Status"] == "2"));
			return Ok(Tab(new[] { row.Select(n => n.ToString()) }), Deny(q, "AdminRecordIcon"));
		}
	}
}
