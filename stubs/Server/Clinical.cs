// Stand-in for the real server: a resident's clinical data (allergies, diagnoses, clinical monitors,
// progress notes, order history) and the allergen, ICD and physician lists behind their searches.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		const int PageSize = 50;
		static readonly string[] AllergyTypes = { "", "Allergen", "Drug", "Other", "", "", "", "", "", "NKA" };
		static readonly string[] MonitorTypes = { "", "Blood Pressure", "Blood Sugar", "Height", "Oxygen Saturation", "Pain", "Pulse", "Respiration", "Temperature", "Weight", "Intake", "Output" };

		static string Today { get { return DateTime.Today.ToString("MM/dd/yyyy", CultureInfo.InvariantCulture); } }

		// One page of rows and the more flag.
		static List<Rec> Page(IEnumerable<Rec> rows, string page, out string more)
		{
			var all = rows.ToList(); var p = (int)Num(page);
			more = (p + 1) * PageSize < all.Count ? "1" : "0";
			return all.Skip(p * PageSize).Take(PageSize).ToList();
		}

		// The resident bar row (ID, name, allergy flag, medical alerts) after the allergy flag is worked out again.
		string ResidentBarRow(string residentId)
		{
			var r = Store["residents"].Find("Resident_ID", residentId);
			if (r == null) throw new Exception("No resident " + residentId);
			r["AllergyFlag"] = Store["allergies"].Where(a => a["Resident_ID"] == residentId && a["Status"] == "0" && a["Type"] != "9").Any() ? "1" : "0";
			return Tab(new[] { new[] { r["Resident_ID"], r["Last_Name"] + ", " + r["First_Name"], r["AllergyFlag"], r["MedicalAlerts"] } });
		}

		Rec Own(string table, string idCol, string id)
		{
			var r = Store[table].Find(idCol, id);
			if (r == null) throw new Exception("No record " + id);
			return r;
		}

		// ---- Allergies ----
		string[] AllergyRow(Rec a)
		{
			var t = (int)Num(a["Type"]); var code = Store["allergens"].Find("Allergen_ID", a["AllergicTo"]);
			var desc = t == 9 ? "NKA" : (t == 1 || t == 2) && code != null ? code["Description"] : a["AllergicTo"];
			return new[] { a["ResidentAllergy_ID"], a["SourceID"], a["Type"], a["Status"], t < AllergyTypes.Length ? AllergyTypes[t] : "", a["AllergicTo"], desc,
				a["Severity"], a["Comment"], a["Reaction"], a["DateIdentified"], a["DateInactivated"] };
		}

		// p2 page, p3 resident, p4 1 active only / 0 all.
		Resp ResidentAllergyQuery(Req q)
		{
			string more;
			var rows = Page(Store["allergies"].Where(a => a["Resident_ID"] == q[3] && (q[4] != "1" || a["Status"] == "0")).OrderBy(a => Num(a["Severity"])).ThenBy(a => Num(a["ResidentAllergy_ID"])), q[2], out more);
			return Ok(rows.Count.ToString(), more, Deny(q, "AllergyAdd"), Tab(rows.Select(AllergyRow)));
		}

		// p2 page, p3 type (1 allergen, 2 drug), p4 text, p5 1 containing / 0 begins with.
		Resp ResidentAllergySearch(Req q)
		{
			string more;
			var rows = Page(Store["allergens"].Where(a => a["Type"] == q[3] && Matches(a["Description"], q[4], q[5] == "1")).OrderBy(a => a["Description"]), q[2], out more);
			return Ok(rows.Count.ToString(), more, Tab(rows, "Allergen_ID", "Description"));
		}

		static bool Matches(string text, string find, bool containing)
		{
			return find == "" || (containing ? text.IndexOf(find, StringComparison.OrdinalIgnoreCase) >= 0 : text.StartsWith(find, StringComparison.OrdinalIgnoreCase));
		}

		// p2 resident, p3 allergy ID (edit; "" or 0 adds), p4 type, p5 code or text, p6 severity, p7 reaction, p8 comment, p9 identified, p10 inactivated, p11 source.
		Resp ResidentAllergySave(Req q)
		{
			var t = Store["allergies"];
			var a = Num(q[3]) > 0 ? Own("allergies", "ResidentAllergy_ID", q[3]) : t.Add("ResidentAllergy_ID", t.NextId("ResidentAllergy_ID"), "Resident_ID", q[2], "SourceID", q[11]);
			if (a["Resident_ID"] != q[2]) return Fail("The allergy belongs to another resident.");
			a["Type"] = q[4]; a["AllergicTo"] = q[5]; a["Severity"] = q[6]; a["Reaction"] = q[7]; a["Comment"] = q[8];
			a["DateIdentified"] = q[9]; a["DateInactivated"] = q[10]; a["Status"] = q[10] == "" ? "0" : "1";
			return Ok(ResidentBarRow(q[2]));
		}

		Resp ResidentAllergyToggleActive(Req q)
		{
			var a = Own("allergies", "ResidentAllergy_ID", q[2]);
			var active = a["Status"] == "0";
			a["Status"] = active ? "1" : "0"; a["DateInactivated"] = active ? Today : "";
			return Ok(ResidentBarRow(a["Resident_ID"]), "0");
		}

		// ---- Diagnoses ----
		IEnumerable<Rec> Diagnoses(string residentId)
		{
			return Store["diagnoses"].Where(d => d["Resident_ID"] == residentId).OrderBy(d => Num(d["SequenceNumber"]));
		}

		// p2 page, p3 resident, p4 1 active only / 0 all.
		Resp ResidentDiagnosisQuery(Req q)
		{
			string more;
			var rows = Page(Diagnoses(q[3]).Where(d => q[4] != "1" || d["Status"] == "0"), q[2], out more);
			return Ok(rows.Count.ToString(), more, Deny(q, "DiagnosisAdd"), Tab(rows.Select(d =>
			{
				var icd = Store["icd"].Find("ICD9_Code", d["ICD9_Code"]); var doc = Store["physicians"].Find("Physician_ID", d["Physician_ID"]);
				return new[] { d["ResidentDiagnosis_ID"], icd == null ? "" : icd["Description"], d["ICD9_Code"], d["Comment"], d["DateIdentified"], d["DateInactivated"],
					d["Physician_ID"], doc == null ? "" : doc["Physician_Name"], d["SequenceNumber"], d["Status"], d["Status"] == "0" && Bool(d["Primary"]) ? "1" : "0", d["Status"] == "0" ? "1" : "0" };
			})), Deny(q, "DiagnosisRead"));
		}

		// Physicians of the resident's facility: name, ID.
		Resp ResidentDiagnosisRetrievePhysicians(Req q)
		{
			var r = Own("residents", "Resident_ID", q[2]);
			return Ok(Tab(Store["physicians"].Where(p => p["Facility_ID"] == r["Facility_ID"]).OrderBy(p => p["Physician_Name"]), "Physician_Name", "Physician_ID"));
		}

		Resp ResidentClinicalRetrievePhysicians(Req q) { return ResidentDiagnosisRetrievePhysicians(q); }

		// p2 resident, p3 diagnosis ID (edit; "" or 0 adds), p4 physician, p5 ICD code, p6 primary, p7 comment, p8 identified, p9 inactivated.
		Resp ResidentDiagnosisSave(Req q)
		{
			if (Store["icd"].Find("ICD9_Code", q[5]) == null) return Fail("Unknown diagnosis code " + q[5] + ".");
			var t = Store["diagnoses"];
			var d = Num(q[3]) > 0 ? Own("diagnoses", "ResidentDiagnosis_ID", q[3])
				: t.Add("ResidentDiagnosis_ID", t.NextId("ResidentDiagnosis_ID"), "Resident_ID", q[2], "SequenceNumber", (Diagnoses(q[2]).Select(x => Num(x["SequenceNumber"])).DefaultIfEmpty(0).Max() + 1).ToString());
			if (d["Resident_ID"] != q[2]) return Fail("The diagnosis belongs to another resident.");
			d["Physician_ID"] = q[4]; d["ICD9_Code"] = q[5]; d["Comment"] = q[7]; d["DateIdentified"] = q[8]; d["DateInactivated"] = q[9];
			d["Status"] = q[9] == "" ? "0" : "1"; d["Primary"] = Bool(q[6]) && q[9] == "" ? "1" : "0";
			if (d["Primary"] == "1") { foreach (var o in Diagnoses(q[2]).Where(o => o != d)) o["Primary"] = "0"; d["SequenceNumber"] = (Diagnoses(q[2]).Where(o => o != d).Select(o => Num(o["SequenceNumber"])).DefaultIfEmpty(1).Min() - 1).ToString(); }
			return Ok(ResidentBarRow(q[2]));
		}

		Resp ResidentDiagnosisToggleActive(Req q)
		{
			var d = Own("diagnoses", "ResidentDiagnosis_ID", q[2]);
			var active = d["Status"] == "0";
			d["Status"] = active ? "1" : "0"; d["DateInactivated"] = active ? Today : "";
			if (active) d["Primary"] = "0";
			return Ok(ResidentBarRow(d["Resident_ID"]));
		}

		// p2 resident, p3 diagnosis ID, p4 its sequence, p5 0 up / 1 down: swaps places with the active neighbour.
		Resp ResidentDiagnosisReorder(Req q)
		{
			var list = Diagnoses(q[2]).Where(d => d["Status"] == "0").ToList();
			var i = list.FindIndex(d => d["ResidentDiagnosis_ID"] == q[3]);
			if (i < 0) return Fail("The diagnosis is not active.");
			var j = q[5] == "0" ? i - 1 : i + 1;
			if (j < 0 || j >= list.Count) return Fail("The diagnosis cannot move that way.");
			var s = list[i]["SequenceNumber"]; list[i]["SequenceNumber"] = list[j]["SequenceNumber"]; list[j]["SequenceNumber"] = s;
			return Ok();
		}

		// p4 code, p5 description, p6 containing, p7 page.
		Resp DxSearchQuery(Req q)
		{
			string more; var containing = Bool(q[6]);
			var rows = Page(Store["icd"].Where(d => Matches(d["ICD9_Code"], q[4], containing) && Matches(d["Description"], q[5], containing)).OrderBy(d => d["ICD9_Code"]), q[7], out more);
			return Ok(rows.Count.ToString(), more, Tab(rows, "ICD9_Code", "Description"));
		}

		// ---- Clinical monitors (status 0 current, 1 not current, 10 inactive) ----
		string[] MonitorRow(Rec m)
		{
			var t = (int)Num(m["Type"]);
			var value = m["Value1"] + (m["Value2"] != "" ? "/" + m["Value2"] : "") + (m["Unit"] != "" ? " " + m["Unit"] : "") + (m["Method"] != "" ? " " + m["Method"] : "");
			return new[] { m["ResidentClinicalMonitor_ID"], m["Status"], m["Type"], t < MonitorTypes.Length ? MonitorTypes[t] : "", m["Method"], m["Value1"], m["Value2"], value, m["Unit"],
				m["Comment"], m["Date"], m["Time"], m["DateInactivated"], m["SourceID"], m["LockData"], m["PainSite"], Store.Setting("PainSiteRequired", "1") };
		}

		static DateTime When(Rec m)
		{
			DateTime d, t; DateTime.TryParse(m["Date"], CultureInfo.InvariantCulture, DateTimeStyles.None, out d); DateTime.TryParse(m["Time"], CultureInfo.InvariantCulture, DateTimeStyles.None, out t);
			return d.Date + t.TimeOfDay;
		}

		// A current reading makes the earlier current readings of its type and method not current.
		void MakeCurrent(Rec m)
		{
			foreach (var o in Store["monitors"].Where(o => o != m && o["Resident_ID"] == m["Resident_ID"] && o["Type"] == m["Type"] && o["Method"] == m["Method"] && o["Status"] == "0")) o["Status"] = "1";
			m["Status"] = "0";
		}

		// p2 page, p3 resident, p4 current | trend | inactive, p5 type (0 any), p6 method ("" any).
		Resp ResidentClinicalMonitorQuery(Req q)
		{
			string more;
			var rows = Page(Store["monitors"].Where(m => m["Resident_ID"] == q[3] && (Num(q[5]) == 0 || m["Type"] == q[5]) && (q[6] == "" || m["Method"] == q[6])
				&& (q[4] == "current" ? m["Status"] == "0" : q[4] == "inactive" ? m["Status"] == "10" : m["Status"] != "10"))
				.OrderBy(m => q[4] == "current" ? Num(m["Type"]) : 0).ThenByDescending(When), q[2], out more);
			return Ok(more, Tab(rows.Select(MonitorRow)), Deny(q, "MonitorAdd"), Store.Setting("PainSiteRequired", "1"));
		}

		// p2 resident, p3 ID (edit; "" adds), p4 type, p5 status, p6 method, p7 value1, p8 value2, p9 unit, p10 notes, p11 date, p12 time, p13 inactivated, p14 source, p15 pain site.
		Resp ResidentClinicalMonitorSave(Req q)
		{
			if (Num(q[4]) < 1 || Num(q[4]) >= MonitorTypes.Length) return Fail("Unknown monitor type " + q[4] + ".");
			var t = Store["monitors"];
			var m = Num(q[3]) > 0 ? Own("monitors", "ResidentClinicalMonitor_ID", q[3]) : t.Add("ResidentClinicalMonitor_ID", t.NextId("ResidentClinicalMonitor_ID"), "Resident_ID", q[2], "LockData", "0");
			if (m["Resident_ID"] != q[2]) return Fail("The reading belongs to another resident.");
			m["Type"] = q[4]; m["Method"] = q[6]; m["Value1"] = q[7]; m["Value2"] = q[8]; m["Unit"] = q[9]; m["Comment"] = q[10];
			m["Date"] = q[11]; m["Time"] = q[12]; m["SourceID"] = q[14]; m["PainSite"] = q[15];
			m["Status"] = q[5]; m["DateInactivated"] = q[5] == "10" ? q[13] : "";
			if (q[5] == "0") MakeCurrent(m);
			return Ok(Tab(new[] { MonitorRow(m) }));
		}

		Resp ResidentClinicalMonitorToggleActive(Req q)
		{
			var m = Own("monitors", "ResidentClinicalMonitor_ID", q[2]);
			if (m["Status"] == "10") { m["DateInactivated"] = ""; MakeCurrent(m); }
			else { m["Status"] = "10"; m["DateInactivated"] = Today; }
			return Ok("0");
		}

		// ---- Progress notes (dated DaysAgo days before today) ----
		static DateTime NoteDate(Rec n) { return DateTime.Today.AddDays(-Num(n["DaysAgo"])); }
		static string NoteWhen(Rec n) { return NoteDate(n).ToString("MM/dd/yyyy", CultureInfo.InvariantCulture) + " " + n["Time"]; }

		Resp ResidentProgressNoteDisciplineRetrieve(Req q) { return Ok(Tab(Store["disciplines"].Rows, "Discipline_ID", "Description")); }

		// p2 resident, p3 discipline ("" all), p4 period (0 today, 1 yesterday, 2 this week, 3 last week, 4 this month), p5 page.
		Resp ResidentProgressNoteQuery(Req q)
		{
			var today = DateTime.Today; var week = today.AddDays(-(int)today.DayOfWeek);
			DateTime from = today, to = today;
			switch (q[4]) { case "1": from = to = today.AddDays(-1); break; case "2": from = week; break; case "3": from = week.AddDays(-7); to = week.AddDays(-1); break; case "4": from = today.AddDays(1 - today.Day); break; }
			string more;
			var rows = Page(Store["progressnotes"].Where(n => n["Resident_ID"] == q[2] && (q[3] == "" || q[3] == "0" || n["Discipline_ID"] == q[3]) && NoteDate(n) >= from && NoteDate(n) <= to)
				.OrderBy(n => Num(n["DaysAgo"])).ThenByDescending(n => n["Time"]), q[5], out more);
			return Ok(rows.Count.ToString(), more, Tab(rows.Select(n => new[] { n["ProgressNote_ID"], NoteWhen(n), Discipline(n) })));
		}

		string Discipline(Rec n) { var d = Store["disciplines"].Find("Discipline_ID", n["Discipline_ID"]); return d == null ? "" : d["Description"]; }

		string NoteDetails(string id) { var n = Store["progressnotes"].Find("ProgressNote_ID", id); return n == null ? "" : NoteWhen(n) + " " + n["EnteredBy"]; }

		Resp ResidentProgressNoteRetrieve(Req q)
		{
			var n = Own("progressnotes", "ProgressNote_ID", q[2]);
			return Ok(Tab(new[] { new[] { n["Note"], Discipline(n), n["Type"], NoteWhen(n), n["EnteredBy"], n["Correction"], NoteDetails(n["Correction"]), n["Original"], NoteDetails(n["Original"]) } }));
		}

		// ---- Order history: p2 resident, p3 request type (0 current), p4 page ----
		Resp ResidentOrderHistoryQuery(Req q)
		{
			string more;
			var rows = Page(Store["orders"].Where(o => o["Resident_ID"] == q[2] && o["Status"] != "0" && (q[3] != "0" || o["Base"] != "3")).OrderByDescending(Placed), q[4], out more);
			return Ok(rows.Count.ToString(), more, Tab(rows.Select(o => { var h = HistoryRow(o); return new[] { h[0], h[1], h[3], h[4], h[7], h[9], h[10], o["PlacedOn"].Split(' ')[0] }; })), "0");
		}
	}
}
