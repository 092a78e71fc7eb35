// Stand-in for the real server: ResidentCNASetUnitRead (facilities, unit x shift rows, shifts, CNA questions).
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		// p2 facility ID ("" or 0 = all the account's facilities). Unit x shift rows sorted by unit ID, one per pair.
		Resp ResidentCNASetUnitRead(Req q)
		{
			var facs = Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(f => f["Facility_Desc"]).ToList();
			var ids = new HashSet<string>(facs.Where(f => Num(q[2]) == 0 || f["Facility_ID"] == q[2]).Select(f => f["Facility_ID"]));
			var shifts = Store["shifts"].Rows.OrderBy(s => Num(s["Shift_ID"])).ToList();
			var unitShifts = Store["units"].Where(u => ids.Contains(u["Facility_ID"])).OrderBy(u => Num(u["Unit_ID"]))
				.SelectMany(u => shifts.Select(s => new[] { u["Unit_ID"], u["Unit_Desc"], u["Unit_Code"], s["Shift_ID"], u["CNAGroupConfig_ID"], u["CNAGroupConfig_NumGroups"] }));
			return Ok(Tab(facs, "Facility_ID", "Facility_Desc"), Tab(unitShifts),
				Tab(shifts, "Shift_ID", "Shift_Description", "Shift_TimeFrame", "Shift_StartTime", "Shift_EndTime"),
				Tab(Store["cnaquestions"].Rows.OrderBy(c => c["CNAQuestion_Code"]), "CNAQuestion_Code", "CNAQuestion_Name"));
		}
	}
}
