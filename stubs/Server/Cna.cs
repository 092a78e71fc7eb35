// Stand-in for the real server: care-aide (CNA) documentation, the ResidentCNA* transactions and RetrieveCNASummaryDetails.
// cnaschedule rows are documentation windows; Status 0 documented, 1 due, 2 not documented, 3 due in future.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		Rec Resident(string id) { return Store["residents"].Find("Resident_ID", id); }
		static string ResName(Rec r) { return r["Last_Name"] + ", " + r["First_Name"]; }
		Rec Question(string code) { return Store["cnaquestions"].Find("CNAQuestion_Code", code); }
		string QName(string code) { var c = Question(code); return c == null ? code : c["CNAQuestion_Name"]; }
		static string Window(Rec s) { return s["Window_From"] + " - " + s["Window_To"]; }

		// A resident's windows for a shift ("" = all shifts).
		IEnumerable<Rec> Windows(string resident, string shift)
		{
			return Store["cnaschedule"].Where(s => s["Resident_ID"] == resident && (shift == "" || s["Shift_ID"] == shift));
		}

		// Resident question list: category, question, 2 when any window is not documented, else 1 when any is due, else 0; by category.
		string QuestionList(string resident, string shift)
		{
			return Tab(Windows(resident, shift).GroupBy(s => s["CNAQuestion_Code"]).Select(g => new { q = Question(g.Key), g })
				.OrderBy(x => Num(x.q["CNACategory_Code"])).ThenBy(x => Num(x.q["CNAQuestion_Code"]))
				.Select(x => new[] { x.q["CNACategory_Code"], x.q["CNAQuestion_Code"],
					x.g.Any(s => s["Status"] == "2") ? "2" : x.g.Any(s => s["Status"] == "1") ? "1" : "0" }));
		}

		// Marks a resident's due windows (with a shift: due and not documented of that shift) not performed for the leave reason.
		void MarkLeave(Req q, string resident, string shift)
		{
			var leave = Store["cnaleave"].Find("Resident_ID", resident);
			if (leave == null) throw new InvalidOperationException("The resident is not on leave.");
			foreach (var s in Windows(resident, shift).Where(s => s["Status"] == "1" || shift != "" && s["Status"] == "2"))
				Document(q, s, "", leave["CNAConfigNotPerformed_Code"], DateTime.Now);
		}

		void Document(Req q, Rec s, string answers, string reason, DateTime on)
		{
			s["Status"] = "0"; s["Answers"] = answers; s["CNAConfigNotPerformed_Code"] = reason;
			s["DocumentedOn"] = on.ToString("MM/dd/yyyy h:mm tt"); s["Users_ID"] = q.User["Users_ID"];
		}

		// p2 facility, p3 unit, p4 shift, p5 assignment, p7 resident, p10 question, p11 doc type (1 due, 2 not doc, 3 either), p12 page, p13 page size.
		Resp ResidentCNADocLogQuery(Req q)
		{
			var rows = Store["cnaschedule"].Where(s => InScope(s["Resident_ID"], q[2], q[3]) && (q[4] == "" || s["Shift_ID"] == q[4]) && (q[5] == "" || s["CNAGroup"] == q[5]))
				.GroupBy(s => s["Resident_ID"]).Select(g => new { r = Resident(g.Key), g, due = g.Count(s => s["Status"] == "1"), nd = g.Count(s => s["Status"] == "2") })
				.Where(x => x.r != null && x.r["Status"] == "0" && (q[10] == "" || x.g.Any(s => s["CNAQuestion_Code"] == q[10]))
					&& (q[11] == "" || (q[11] != "2" && x.due > 0) || (q[11] != "1" && x.nd > 0)))
				.OrderBy(x => ResName(x.r)).ToList();
			long size = Math.Max(1, Num(q[13])), skip = Num(q[12]) * size;
			var page = rows.Skip((int)skip).Take((int)size).Select(x => new[] { x.r["Resident_ID"], ResName(x.r), x.r["Room"] + "-" + x.r["Bed"], x.due.ToString(), x.nd.ToString(),
				string.Join("\r\n", new[] { "1|Due", "2|Not documented" }.Select(t => t.Split('|')).Select(t => new { t, qs = x.g.Where(s => s["Status"] == t[0]).Select(s => QName(s["CNAQuestion_Code"])).Distinct().ToList() })
					.Where(y => y.qs.Count > 0).Select(y => y.t[1] + ": " + string.Join(", ", y.qs))),
				x.r["AllergyFlag"], x.r["MedicalAlerts"], Store["cnaleave"].Find("Resident_ID", x.r["Resident_ID"]) == null ? "0" : "1" });
			return Ok(rows.Count > skip + size ? "1" : "0", Tab(page), Deny(q, "CNALOA") == "" ? "1" : "0");
		}

		// As the log query, for the resident in p7 after marking its due windows not performed.
		Resp ResidentCNALOASaveLog(Req q)
		{
			MarkLeave(q, q[7], q[4]);
			var p = (string[])q.P.Clone(); p[7] = "";
			return ResidentCNADocLogQuery(new Req { P = p, S = q.S });
		}

		// p2 resident, p3 shift. p3 resident bar, p4 resident questions, p5 categories, p6 questions, p7 ADT type and LOA permission.
		Resp ResidentCNAQuestionQuery(Req q)
		{
			var r = Resident(q[2]);
			if (r == null) return Fail("Resident not found.");
			var leave = Store["cnaleave"].Find("Resident_ID", q[2]);
			return Ok(Tab(new[] { new[] { r["Resident_ID"], ResName(r), r["AllergyFlag"], r["MedicalAlerts"] } }), QuestionList(q[2], q[3]),
				Tab(Store["cnacategories"].Rows, "CNACategory_Code", "CNACategory_Desc"), Tab(Store["cnaquestions"].Rows, "CNAQuestion_Code", "CNAQuestion_Name"),
				Tab(new[] { new[] { leave == null ? "" : leave["ResidentADT_Type"], Deny(q, "CNALOA") == "" ? "1" : "0" } }));
		}

		Resp ResidentCNALOASaveCategory(Req q) { MarkLeave(q, q[2], q[3]); return ResidentCNAQuestionQuery(q); }

		// p2 resident, p3 question, p4 shift.
		Resp ResidentCNAQuestionRetrieve(Req q)
		{
			var c = Question(q[3]);
			if (c == null) return Fail("Question not found.");
			var dps = Store["cnadatapoints"].Where(d => d["CNAQuestion_Code"] == q[3]).ToList();
			var ins = dps.Select(d => new { d, i = Store["cnainstructions"].Where(i => i["Resident_ID"] == q[2] && i["CNADataPoint_Code"] == d["CNADataPoint_Code"]).FirstOrDefault() }).ToList();
			var now = DateTime.Now.TimeOfDay;
			Func<string, TimeSpan> tod = t => { DateTime d; return DateTime.TryParse(t, out d) ? d.TimeOfDay : TimeSpan.Zero; };
			return Ok(Tab(new[] { new[] { ins.All(x => x.i != null) ? "1" : "0", c["CNAQuestion_Name"], c["CNAQuestion_Desc"], c["Schedule_TriggerType"] } }),
				Tab(ins.Where(x => x.i != null).Select(x => new[] { x.d["CNADataPoint_Desc"], x.i["Instruction"] })),
				Tab(dps, "CNADataPoint_Code", "CNADataPoint_Desc", "AnswerType", "SubAnswerType", "ActivationType"),
				Tab(dps.SelectMany(d => Store["cnaanswers"].Where(a => a["CNADataPoint_Code"] == d["CNADataPoint_Code"])), "CNADataPoint_Code", "Answer_Code", "Answer_Desc"),
				Tab(Windows(q[2], q[4]).Where(s => s["CNAQuestion_Code"] == q[3]).Select(s => new[] { Window(s),
					tod(s["Window_From"]) <= now && now < tod(s["Window_To"]) ? "1" : "0", s["Status"], s["ResidentCNADoc_ID"] })),
				"", Deny(q, "CNANotPerformed"));
		}

		// p2 resident, p3 shift, p5 question, p6 window ID ("" = other), p7 date, p8 time, p9 answers "dp^a[^a]|dp^a", p10 not-performed reason.
		Resp ResidentCNADocSave(Req q)
		{
			if (q[9] == "" && q[10] == "") return Fail("Nothing to save.");
			DateTime on = DateTime.Now, d;
			if (q[7] != "" && DateTime.TryParse(q[7].Split(' ')[0] + " " + q[8], out d)) on = d;
			var s = q[6] == "" ? null : Windows(q[2], "").Where(w => w["ResidentCNADoc_ID"] == q[6] && w["CNAQuestion_Code"] == q[5]).FirstOrDefault();
			if (q[6] != "" && s == null) return Fail("Documentation window not found.");
			if (s == null)
			{
				var t = Store["cnaschedule"];
				var same = Windows(q[2], q[3]).FirstOrDefault();
				s = t.Add("ResidentCNADoc_ID", t.NextId("ResidentCNADoc_ID"), "Resident_ID", q[2], "CNAQuestion_Code", q[5], "Shift_ID", q[3],
					"CNAGroup", same == null ? "" : same["CNAGroup"], "Window_From", on.ToString("h:mm tt"), "Window_To", on.ToString("h:mm tt"));
			}
			Document(q, s, q[9], q[10], on);
			return Ok(QuestionList(q[2], q[3]));
		}

		Resp ResidentCNANotPerformedReasonsRetrieve(Req q) { return Ok(Tab(Store["cnanotperformed"].Rows, "CNAConfigNotPerformed_Code", "CNAConfigNotPerformed_Desc")); }

		// Answer text: choices by their descriptions, values as entered.
		string AnswerText(string answers)
		{
			return string.Join("; ", answers.Split('|').Where(a => a != "").Select(a => a.Split('^')).Select(a =>
			{
				var dp = Store["cnadatapoints"].Find("CNADataPoint_Code", a[0]);
				var vals = a.Skip(1).Select(v => { var c = Store["cnaanswers"].Where(x => x["CNADataPoint_Code"] == a[0] && x["Answer_Code"] == v).FirstOrDefault(); return c == null ? v : c["Answer_Desc"]; });
				return (dp == null ? a[0] : dp["CNADataPoint_Desc"]) + ": " + string.Join(", ", vals);
			}));
		}

		// p2 resident: one line per window, by question and time.
		Resp RetrieveCNASummaryDetails(Req q)
		{
			var st = new[] { "Documented", "Due", "Not documented", "Due in future" };
			return Ok(string.Join("\r\n", Windows(q[2], "").OrderBy(s => Num(s["CNAQuestion_Code"])).ThenBy(s => Num(s["Shift_ID"])).Select(s =>
			{
				var np = Store["cnanotperformed"].Find("CNAConfigNotPerformed_Code", s["CNAConfigNotPerformed_Code"]);
				var text = s["Status"] != "0" ? st[Num(s["Status"]) % 4] : np != null ? "Not performed: " + np["CNAConfigNotPerformed_Desc"] : AnswerText(s["Answers"]);
				return QName(s["CNAQuestion_Code"]) + " (" + Window(s) + "): " + text + (s["Status"] == "0" ? " [" + s["DocumentedOn"] + "]" : "");
			})));
		}
	}
}
