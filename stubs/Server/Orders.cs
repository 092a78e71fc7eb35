// Stand-in for the real server: order entry (OrderSelect*, OrderDetail*, OrderInfoQuery, DURAlertsQuery, DrugAltQuery).
// Orders (table orders) are drafts (Status 0) from OrderSelectProductSave until OrderSelectProductFinalSave
// makes them pending (1, queued) or standing (2, completed). Base: 1 new. Transcribed "0" once saved.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		// A page of rows: MorePages, then the rows.
		static Resp Paged(List<string[]> all, string page)
		{
			int p = (int)Num(page);
			return Ok((all.Count > (p + 1) * PageSize).ToString(), Tab(all.Skip(p * PageSize).Take(PageSize)));
		}

		static bool Has(string text, string part) { return part == "" || text.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0; }

		Rec Drug(string medId) { return Store["drugs"].Find("MedID", medId); }
		Rec OrderRec(string id) { return Store["orders"].Find("ClinicalOrder_ID", id); }
		string TypeDesc(string typeId) { var t = Store["ordertypes"].Find("OrderType_ID", typeId); return t == null ? "" : t["OrderType_Desc"]; }
		static bool Current(Rec o) { return (o["Status"] == "1" || o["Status"] == "2") && o["Base"] != "3"; }

		// DUR alerts of a drug for a resident: allergies to its class, and current orders of the same class.
		List<string[]> Alerts(string residentId, Rec drug, string orderId)
		{
			var list = new List<string[]>();
			if (drug == null) return list;
			foreach (var a in Store["allergies"].Where(a => a["Resident_ID"] == residentId && a["Status"] == "0").Select(a => Store["allergens"].Find("Allergen_ID", a["AllergicTo"])).Where(a => a != null && a["ClassID"] == drug["ClassID"]))
				list.Add(new[] { "1", "Allergy", a["Description"], "The resident is allergic to " + a["Description"] + "; " + drug["DrugDesc"] + " is in the same class.", drug["DrugDesc"] });
			foreach (var o in Store["orders"].Where(o => o["Resident_ID"] == residentId && o["ClinicalOrder_ID"] != orderId && Current(o)))
			{
				var d = Drug(o["MedID"]);
				if (d != null && d["ClassID"] == drug["ClassID"])
					list.Add(new[] { "3", "Duplicate", d["DrugDesc"], drug["DrugDesc"] + " duplicates the current order for " + d["DrugDesc"] + ".", drug["DrugDesc"] });
			}
			return list.OrderBy(a => a[0]).ToList();
		}

		string DurIcon(string residentId, Rec drug, string orderId = "") { var a = Alerts(residentId, drug, orderId); return a.Count > 0 ? a[0][0] : "9"; }

		// The 7 shared columns of a product row: MedID, desc, generic, FormData, DURIcon, ClassID, OrderSelectType.
		string[] DrugCols(string residentId, Rec d, string desc, string selectType, string orderId = "")
		{
			if (d == null) return new[] { "0", desc, "", "", "9", "0", selectType };
			return new[] { d["MedID"], desc == "" ? d["DrugDesc"] : desc, d["GenericName"], d["FormData"], DurIcon(residentId, d, orderId), d["ClassID"], selectType };
		}

		Rec LibraryRoot(string residentId)
		{
			var r = Store["residents"].Find("Resident_ID", residentId);
			return Store["orderlibrary"].Where(l => l["Parent_ID"] == "0" && r != null && l["Facility_ID"] == r["Facility_ID"]).FirstOrDefault();
		}

		// Library items under a node and its sub-libraries.
		IEnumerable<Rec> LibraryItems(string nodeId)
		{
			foreach (var l in Store["orderlibrary"].Where(l => l["Parent_ID"] == nodeId))
			{
				if (l["LibraryType"] == "1") foreach (var c in LibraryItems(l["OrderLibrary_ID"])) yield return c;
				else yield return l;
			}
		}

		string[] HistoryRow(Rec o)
		{
			var st = new Dictionary<string, string> { { "1", "Pending" }, { "2", "Standing" }, { "3", "Renewed" }, { "4", "D/C" }, { "5", "Expired" }, { "6", "Denied" } };
			string text; st.TryGetValue(o["Status"], out text);
			return DrugCols(o["Resident_ID"], Drug(o["MedID"]), o["Detail"], "2", o["ClinicalOrder_ID"]).Concat(new[] { o["ClinicalOrder_ID"], o["SIG"] != "" ? o["SIG"] : o["Detail"],
				o["Base"], o["Status"], text ?? "", o["PlacedOn"], o["Source"], o["OrderType_ID"], TypeDesc(o["OrderType_ID"]) }).ToArray();
		}

		Resp OrderSelectInitializePage(Req q)
		{
			var r = Store["residents"].Find("Resident_ID", q[2]);
			if (r == null) return Fail("The resident could not be found.");
			var docs = Store["users"].Where(u => u["Account_Code"] == q.S.Account["Account_Code"] && u["Users_Type"] == "10")
				.Select(u => new[] { u["Users_ID"], u["Users_Name"] });
			var types = Store["ordertypes"].Rows.Select(t => new[] { t["OrderType_ID"], t["OrderType_Desc"], t["DxRequired"] });
			var page = Store["orderpage"].Find("Facility_ID", r["Facility_ID"]) ?? new Rec();
			return Ok(Tab(new[] { new[] { "0", "" } }.Concat(docs)), Tab(new[] { new[] { "0", "", "0" } }.Concat(types)),
				Tab(new[] { new[] { page["DefaultTab"], page["SearchOption"], page["HxOption"] } }));
		}

		Resp OrderSelectProductFilter(Req q)
		{
			string res = q[10], type = Num(q[5]) > 0 ? q[5] : "";
			var rows = new List<string[]>();
			if (q[2] == "LibrarySearch")
			{
				var node = Store["orderlibrary"].Find("OrderLibrary_ID", q[4]);
				if (node == null) return Fail("The order library could not be found.");
				if (node["Parent_ID"] != "0") rows.Add(new[] { "0", "", "", "", "9", "0", "1", node["Parent_ID"], "", "9", "0", "1", "", "" });
				rows.AddRange(Store["orderlibrary"].Where(l => l["Parent_ID"] == q[4] && (l["LibraryType"] == "1" || type == "" || l["OrderType_ID"] == type))
					.Select(l => DrugCols(res, Drug(l["MedID"]), l["Desc"], "1").Concat(new[] { l["OrderLibrary_ID"], l["Detail"], l["LibraryType"], "0", l["Completable"], l["OrderType_ID"], TypeDesc(l["OrderType_ID"]) }).ToArray()));
				return Paged(rows, q[11]);
			}
			if (q[2] == "HistorySearch")
			{
				rows = Store["orders"].Where(o => o["Resident_ID"] == res && o["Status"] != "0" && (type == "" || o["OrderType_ID"] == type)
						&& (q[12] == "2" || (o["Status"] == "4") == (q[12] == "1")))
					.OrderByDescending(o => Num(o["ClinicalOrder_ID"])).Select(HistoryRow).ToList();
				return Paged(rows, q[11]);
			}
			string text = q[3];
			if (Bool(q[12]))
			{
				var root = Store["orderlibrary"].Find("OrderLibrary_ID", q[4]) ?? LibraryRoot(res);
				if (root != null)
					rows.AddRange(LibraryItems(root["OrderLibrary_ID"]).Where(l => (type == "" || l["OrderType_ID"] == type) && Has(l["Desc"], text))
						.Select(l => DrugCols(res, Drug(l["MedID"]), l["Desc"], "1").Concat(new[] { l["OrderLibrary_ID"], l["Detail"], "0", "", "Library", "", "Library", l["OrderType_ID"], TypeDesc(l["OrderType_ID"]) }).ToArray()));
			}
			if (Bool(q[13]))
				rows.AddRange(Store["orders"].Where(o => o["Resident_ID"] == res && o["Status"] != "0" && (type == "" || o["OrderType_ID"] == type) && Has(o["Detail"], text))
					.Select(o => { var h = HistoryRow(o); h[9] = "0"; h[13] = "History"; return h; }));
			if (Bool(q[14]) && (type == "" || type == "1"))
				rows.AddRange(Store["drugs"].Where(d => (Has(d["DrugDesc"], text) || Has(d["GenericName"], text))
						&& (q[6] == "2" || q[6] == "" || d["RxOTC"] == q[6]) && (q[7] == "2" || q[7] == "" || d["NonDrug"] == q[7])
						&& (q[8] == "1" || d["Discontinued"] != "1") && (q[9] != "1" || d["FormData"].StartsWith("30") || d["FormData"].StartsWith("60")))
					.OrderBy(d => d["DrugDesc"])
					.Select(d => DrugCols(res, d, "", "3").Concat(new[] { d["MedID"], "", "0", "", "", "", "Drug database", "1", TypeDesc("1") }).ToArray()));
			return Paged(rows, q[11]);
		}

		// p2 physician, p3 resident, p4 order type, p5 library item, p6 previous order, p7 MedID, p8 the draft to reuse.
		Resp OrderSelectProductSave(Req q)
		{
			if (Num(q[4]) == 0) return Fail("Select an order type.");
			var o = Num(q[8]) > 0 ? OrderRec(q[8]) : null;
			if (o != null && o["Status"] != "0") return Fail("The order is no longer a draft.");
			if (o == null) o = Store["orders"].Add("ClinicalOrder_ID", Store["orders"].NextId("ClinicalOrder_ID"), "Resident_ID", q[3], "Status", "0", "Base", "1");
			foreach (var g in Store["orderschedules"].Where(g => g["ClinicalOrder_ID"] == o["ClinicalOrder_ID"]).ToList()) Store["orderschedules"].Rows.Remove(g);
			var lib = q[5] != "" ? Store["orderlibrary"].Find("OrderLibrary_ID", q[5]) : null;
			var prev = q[6] != "" ? OrderRec(q[6]) : null;
			var d = Drug(q[7]);
			o["Users_Physician"] = q[2]; o["OrderType_ID"] = q[4]; o["MedID"] = d != null ? d["MedID"] : "";
			o["Detail"] = d != null ? d["DrugDesc"] : lib != null ? lib["Detail"] : prev != null ? prev["Detail"] : "";
			o["SIG"] = d == null ? "" : lib != null ? lib["Detail"] : prev != null ? prev["SIG"] : "";
			o["Source"] = lib != null ? "Library" : prev != null ? "History" : d != null ? "Drug database" : "New";
			return Ok(o["ClinicalOrder_ID"]);
		}

		string[] ScheduleRow(Rec g) { return new[] { g["Group_ID"], g["AddType"], g["Rotation"], g["DetailDay"], g["DetailTime"], g["Duration"], "" }; }

		// The order's schedule groups (AddPrompt in row 0: 2 = And/Then, 3 = also And-with-Then) and its summary row.
		Resp Schedules(Rec o)
		{
			var gs = Store["orderschedules"].Where(g => g["ClinicalOrder_ID"] == o["ClinicalOrder_ID"]).ToList();
			var rows = gs.Select(ScheduleRow).ToList();
			if (rows.Count > 0) rows[0][6] = gs.Any(g => g["AddType"] == "Then") ? "3" : "2";
			o["Schedule_Desc"] = string.Join(" ", gs.Select(g => string.Join(" ", new[] { g["AddType"], g["Rotation"], g["DetailDay"], g["DetailTime"], g["Duration"] }.Where(s => s != ""))));
			return Ok(Tab(rows), Tab(new[] { new[] { o["Schedule_Desc"], (gs.Count > 0).ToString() } }));
		}

		Rec Draft(string id)
		{
			var o = OrderRec(id);
			if (o == null || o["Status"] != "0") throw new InvalidOperationException("The order could not be found.");
			return o;
		}

		Resp OrderDetailRetrieve(Req q)
		{
			var o = OrderRec(q[2]);
			if (o == null) return Fail("The order could not be found.");
			var t = Store["ordertypes"].Find("OrderType_ID", o["OrderType_ID"]) ?? new Rec();
			var d = Drug(o["MedID"]);
			var doc = Store["users"].Find("Users_ID", o["Users_Physician"]);
			var row = new string[59];
			for (int i = 0; i < row.Length; i++) row[i] = "";
			row[0] = o["ClinicalOrder_ID"]; row[1] = q.User["Users_Type"] == "10" ? "3" : "2"; row[2] = doc == null ? "" : doc["Users_Name"]; row[3] = o["Resident_ID"];
			row[6] = t["DxRequired"]; row[7] = t["SchedRequired"]; row[9] = o["Schedule_Desc"]; row[11] = o["OrderType_ID"]; row[12] = t["OrderType_Desc"];
			row[13] = o["Detail"]; row[14] = "0"; row[20] = o["MedID"]; row[21] = o["SIG"]; row[29] = row[30] = row[31] = "0"; row[32] = "0"; row[36] = "0";
			row[42] = "0";
			var dx = (o["DxList"]).Split(',').Where(c => c != "").Select(c => Store["icd"].Find("ICD9_Code", c)).Where(c => c != null);
			var root = Store["dxlibrary"].Find("Parent_ID", "0");
			var lib = root == null ? new List<string[]>() : DxLibraryRows(root["DiagnosisLibrary_ID"]);
			var sch = Schedules(o);
			var dxp = Paged(lib, "0");
			return Ok(Tab(new[] { row }),
				Tab(Store["vendors"].Rows, "Product_ID", "Vendor_Desc", "Phone", "Fax", "Active", "OriginalRequired", "Vendor_ID"),
				sch.F[3], "", Tab(dx, "ICD9_Code", "Description"),
				Tab(Store["diagnoses"].Where(x => x["Resident_ID"] == o["Resident_ID"] && x["Status"] == "0").Select(x => new[] { x["ICD9_Code"], Desc("icd", "ICD9_Code", x["ICD9_Code"], "Description"),
					x["DateIdentified"], x["Physician_ID"], x["ResidentDiagnosis_ID"], "1", x["SequenceNumber"], (x["Primary"] == "1").ToString() })),
				dxp.F[4],
				root == null ? "" : Tab(new[] { new[] { root["DiagnosisLibrary_ID"], o["Resident_ID"], ((lib.Count + PageSize - 1) / PageSize).ToString(), dxp.F[3], "0", "False" } }),
				d == null ? "" : Tab(new[] { DrugCols(o["Resident_ID"], d, "", "3", o["ClinicalOrder_ID"]) }),
				d == null ? "" : Tab(new[] { new[] { d["MedID"], d["Route"], d["DEAClass"] } }),
				Tab(Store["drugsigs"].Where(s => s["MedID"] == o["MedID"]), "SIG", "QtyPerDose", "DosesPerDay", "NumDays", "CalcType", "QtyType", "SIGMethod", "SIGMeasure", "CalcMeasure"),
				d == null || d["RxNote"] == "" ? "" : Tab(new[] { new[] { d["RxNote"] } }));
		}

		Resp OrderDetailScheduleLibraryFilter(Req q)
		{
			var rows = Store["schedulelibrary"].Where(s => (s["Facility_ID"] == "" || s["Facility_ID"] == q[2]) && (s["OrderType_ID"] == "" || s["OrderType_ID"] == q[4])
				&& Has(s["Desc"], q[5]) && (q[6] == "" || s["Frequency"] == q[6])).Select(s => new[] { s["ScheduleLibrary_ID"], s["Desc"], s["Frequency"] }).ToList();
			return Paged(rows, q[7]);
		}

		Resp OrderDetailScheduleCreateFromLibrary(Req q)
		{
			var o = Draft(q[3]);
			var s = Store["schedulelibrary"].Find("ScheduleLibrary_ID", q[2]);
			if (s == null) return Fail("The schedule could not be found.");
			bool first = !Store["orderschedules"].Where(g => g["ClinicalOrder_ID"] == q[3]).Any();
			Store["orderschedules"].Add("Group_ID", Store["orderschedules"].NextId("Group_ID"), "ClinicalOrder_ID", q[3], "AddType", first ? "" : "And",
				"Rotation", s["Rotation"], "DetailDay", s["DetailDay"], "DetailTime", s["DetailTime"], "Duration", s["Duration"]);
			return Schedules(o);
		}

		// p3 add type, p4 schedule type, p5/p6 rotation count/unit, p7/p8 duration count/unit, p9 week days, p10 month dates,
		// p11 times, p12 date, p13 day ordinal, p14 PRN trigger.
		Resp OrderDetailScheduleGroupSave(Req q)
		{
			var o = Draft(q[2]);
			string[] kinds = { "", "PRN", "One time", "Now", "STAT" }, units = { "Occurrence", "Minute", "Hour", "Day", "Week", "Month" };
			string[] days = { "", "Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat" }, adds = { "", "And", "Then", "And" }, ords = { "", "1st", "2nd", "3rd", "4th" };
			int kind = (int)Num(q[4]), ru = (int)Num(q[6]), du = (int)Num(q[8]);
			if (kind < 0 || kind >= kinds.Length || ru < 0 || ru >= units.Length || du < 0 || du >= units.Length) return Fail("The schedule is not valid.");
			if (kind == 0 && Num(q[5]) <= 0) return Fail("Enter how often the schedule repeats.");
			bool first = !Store["orderschedules"].Where(g => g["ClinicalOrder_ID"] == q[2]).Any();
			var rot = kind == 0 ? "Every " + q[5] + " " + units[ru] + "(s)" : kinds[kind] + (Bool(q[14]) ? " (trigger)" : "");
			var day = string.Join(",", q[9].Split(',').Where(c => c != "").Select(c => days[Math.Min(7, (int)Num(c))]));
			if (q[13] != "") day = ords[Math.Min(4, (int)Num(q[13]))] + " " + day;
			if (q[10] != "") day = "Days " + q[10].TrimEnd(',');
			if (q[12] != "") day = q[12];
			Store["orderschedules"].Add("Group_ID", Store["orderschedules"].NextId("Group_ID"), "ClinicalOrder_ID", q[2], "AddType", first ? "" : adds[Math.Min(3, (int)Num(q[3]))],
				"Rotation", rot, "DetailDay", day, "DetailTime", q[11].TrimEnd(','), "Duration", q[7] == "" ? "" : "for " + q[7] + " " + units[du] + "(s)");
			return Schedules(o);
		}

		Resp OrderDetailScheduleGroupDelete(Req q)
		{
			var o = Draft(q[3]);
			var g = Store["orderschedules"].Where(x => x["Group_ID"] == q[2] && x["ClinicalOrder_ID"] == q[3]).FirstOrDefault();
			if (g == null) return Fail("The schedule could not be found.");
			Store["orderschedules"].Rows.Remove(g);
			var rest = Store["orderschedules"].Where(x => x["ClinicalOrder_ID"] == q[3]).FirstOrDefault();
			if (rest != null) rest["AddType"] = "";
			return Schedules(o);
		}

		// p4 desc, p5 text, p6 monitor type code.
		Resp OrderDetailProtocolFilter(Req q)
		{
			var rows = Store["protocols"].Where(p => (p["Facility_ID"] == "" || p["Facility_ID"] == q[2]) && Has(p["Protocol_Desc"], q[4]) && Has(p["Protocol_Text"], q[5])
				&& (q[6] == "" || p["MonitoringList"].Contains("," + q[6] + ","))).Select(p => new[] { p["Protocol_ID"], p["Protocol_Desc"], p["Protocol_Text"], p["MonitoringDesc"], p["MonitoringList"] }).ToList();
			return Paged(rows, q[7]);
		}

		// A level of the diagnosis library: "up" row (type 9) unless root, groups (type 1) and diagnoses.
		List<string[]> DxLibraryRows(string id)
		{
			var node = Store["dxlibrary"].Find("DiagnosisLibrary_ID", id);
			var rows = new List<string[]>();
			if (node == null) return rows;
			if (node["Parent_ID"] != "0") rows.Add(new[] { "Up one level", node["Parent_ID"], "9", "", "", "" });
			rows.AddRange(Store["dxlibrary"].Where(x => x["Parent_ID"] == id).Select(x => new[] { x["Desc"], x["DiagnosisLibrary_ID"], x["LibraryType"], x["ICD9_Code"], x["Desc"], "" }));
			for (int i = 0; i < rows.Count; i++) rows[i][5] = (i + 1).ToString();
			return rows;
		}

		Resp OrderDetailDxLibraryFilter(Req q)
		{
			if (Store["dxlibrary"].Find("DiagnosisLibrary_ID", q[2]) == null) return Fail("The diagnosis library could not be found.");
			return Paged(DxLibraryRows(q[2]), q[3]);
		}

		Resp OrderDetailDxSearchFilter(Req q)
		{
			var rows = Store["icd"].Where(x => x["ICD9_Code"].StartsWith(q[3], StringComparison.OrdinalIgnoreCase) && Has(x["Description"], q[4]))
				.Select(x => new[] { x["ICD9_Code"], x["Description"], x["ICD9_Code"] + " " + x["Description"] }).ToList();
			return Paged(rows, q[5]);
		}

		// Stores the finished order: queued = 1 pending approval, completed = 2 standing. The result is at position 2.
		Resp OrderSelectProductFinalSave(Req q)
		{
			var o = Draft(q[2]);
			if (o["OrderType_ID"] != q[3]) return Fail("The order type does not match the order.");
			bool complete = Bool(q[4]) && (q.User["Users_Type"] == "10" || Bool(q[9]));
			string[] names = { "", "", "", "", "Destinations", "StartDate", "StartTime", "LockSchedule", "Phone", "Stock", "LOA", "BackOrder", "Findings", "Protocol",
				"MonitorList", "DxList", "Detail", "ControlNum", "EKit", "EKitID", "Night", "DosageTaken", "SIG", "DAW", "AutoDC", "OffFormularyReason",
				"Justification", "CloseBatch", "Discipline", "Service", "Duration", "DurationType", "Precaution" };
			for (int i = 4; i < names.Length; i++) o[names[i]] = q[i + 1];
			o["Status"] = complete ? "2" : "1";
			o["Transcribed"] = "0";
			o["PlacedOn"] = DateTime.Now.ToString("MM/dd/yyyy h:mm tt");
			o["EnteredBy"] = q.User["Users_ID"];
			return Ok();
		}

		// p2 resident, p3 order (or library item when p4 is not 0).
		Resp OrderInfoQuery(Req q)
		{
			if (Num(q[4]) != 0)
			{
				var l = Store["orderlibrary"].Find("OrderLibrary_ID", q[3]);
				if (l == null || l["LibraryType"] == "1") return Ok("");
				var t = Store["ordertypes"].Find("OrderType_ID", l["OrderType_ID"]) ?? new Rec();
				var ld = Drug(l["MedID"]);
				return Ok(Tab(new[] { new[] { l["OrderLibrary_ID"], t["Abbrev"], l["OrderType_ID"], l["Desc"], ld == null ? "" : ld["DrugDesc"], ld == null ? "" : l["Detail"],
					"", "", t["DxRequired"], "0", ld == null ? l["Detail"] : "", "", "", "", "", ld == null ? "9" : DurIcon(q[2], ld), ld == null ? "" : ld["MedID"] } }));
			}
			var o = OrderRec(q[3]);
			if (o == null || o["Resident_ID"] != q[2] || o["Status"] == "0") return Ok("");
			var d = Drug(o["MedID"]);
			Func<string, string> yn = s => Bool(s) ? "Yes" : "No";
			var h = HistoryRow(o);
			var dx = string.Join("; ", o["DxList"].Split(',').Where(c => c != "").Select(c => { var x = Store["icd"].Find("ICD9_Code", c); return x == null ? c : c + "-" + x["Description"]; }));
			var sendTo = string.Join(", ", o["Destinations"].Split(',').Select(v => Store["vendors"].Find("Product_ID", v)).Where(v => v != null).Select(v => v["Vendor_Desc"]));
			var mon = string.Join("; ", o["MonitorList"].Split(',').Where(m => m != "").Select(m => m.Replace("|", " ").Trim()));
			return Ok(Tab(new[] { new[] { d == null ? "" : d["MedID"], o["Detail"], d == null ? "9" : DurIcon(q[2], d, o["ClinicalOrder_ID"]), h[11], o["Status"] == "1" ? "Pending approval" : "",
				o["SIG"], "", "", o["Findings"], yn(o["Phone"]), yn(o["AutoDC"]), yn(o["LOA"]), yn(o["DAW"]), yn(o["Stock"]), yn(o["EKit"]), o["EKitID"], yn(o["Night"]), o["DosageTaken"],
				sendTo, "", "", o["Schedule_Desc"], o["Protocol"], mon, "", dx, (o["StartDate"] + " " + o["StartTime"]).Trim(), "" } }));
		}

		// p2 MedID, p3 resident, p4 order. 3 = drug header, 4 = alerts (severity, type, desc, details, drug).
		Resp DURAlertsQuery(Req q)
		{
			var d = Drug(q[2]) ?? Drug(OrderRec(q[4])?["MedID"]); // an order opened by its id alone sends MedID 0
			if (d == null) return Fail("The drug could not be found.");
			return Ok(Tab(new[] { DrugCols(q[3], d, "", "3", q[4]) }), Tab(Alerts(q[3], d, q[4])));
		}

		// p2 page, p3 MedID, p4 ClassID, p5 resident, p7 alt type (0 therapy class). 3 = class header, 4 = alternatives, 5 = more.
		Resp DrugAltQuery(Req q)
		{
			var cls = Store["drugclasses"].Find("ClassID", q[4]);
			var rows = Store["drugs"].Where(d => d["ClassID"] == q[4] && d["MedID"] != q[3] && d["Discontinued"] != "1")
				.OrderBy(d => d["DrugDesc"]).Select(d => DrugCols(q[5], d, "", "5").Concat(new[] { "", d["Manufacturer"] }).ToArray()).ToList();
			var page = Paged(rows, q[2]);
			return Ok(Tab(new[] { new[] { cls == null ? "" : cls["ClassName"], "", q[4] == "" ? "0" : q[4], q[7] == "" ? "0" : q[7] } }), page.F[4], page.F[3]);
		}
	}

}
