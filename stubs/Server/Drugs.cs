// Stand-in for the real server: drug reference transactions over tables drugs, druginfo and druginteractions.
using System;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		// p2 page, p3 name prefix (drug or generic name), p4 0 Rx / 1 OTC / 2 both, p5 0 drugs / 1 non-drugs / 2 both, p6 include discontinued.
		Resp DrugSearchQuery(Req q)
		{
			var all = Store["drugs"].Where(d => (d["DrugDesc"].StartsWith(q[3], StringComparison.OrdinalIgnoreCase) || d["GenericName"].StartsWith(q[3], StringComparison.OrdinalIgnoreCase))
				&& (q[4] == "2" || q[4] == "" || d["RxOTC"] == q[4]) && (q[5] == "2" || q[5] == "" || d["NonDrug"] == q[5]) && (Bool(q[6]) || !Bool(d["Discontinued"])))
				.OrderBy(d => d["DrugDesc"], StringComparer.OrdinalIgnoreCase).ToList();
			int page = (int)Num(q[2]);
			return Ok(all.Count.ToString(), (page + 1) * 50 < all.Count ? "1" : "0",
				Tab(all.Skip(page * 50).Take(50), "MedID", "DrugDesc", "GenericName", "FormData", "DURIcon", "ClassID"));
		}

		// p2 MedID. p3 the patient monograph, p4 the other sections (title, text).
		Resp DrugInfoGet(Req q)
		{
			var info = Store["druginfo"].Where(i => i["MedID"] == q[2]).ToList();
			return Ok(string.Concat(info.Where(i => i["Title"] == "Patient Monograph").Select(i => i["Text"])), Tab(info.Where(i => i["Title"] != "Patient Monograph"), "Title", "Text"));
		}

		// p2 job type (15 all info, 5 patient monograph), p3 MedID, p4 printer. Queues a print job.
		Resp DrugInfoPrint(Req q)
		{
			var p = Store["printers"].Find("Printer_ID", q[4]);
			if (p == null || p["Account_Code"] != q.S.Account["Account_Code"]) return Fail("No printer is selected.");
			var info = Store["druginfo"].Where(i => i["MedID"] == q[3] && (q[2] != "5" || i["Title"] == "Patient Monograph"));
			if (!info.Any()) return Fail("There is no information to print for this drug.");
			Store["printjobs"].Add("PrintJob_ID", Store["printjobs"].NextId("PrintJob_ID"), "Printer_ID", q[4], "Type", "DrugInfo" + q[2], "Ref_ID", q[3], "Users_ID", q.User["Users_ID"], "Status", "Queued");
			return Ok();
		}

		// p2 MedIDs joined by commas. One row per interacting pair: severity, drug names, details; most severe first.
		Resp DrugScreenQuery(Req q)
		{
			var ids = q[2].Split(',').Where(s => s != "").Distinct().ToList();
			Func<string, string> name = id => Desc("drugs", "MedID", id, "DrugDesc");
			return Ok(Tab(Store["druginteractions"].Where(i => ids.Contains(i["MedID1"]) && ids.Contains(i["MedID2"])).OrderBy(i => Num(i["Severity"]))
				.Select(i => new[] { i["Severity"], name(i["MedID1"]) + " / " + name(i["MedID2"]), i["Details"] })));
		}
	}
}
