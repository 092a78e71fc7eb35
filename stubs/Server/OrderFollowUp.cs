// Stand-in for the real server: order follow-up (OrderDC*, OrderStoreInkImage, OrderHold*, OrderRequest*, OrderNewRequest*).
// A D/C is a new order (Base 3, Original = the order); completed it ends the original (Status 4), queued it waits (Status 1).
// Holds are columns of the order (HoldStart, HoldEnd, HoldReason, HoldFindings, HoldPhysician, HoldApproved).
using System;
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		string Level(Req q) { return q.User["Users_Type"] == "10" ? "3" : "2"; }

		// Resident bar row: Resident_ID, Name, AllergyFlag, MedicalAlerts.
		string Bar(string residentId)
		{
			var r = Resident(residentId) ?? new Rec();
			return Tab(new[] { new[] { r["Resident_ID"], r["Last_Name"] + ", " + r["First_Name"], r["AllergyFlag"], r["MedicalAlerts"] } });
		}

		Rec Standing(string id)
		{
			var o = OrderRec(id);
			if (o == null || o["Status"] != "2" || o["Base"] == "3") throw new InvalidOperationException("The order is not a standing order.");
			return o;
		}

		Resp OrderDCQuery(Req q)
		{
			var o = Standing(q[3]);
			var d = Drug(o["MedID"]);
			var dc = Store["orders"].Where(x => x["Original"] == o["ClinicalOrder_ID"] && x["Base"] == "3" && x["Status"] == "1").LastOrDefault();
			var row = new[] { o["OrderType_ID"], "True", UserName(o["Users_Physician"]), o["Detail"], o["SIG"], "", "", "0", Bool(o["Stock"]).ToString(), "False",
				Bool(o["Phone"]).ToString(), Bool(o["DAW"]).ToString(), UserName(o["EnteredBy"]), o["DxList"], o["Resident_ID"], o["Users_Physician"], "0", "0" };
			return Ok(Level(q), Tab(new[] { row }),
				Tab(Store["vendors"].Rows.Select(v => new[] { v["Product_ID"], v["Vendor_Desc"], o["Destinations"].Split(',').Contains(v["Product_ID"]) ? "1" : v["Active"], v["OriginalRequired"] })),
				"", Tab(Physicians(q), "Users_ID", "Users_Name"), Tab(Store["dcreasons"].Rows, "Code", "Reason"),
				dc == null ? "" : Tab(new[] { new[] { dc["DCReason"], dc["Findings"], dc["Phone"], dc["Transcribed"], dc["Users_Physician"] } }),
				d == null ? "" : Tab(new[] { DrugCols(o["Resident_ID"], d, "", "2", o["ClinicalOrder_ID"]) }));
		}

		// Takes (and uses up) the user's stored ink of a kind.
		bool TakeInk(Req q, string kind)
		{
			var i = Store["orderink"].Where(x => x["Users_ID"] == q.User["Users_ID"] && x["Kind"] == kind).FirstOrDefault();
			if (i != null) Store["orderink"].Rows.Remove(i);
			return i != null;
		}

		// p3 order, p4 destinations, p7 approve, p8 physician, p9 phone, p10 findings, p12 reason. A completed D/C of a
		// controlled drug needs the user's signature, of a DAW order a DAW sample (the error text is the token).
		Resp OrderDCSave(Req q)
		{
			var o = Standing(q[3]);
			if (Num(q[12]) == 0 || Store["dcreasons"].Find("Code", q[12]) == null) return Fail("Select a reason for the discontinue.");
			if (q[12] == "1" && q[10].Trim() == "") return Fail("Enter the clinical findings for the reason Other.");
			if (Store["users"].Find("Users_ID", q[8]) == null) return Fail("Select a physician.");
			bool approve = Bool(q[7]);
			var d = Drug(o["MedID"]);
			if (approve && d != null && d["DEAClass"] != "0" && !Store["orderink"].Where(x => x["Users_ID"] == q.User["Users_ID"] && x["Kind"] == "0").Any())
				return Fail("A signature is required to discontinue a controlled substance.", "4");
			if (approve && Bool(o["DAW"]) && !Store["orderink"].Where(x => x["Users_ID"] == q.User["Users_ID"] && x["Kind"] == "1").Any())
				return Fail(q.S.DawToken, "5");
			TakeInk(q, "0"); TakeInk(q, "1");
			foreach (var old in Store["orders"].Where(x => x["Original"] == o["ClinicalOrder_ID"] && x["Base"] == "3" && x["Status"] == "1").ToList()) Store["orders"].Rows.Remove(old);
			var dc = Store["orders"].Add("ClinicalOrder_ID", Store["orders"].NextId("ClinicalOrder_ID"), "Resident_ID", o["Resident_ID"], "Users_Physician", q[8],
				"OrderType_ID", o["OrderType_ID"], "MedID", o["MedID"], "Detail", "D/C " + o["Detail"], "SIG", o["SIG"], "Status", approve ? "2" : "1", "Base", "3",
				"Transcribed", "0", "PlacedOn", DateTime.Now.ToString("MM/dd/yyyy h:mm tt"), "Source", "D/C", "Original", o["ClinicalOrder_ID"], "DCReason", q[12],
				"Findings", q[10], "Phone", Bool(q[9]) ? "1" : "0", "Destinations", q[4], "EnteredBy", q.User["Users_ID"]);
			if (approve) o["Status"] = "4";
			foreach (var v in q[4].Split(',').Where(v => v != ""))
				Store["transmissions"].Add("Batch_ID", Store["transmissions"].NextId("Batch_ID"), "Resident_ID", o["Resident_ID"], "Product_ID", v,
					"Status", "20", "BatchDate", dc["PlacedOn"], "Orders", dc["ClinicalOrder_ID"]);
			return Ok(dc["ClinicalOrder_ID"], "");
		}

		// p2 kind (0 signature, 1 DAW with p3 the token), p4 hex strokes.
		Resp OrderStoreInkImage(Req q)
		{
			if (q[4] == "") return Fail("The signature is empty.");
			if (q[2] == "1" && q[3] != q.S.DawToken) return Fail("The DAW token is not valid.");
			Store["orderink"].Add("Users_ID", q.User["Users_ID"], "Kind", q[2] == "1" ? "1" : "0", "Ink", q[4]);
			return Ok();
		}

		static string[] Split(string dateTime) { var p = (dateTime + " ").Split(new[] { ' ' }, 2); return new[] { p[0], p[1].Trim() }; }

		Resp OrderHoldInitializePage(Req q)
		{
			var o = Standing(q[2]);
			var d = Drug(o["MedID"]);
			var reasons = Store["holdreasons"].Rows.Select(r => new[] { r["Code"], r["Reason"] });
			var reason = Store["holdreasons"].Find("Code", o["HoldReason"]) ?? new Rec();
			string[] s = Split(o["HoldStart"]), e = Split(o["HoldEnd"]);
			var order = new[] { o["ClinicalOrder_ID"], o["ClinicalOrder_ID"], Level(q), "0", "0", "0", "False", "False", o["Transcribed"], o["Resident_ID"], o["Users_Physician"],
				UserName(o["Users_Physician"]), o["HoldReason"], reason["Reason"], o["HoldFindings"], o["HoldStart"], o["HoldEnd"], s[0], s[1], e[0], e[1] };
			var info = new string[22];
			for (int i = 0; i < info.Length; i++) info[i] = "";
			info[0] = o["ClinicalOrder_ID"]; info[1] = o["OrderType_ID"]; info[2] = TypeDesc(o["OrderType_ID"]); info[5] = o["Detail"]; info[7] = o["SIG"]; info[8] = o["Schedule_Desc"];
			var hold = o["HoldStart"] == "" ? "" : Tab(new[] { new[] { o["ClinicalOrder_ID"], UserName(o["HoldPhysician"]), reason["Reason"], o["HoldFindings"], s[0], s[1], e[0], e[1] } });
			return Ok(Tab(new[] { new[] { "0", "" } }.Concat(Physicians(q).Select(u => new[] { u["Users_ID"], u["Users_Name"] }))),
				Tab(new[] { new[] { "0", "" } }.Concat(reasons)), Tab(new[] { info }), Tab(new[] { order }), hold,
				d == null ? "" : Tab(new[] { DrugCols(o["Resident_ID"], d, "", "2", o["ClinicalOrder_ID"]) }));
		}

		// p3 order, p4 approve, p6 physician, p7 reason, p8/p9 start/end "date time" (both "" cancel the hold), p10 findings.
		Resp OrderHoldSave(Req q)
		{
			var o = Standing(q[3]);
			if (q[8] == "" && q[9] == "")
			{
				foreach (var c in new[] { "HoldStart", "HoldEnd", "HoldReason", "HoldFindings", "HoldPhysician", "HoldApproved" }) o[c] = "";
				return Ok();
			}
			DateTime s, e;
			if (!DateTime.TryParse(q[8], out s) || !DateTime.TryParse(q[9], out e)) return Fail("Enter the start and end of the hold as a date and time.");
			if (e <= s) return Fail("The hold must end after it starts.");
			if (Store["holdreasons"].Find("Code", q[7]) == null) return Fail("Select a hold reason.");
			o["HoldStart"] = s.ToString("MM/dd/yyyy h:mm tt"); o["HoldEnd"] = e.ToString("MM/dd/yyyy h:mm tt");
			o["HoldReason"] = q[7]; o["HoldFindings"] = q[10]; o["HoldPhysician"] = q[6]; o["HoldApproved"] = Bool(q[4]) ? "1" : "0";
			return Ok();
		}

		// Pending orders of a view: 0 all, 1 requests, 7 new orders to sign off, 8 D/C orders to sign off.
		static bool InView(Rec o, string view)
		{
			if (o["Status"] != "1") return false;
			bool req = o["Source"] == "Request", dc = o["Base"] == "3";
			return view == "1" ? req : view == "7" ? !req && !dc : view == "8" ? dc : true;
		}

		// p2 page, p3 view, p4 facility, p5 physician. 5 = one row per resident and physician, 6 = physicians (name, ID).
		Resp OrderRequestQuery(Req q)
		{
			var rows = Store["orders"].Where(o => InView(o, q[3]) && InScope(o["Resident_ID"], q[4], "") && (Num(q[5]) <= 0 || o["Users_Physician"] == q[5]))
				.GroupBy(o => new { R = o["Resident_ID"], P = o["Users_Physician"] }).Select(g =>
				{
					var r = Resident(g.Key.R) ?? new Rec();
					DateTime born; int age = DateTime.TryParse(r["Birth_Date"], out born) ? (int)((DateTime.Today - born).TotalDays / 365.25) : 0;
					var lib = LibraryRoot(g.Key.R);
					return new[] { g.Count().ToString(), UserName(g.Key.P), g.Key.P, g.Min(o => Placed(o)).ToString("MM/dd/yyyy"), g.Key.R, r["Last_Name"] + ", " + r["First_Name"],
						r["Gender"] + " " + age, r["Room"] + "-" + r["Bed"], g.Count(o => Bool(o["Stat"])).ToString(), lib == null ? "0" : lib["OrderLibrary_ID"] };
				}).OrderBy(x => x[5]).ToList();
			var page = Paged(rows, q[2]);
			var docs = Physicians(q).Select(u => new[] { u["Users_ID"] == q.User["Users_ID"] ? "My Orders" : u["Users_Name"], u["Users_ID"] });
			return Ok(rows.Count.ToString(), page.F[3], page.F[4], Tab(new[] { new[] { "All", "0" } }.Concat(docs)));
		}

		// p2 view, p3 resident, p4 physician, p5 1 = the user's own. 3 = resident bar, 4 = orders (ID, date, description, physician).
		Resp OrderRequestDetailsQuery(Req q)
		{
			if (Resident(q[3]) == null) return Fail("The resident could not be found.");
			string doc = q[5] == "1" ? q.User["Users_ID"] : Num(q[4]) > 0 ? q[4] : "";
			return Ok(Bar(q[3]), Tab(Store["orders"].Where(o => o["Resident_ID"] == q[3] && InView(o, q[2]) && (doc == "" || o["Users_Physician"] == doc))
				.OrderBy(Placed).Select(o => new[] { o["ClinicalOrder_ID"], Placed(o).ToString("MM/dd"), o["Detail"], UserName(o["Users_Physician"]) })));
		}

		// 3 = physicians (name, ID), 4 = order types (description, code).
		Resp OrderNewRequestQuery(Req q)
		{
			if (Resident(q[2]) == null) return Fail("The resident could not be found.");
			return Ok(Tab(Physicians(q), "Users_Name", "Users_ID"), Tab(Store["ordertypes"].Rows, "OrderType_Desc", "OrderType_ID"));
		}

		// p2 resident, p3 physician, p4 order type, p5 findings: a pending request.
		Resp OrderNewRequestQueueOrder(Req q)
		{
			if (Resident(q[2]) == null) return Fail("The resident could not be found.");
			if (!Physicians(q).Any(u => u["Users_ID"] == q[3])) return Fail("Select a physician.");
			if (Store["ordertypes"].Find("OrderType_ID", q[4]) == null) return Fail("Select an order type.");
			if (q[5].Trim() == "") return Fail("Enter the clinical findings.");
			Store["orders"].Add("ClinicalOrder_ID", Store["orders"].NextId("ClinicalOrder_ID"), "Resident_ID", q[2], "Users_Physician", q[3], "OrderType_ID", q[4],
				"Detail", TypeDesc(q[4]) + " request: " + q[5], "Findings", q[5], "Status", "1", "Base", "1", "Transcribed", "0", "Source", "Request",
				"PlacedOn", DateTime.Now.ToString("MM/dd/yyyy h:mm tt"), "EnteredBy", q.User["Users_ID"]);
			return Ok();
		}
	}
}
