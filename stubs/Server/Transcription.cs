// Stand-in for the real server: transcription (Transcribed*) and pharmacy transmissions (Transmission*).
// Transmission batches (table transmissions): Status 0 sending, 10 error, 11 cancelled, 20 sent; Orders = ClinicalOrder_IDs.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		static readonly Dictionary<string, string> StatusText = new Dictionary<string, string> { { "1", "Pending" }, { "2", "Standing" }, { "4", "D/C" }, { "6", "Denied" } };
		static readonly Dictionary<string, string> BaseText = new Dictionary<string, string> { { "1", "New" }, { "2", "Renewal" }, { "3", "D/C" } };
		static readonly Dictionary<string, string> BatchText = new Dictionary<string, string> { { "0", "Sending" }, { "10", "Error" }, { "11", "Cancelled" }, { "20", "Sent" } };
		static string Text(Dictionary<string, string> d, string k) { string t; return d.TryGetValue(k, out t) ? t : ""; }

		// Period: 0 today, 1 yesterday, 2 this week, 3 last week, 4 this month, anything else all dates.
		static bool InPeriod(string date, string period)
		{
			DateTime d, t = DateTime.Today, week = t.AddDays(-(int)t.DayOfWeek);
			if (!DateTime.TryParse(date, out d)) return period == "5";
			d = d.Date;
			switch (period)
			{
				case "0": return d == t;
				case "1": return d == t.AddDays(-1);
				case "2": return d >= week;
				case "3": return d >= week.AddDays(-7) && d < week;
				case "4": return d.Year == t.Year && d.Month == t.Month;
				default: return true;
			}
		}

		// Saved orders of the filter: 0 not transcribed, 1 transcribed, 2 all.
		static bool ToTranscribe(Rec o, string filter, string period)
		{
			return (o["Transcribed"] == "0" || o["Transcribed"] == "1") && o["Status"] != "0" && (filter == "2" || o["Transcribed"] == (filter == "1" ? "1" : "0")) && InPeriod(o["PlacedOn"], period);
		}

		// p2 page, p3 facility, p4 unit, p5 filter, p6 period. 5 = units, 6 = residents (name, ID, count).
		Resp TranscribedQuery(Req q)
		{
			var rows = Store["orders"].Where(o => ToTranscribe(o, q[5], q[6]) && InScope(o["Resident_ID"], q[3], q[4])).GroupBy(o => o["Resident_ID"])
				.Select(g => { var r = Resident(g.Key) ?? new Rec(); return new[] { r["Last_Name"] + ", " + r["First_Name"], g.Key, g.Count().ToString() }; })
				.OrderBy(r => r[0]).ToList();
			var page = Paged(rows, q[2]);
			var units = Store["units"].Where(u => q[3] == "" || u["Facility_ID"] == q[3]).Select(u => new[] { u["Unit_Desc"], u["Unit_ID"], u["Facility_ID"] });
			return Ok(rows.Count.ToString(), page.F[3], Tab(units), page.F[4]);
		}

		// p2 unit, p3 resident, p4 filter, p5 period. 3 = resident bar, 4 = orders.
		Resp TranscribedDetails(Req q)
		{
			if (Resident(q[3]) == null) return Fail("The resident could not be found.");
			return Ok(Bar(q[3]), Tab(Store["orders"].Where(o => o["Resident_ID"] == q[3] && ToTranscribe(o, q[4], q[5])).Select(o => new[] {
				o["ClinicalOrder_ID"], o["Status"], Text(StatusText, o["Status"]), (o["Transcribed"] == "1").ToString(), o["Transcribed"] == "1" ? "Completed" : "",
				o["Detail"], o["PlacedOn"], o["Base"], Text(BaseText, o["Base"]), o["SIG"], o["Schedule_Desc"],
				o["HoldStart"] == "" ? "" : o["HoldStart"] + " - " + o["HoldEnd"] })));
		}

		// p2 order ("" = all of the resident's orders in filter p5 and period p6), p3 1 transcribed / 0 not, p4 resident.
		Resp TranscribedUpdate(Req q)
		{
			var list = q[2] != "" ? Store["orders"].Where(o => o["ClinicalOrder_ID"] == q[2] && o["Resident_ID"] == q[4] && ToTranscribe(o, "2", "5")).ToList()
				: Store["orders"].Where(o => o["Resident_ID"] == q[4] && ToTranscribe(o, q[5], q[6])).ToList();
			if (list.Count == 0) return Fail("The order could not be found.");
			foreach (var o in list) o["Transcribed"] = q[3] == "1" ? "1" : "0";
			return Ok();
		}

		Rec Batch(string id)
		{
			var b = Store["transmissions"].Find("Batch_ID", id);
			if (b == null) throw new InvalidOperationException("The transmission could not be found.");
			return b;
		}

		// p2 page, p3 facility, p4 status (50 all), p5 period.
		Resp TransmissionQuery(Req q)
		{
			var rows = Store["transmissions"].Where(b => (q[4] == "50" || b["Status"] == q[4]) && InPeriod(b["BatchDate"], q[5]) && InScope(b["Resident_ID"], q[3], ""))
				.OrderByDescending(b => Num(b["Batch_ID"])).Select(b =>
				{
					var r = Resident(b["Resident_ID"]) ?? new Rec();
					var v = Store["vendors"].Find("Product_ID", b["Product_ID"]) ?? new Rec();
					return new[] { b["Batch_ID"], b["Status"], Placed(b).ToString("MM/dd"), b["Orders"].Split(',').Count(x => x != "").ToString(),
						r["Last_Name"] + ", " + r["First_Name"], b["Resident_ID"], v["Vendor_Desc"], b["Product_ID"] };
				}).ToList();
			var page = Paged(rows, q[2]);
			return Ok(rows.Count.ToString(), page.F[3], page.F[4]);
		}

		// A batch's or an order's date.
		static DateTime Placed(Rec r) { DateTime d; DateTime.TryParse(r["BatchDate"] != "" ? r["BatchDate"] : r["PlacedOn"], out d); return d; }

		// p2 batch, p3 resident. 3 = batch, 4 = resident bar, 5 = orders.
		Resp TransmissionDetails(Req q)
		{
			var b = Batch(q[2]);
			var v = Store["vendors"].Find("Product_ID", b["Product_ID"]) ?? new Rec();
			var ids = b["Orders"].Split(',').Where(x => x != "").ToList();
			return Ok(Tab(new[] { new[] { v["Vendor_Desc"], b["BatchDate"], b["Status"], Text(BatchText, b["Status"]) } }), Bar(b["Resident_ID"]),
				Tab(ids.Select((id, i) => { var o = OrderRec(id) ?? new Rec(); return new[] { (i + 1).ToString(), id, o["Detail"], o["Base"], Text(BaseText, o["Base"]), "1" }; })));
		}

		// Only a batch in error is sent again (the stand-in's pharmacy takes it) or cancelled; the orders stay as they are.
		Resp TransmissionResend(Req q) { return SetBatch(q[2], "20"); }
		Resp TransmissionCancel(Req q) { return SetBatch(q[2], "11"); }

		Resp SetBatch(string id, string status)
		{
			var b = Batch(id);
			if (b["Status"] != "10") return Fail("Only a transmission in error can be sent again or cancelled.");
			b["Status"] = status;
			return Ok();
		}
	}
}
