// Stand-in for the real server: administration records (MAR/TAR): ClsAdminRecordQuery, AdministrationRecord*.
// Orders in table adminorders (Type 1 Ancillary, 2 Medication, 3 Treatment; PRN 1 = as needed); their
// occurrences in adminschedule (Status 0 later, 1 not documented, 2 due, 3 documented, 4 PRN; DueIn minutes from start).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		readonly DateTime adminBase = DateTime.Now.Date.AddHours(DateTime.Now.Hour).AddMinutes(DateTime.Now.Minute);
		static readonly string[] AdminTypes = { "", "Ancillary", "Medication", "Treatment" };

		static string When(DateTime d) { return d.ToString("M/d/yyyy h:mm tt", CultureInfo.InvariantCulture); }
		DateTime DueOn(Rec a) { return adminBase.AddMinutes(Num(a["DueIn"])); }
		// Monitor type names by code, as the client's monitor type lists.
		IEnumerable<Rec> Occurrences(Rec o) { return Store["adminschedule"].Where(a => a["ClinicalOrder_ID"] == o["ClinicalOrder_ID"]).OrderBy(DueOn); }
		IEnumerable<Rec> AdminOrders(string resident, string type)
		{
			return Store["adminorders"].Where(o => o["Resident_ID"] == resident && o["Type"] == type && o["Status"] != "4");
		}
		string LastAdmin(Rec o) { return Occurrences(o).Where(a => a["Status"] == "3").Select(a => a["DocOn"]).LastOrDefault() ?? ""; }
		string StatNow(IEnumerable<Rec> open) { return string.Concat(open.Where(a => a["Status"] == "2").Select(a => a["STATNow"]).Distinct().OrderBy(s => s)); }
		string MonitorExists(Rec o) { return (o["Monitor_Desc"] != "").ToString(); }

		// Row 0: DefaultType, DefaultTab, DefaultDocumentation, future warning, future date/time; then read/write permissions by type.
		Resp ClsAdminRecordQuery(Req q)
		{
			var s = Store["adminsettings"].Find("Users_ID", q.User["Users_ID"]) ?? new Rec();
			var perms = new[] { "Ancillary", "Medication", "Treatment" }.SelectMany(t => new[] { Deny(q, t + "Read"), Deny(q, t + "Write") });
			return Ok(new[] { Tab(new[] { s }, "DefaultType", "DefaultTab", "DefaultDocumentation", "FutureWarning", "FutureDateTime") }.Concat(perms).ToArray());
		}

		// Units, facilities and medication carts of the account, each after an "all" row with ID 0.
		Resp AdministrationRecordAdvancedFilterRetrieve(Req q)
		{
			var facs = Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).ToList();
			var units = Store["units"].Where(u => facs.Any(f => f["Facility_ID"] == u["Facility_ID"]))
				.Select(u => new[] { u["Unit_ID"], u["Unit_Desc"], u["Facility_ID"], facs.First(f => f["Facility_ID"] == u["Facility_ID"])["Facility_Desc"] });
			var carts = Store["medcarts"].Where(c => facs.Any(f => f["Facility_ID"] == c["Facility_ID"]));
			return Ok(Tab(new[] { new[] { "0", "", "0", "" } }.Concat(units)), Tab(new[] { new[] { "0", "" } }.Concat(facs.Select(f => new[] { f["Facility_ID"], f["Facility_Desc"] }))),
				Tab(new[] { new[] { "0", "", "0", "0" } }.Concat(carts.Select(c => new[] { c["MedicationCart_ID"], c["MedicationCart_Name"], c["Facility_ID"], c["Unit_ID"] }))));
		}

		// p2 type, p3 facility, p4 unit, p5 cart (absent or 0 = all), p6 show (""/0 all, 1 due, 2 not doc, 3 either, 4 monitoring due),
		// p7 last name, p8 first name (starts with), p9 page of 50.
		Resp AdministrationRecordQuery(Req q)
		{
			var cart = Store["medcarts"].Find("MedicationCart_ID", q[5]);
			var facs = Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).Select(f => f["Facility_ID"]).ToList();
			var rows = Store["residents"].Where(r => Num(r["Status"]) <= 1 && facs.Contains(r["Facility_ID"])
					&& (Num(q[3]) == 0 || r["Facility_ID"] == q[3]) && (Num(q[4]) == 0 || r["Unit_ID"] == q[4]) && (cart == null || r["Unit_ID"] == cart["Unit_ID"])
					&& r["Last_Name"].StartsWith(q[7], StringComparison.OrdinalIgnoreCase) && r["First_Name"].StartsWith(q[8], StringComparison.OrdinalIgnoreCase))
				.Select(r =>
				{
					var orders = AdminOrders(r["Resident_ID"], q[2]).ToList();
					var occ = orders.SelectMany(Occurrences).ToList();
					int due = occ.Count(a => a["Status"] == "2"), notDoc = occ.Count(a => a["Status"] == "1"), mon = occ.Count(a => a["Status"] == "2" && a["Type"].EndsWith("Monitoring"));
					var stat = StatNow(occ);
					var unit = Store["units"].Find("Unit_ID", r["Unit_ID"]);
					return new { r, orders, due, notDoc, mon, cells = new[] { r["Resident_ID"], r["Last_Name"] + ", " + r["First_Name"], unit == null ? "" : unit["Unit_Desc"],
						r["Room"] + "-" + r["Bed"], notDoc.ToString(), due.ToString(), stat, stat.Replace("!", "STAT ").Replace("N", "Now").Trim(),
						due > 0 ? "1" : "0", notDoc > 0 ? "1" : "0", orders.Count(o => o["PRN"] == "1").ToString(), mon.ToString(), r["AllergyFlag"], r["MedicalAlerts"] } };
				})
				.Where(x => x.orders.Count > 0 && (q[6] == "1" ? x.due > 0 : q[6] == "2" ? x.notDoc > 0 : q[6] == "3" ? x.due + x.notDoc > 0 : q[6] == "4" ? x.mon > 0 : true))
				.OrderBy(x => x.cells[1]).ToList();
			int page = (int)Num(q[9]);
			return Ok(rows.Count.ToString(), (rows.Count > (page + 1) * 50 ? "1" : "0"), Tab(rows.Skip(page * 50).Take(50).Select(x => x.cells)));
		}

		// p2 resident, p3 type: the scheduled orders (16 columns), then the PRN orders (11 columns).
		Resp AdministrationRecordResidentList(Req q)
		{
			var orders = AdminOrders(q[2], q[3]).ToList();
			var sched = orders.Where(o => o["PRN"] != "1").Select(o =>
			{
				var occ = Occurrences(o).ToList();
				var open = occ.Where(a => a["Status"] == "1" || a["Status"] == "2").ToList();
				return new[] { o["ClinicalOrder_ID"], o["Order_Desc"], o["MedID"], o["DURIcon"], o["SIG"], o["Schedule_Desc"], o["Monitor_Desc"], MonitorExists(o),
					occ.Count(a => a["Status"] == "2").ToString(), occ.Count(a => a["Status"] == "1").ToString(), StatNow(occ), "0", occ.Count(a => a["Status"] == "0").ToString(),
					string.Join(", ", occ.Where(a => a["Status"] == "1").Select(a => When(DueOn(a)))), LastAdmin(o), open.Count == 1 ? open[0]["AdministrationRecord_ID"] : "0" };
			});
			var prn = orders.Where(o => o["PRN"] == "1").Select(o => new[] { o["ClinicalOrder_ID"], o["Order_Desc"], o["MedID"], o["DURIcon"], o["SIG"], o["Schedule_Desc"],
				o["Monitor_Desc"], MonitorExists(o), o["StartDate"], LastAdmin(o), "0" });
			return Ok(Tab(sched), Tab(prn));
		}

		// p2 resident, p3 order: the order (8 columns) and its open occurrences (ID, status, time, STAT/Now, hold).
		Resp AdministrationRecordOrderList(Req q)
		{
			var o = Store["adminorders"].Where(x => x["ClinicalOrder_ID"] == q[3] && x["Resident_ID"] == q[2]).ToList();
			var occ = o.SelectMany(Occurrences).Where(a => Num(a["Status"]) != 3)
				.Select(a => new[] { a["AdministrationRecord_ID"], a["Status"], a["Status"] == "4" ? "PRN" : When(DueOn(a)), a["STATNow"], o[0]["HoldRange"] });
			return Ok(Tab(o.Select(x => new[] { x["Order_Desc"], x["MedID"], x["DURIcon"], x["SIG"], x["Monitor_Desc"], MonitorExists(x), x["HoldRange"], LastAdmin(x) })), Tab(occ));
		}

		// p2 resident, p3 order, p4 occurrence: order info (27 columns), the monitors it requires (17 columns), write and monitor-read permissions.
		Resp AdministrationRecordOrderDetail(Req q)
		{
			var o = Store["adminorders"].Where(x => x["ClinicalOrder_ID"] == q[3] && x["Resident_ID"] == q[2]).FirstOrDefault();
			var a = Store["adminschedule"].Find("AdministrationRecord_ID", q[4]);
			if (o == null || a == null || a["ClinicalOrder_ID"] != o["ClinicalOrder_ID"]) return Fail("The administration record could not be found.");
			var due = DueOn(a);
			bool prn = a["Status"] == "4";
			var info = new[] { o["Order_Desc"], o["MedID"], o["DURIcon"], "Standing", "No", o["SIG"], "No", o["StartDate"], o["Schedule_Desc"], o["Monitor_Desc"],
				o["Protocol"], o["Diagnosis_Desc"], o["Findings"], "", "", o["Type"], prn ? "PRN" : "Routine", prn ? "PRN" : When(due), LastAdmin(o), o["AlertText"],
				prn ? "1" : a["Status"] == "1" ? "3" : "2", o["HoldRange"], o["Storage_Desc"], "", "", When(due), When(prn ? due : due.AddHours(-1)) };
			var monitors = o["Monitor_Desc"].Split(';').Select(m => m.Trim()).Where(m => m != "")
				.Select(m => new[] { "", "", Array.IndexOf(MonitorTypes, m).ToString(), m, "" }.Concat(Enumerable.Repeat("", 12)));
			return Ok(Tab(new[] { info }), Tab(monitors), Deny(q, AdminTypes[Num(o["Type"])] + "Write"), Deny(q, "MonitorRead"));
		}

		// Reasons for not giving: row 0 blank; code 1 requires a comment.
		Resp AdministrationRecordDocumentReasonRetrieve(Req q) { return Ok(Tab(new[] { new Rec() }.Concat(Store["adminreasons"].Rows), "Desc", "Code")); }

		// Administration sites: row 0 blank; code Oth requires a comment.
		Resp AdministrationRecordDocumentSiteRetrieve(Req q) { return Ok(Tab(new[] { new Rec() }.Concat(Store["adminsites"].Rows), "Desc", "Code")); }

		// p2 type, p3 occurrence, p4 documentation (1 given, 2 not given), p5 reason, p6 date, p7 time, p8 dose, p9 site, p10 comment,
		// p11 reviewed, p12 monitor reading IDs "id,id,". A PRN occurrence stays open and the administration is added beside it.
		Resp AdministrationRecordDocumentSave(Req q)
		{
			var a = Store["adminschedule"].Find("AdministrationRecord_ID", q[3]);
			if (a == null || a["Status"] == "3") return Fail("The administration record could not be found or is already documented.");
			if (q[4] != "1" && q[4] != "2") return Fail("Please select a Document type.");
			if (a["Status"] == "4")
			{
				var copy = new Rec();
				foreach (var kv in a) copy[kv.Key] = kv.Value;
				copy["AdministrationRecord_ID"] = Store["adminschedule"].NextId("AdministrationRecord_ID");
				Store["adminschedule"].Rows.Add(a = copy);
			}
			var t = q[7].Split(':');
			a["Status"] = "3"; a["Documentation"] = q[4]; a["Reason"] = q[5]; a["Dose"] = q[8]; a["Site"] = q[9]; a["Comment"] = q[10];
			a["Reviewed"] = Bool(q[11]) ? "1" : "0"; a["Monitors"] = q[12].TrimEnd(','); a["Users_ID"] = q.User["Users_ID"];
			a["DocOn"] = q[6] + " " + (t.Length > 1 ? t[0] + ":" + t[1] : q[7]);
			return Ok();
		}
	}
}
