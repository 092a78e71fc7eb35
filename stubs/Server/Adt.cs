// Stand-in for the real server: admissions, transfers, room detail, discharges and census, from tables
// residents, rooms (beds listed per room), transfers, outsidefacilities and dispositions.
// Room_ID is the resident's Room; a bed's ID is its room and letter (Bed_ID "101A"); physicians are users of type 10.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		static string Name(Rec r) { return r["Last_Name"] + ", " + r["First_Name"]; }
		static bool Occupying(Rec r) { return (r["Status"] == "0" || r["Status"] == "1") && r["Room"] != ""; }
		static string[] Beds(Rec room) { return room["Beds"].Split(',').Select(b => b.Trim()).Where(b => b != "").ToArray(); }
		Rec Occupant(Rec room, string bed) { return Store["residents"].Where(r => Occupying(r) && r["Facility_ID"] == room["Facility_ID"] && r["Room"] == room["Room_ID"] && r["Bed"] == bed).FirstOrDefault(); }
		Rec AdtResident(string id) { var r = Store["residents"].Find("Resident_ID", id); if (r == null) throw new Exception("Resident " + id + " was not found."); return r; }
		string Desc(string table, string idCol, string id, string descCol) { var r = Store[table].Find(idCol, id); return r == null ? "" : r[descCol]; }

		IEnumerable<Rec> Physicians(Req q) { return Store["users"].Where(u => u["Users_Type"] == "10" && u["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(u => u["Users_Name"]); }
		IEnumerable<Rec> AccountFacilities(Req q) { return Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(f => f["Facility_Desc"]); }
		string Outside(Req q) { return Tab(Store["outsidefacilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(f => f["FacilityOutside_Desc"]), "FacilityOutside_Desc", "FacilityOutside_ID"); }
		static string Now() { return DateTime.Now.ToString("MM/dd/yyyy HH:mm", CultureInfo.InvariantCulture); }
		static DateTime AdtDate(string s) { DateTime d; return DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out d) ? d : DateTime.MinValue; }

		// Residents admitted within the past 24 hours in the user's facility (all facilities without one).
		Resp AdmissionsQuery(Req q)
		{
			var since = DateTime.Now.AddHours(-24).Date;
			var rows = Store["residents"].Where(r => (q.User["Facility_ID"] == "" || r["Facility_ID"] == q.User["Facility_ID"]) && AdtDate(r["Admission_Date"]) >= since)
				.OrderByDescending(r => AdtDate(r["Admission_Date"])).Select(r => new[] {
					r["Status"] == "0" ? "1" : r["Status"] == "10" ? "2" : "3", r["Resident_ID"], Name(r), r["Room"] == "" ? "" : r["Room"] + "-" + r["Bed"], r["Admission_Date"],
					Desc("facilities", "Facility_ID", r["Facility_ID"], "Facility_Desc"), Desc("units", "Unit_ID", r["Unit_ID"], "Unit_Desc"),
					Desc("users", "Users_ID", r["Attending_ID"], "Users_Name"), Desc("users", "Users_ID", r["Admitted_By"], "Users_Name"), r["Gender"], r["Birth_Date"],
					r["Room"], r["Bed"], r["Status"], r["Attending_ID"], r["AllergyFlag"], r["MedicalAlerts"], "0" });
			return Ok(Tab(rows));
		}

		// The open LOA (type 9) or hospital (type 11) transfer of a resident, if any.
		Rec OpenLeave(string resident, string type) { return Store["transfers"].Where(t => t["Resident_ID"] == resident && t["Type"] == type && t["Open"] == "1").FirstOrDefault(); }

		// p2 resident. Units, rooms (grouped by unit) and beds (grouped by room) of the resident's facility.
		Resp TransferQuery(Req q)
		{
			var res = AdtResident(q[2]);
			var rooms = Store["rooms"].Where(r => r["Facility_ID"] == res["Facility_ID"]).OrderBy(r => Num(r["Unit_ID"])).ThenBy(r => Num(r["Room_ID"])).ToList();
			var roomRows = rooms.Select(r => new[] { r["Room_Desc"], r["Room_ID"], r["Unit_ID"],
				Beds(r).Select(b => Occupant(r, b)).Any(o => o != null && o != res && o["Gender"] != res["Gender"]) ? "1" : "0" });
			var bedRows = rooms.SelectMany(r => Beds(r).Select(b => new[] { b + (Occupant(r, b) == null ? "" : " (occupied)"), r["Room_ID"] + b, r["Room_ID"] }));
			Rec loa = OpenLeave(res["Resident_ID"], "9"), ht = OpenLeave(res["Resident_ID"], "11");
			var leave = new[] { loa == null ? "0" : loa["Transfer_ID"], loa == null ? "" : loa["EventDate"], loa == null ? "" : loa["ExpReturn"], loa == null ? "" : loa["Reason"],
				ht == null ? "0" : ht["Transfer_ID"], ht == null ? "" : ht["EventDate"], ht == null ? "" : ht["ExpReturn"], ht == null ? "" : ht["Reason"],
				ht == null ? "0" : ht["FacilityOutside_ID"], ht == null ? "" : Desc("outsidefacilities", "FacilityOutside_ID", ht["FacilityOutside_ID"], "FacilityOutside_Desc") };
			return Ok(Deny(q, "ADTApprove") == "" ? "1" : "0", "1", Tab(Physicians(q), "Users_Name", "Users_ID"),
				Tab(Store["units"].Where(u => u["Facility_ID"] == res["Facility_ID"]).OrderBy(u => Num(u["Unit_ID"])), "Unit_Desc", "Unit_ID"),
				Tab(roomRows), Tab(bedRows), Outside(q), Tab(new[] { leave }));
		}

		Rec Transfer(Req q, Rec res, string type, string date)
		{
			var t = Store["transfers"];
			return t.Add("Transfer_ID", t.NextId("Transfer_ID"), "Resident_ID", res["Resident_ID"], "Type", type, "EventDate", date, "Reason", q[12],
				"From", res["Room"] + res["Bed"], "Users_ID", q.User["Users_ID"], "Open", "0");
		}

		// p2 resident, p4-p7 new unit/room/bed/physician, p12 reason, p13 type, p14 date, p15 expected return, p16 outside facility, p17 swap resident.
		Resp TransferSave(Req q)
		{
			var res = AdtResident(q[2]);
			switch (q[13])
			{
				case "3":
					var room = Store["rooms"].Find("Room_ID", q[5]);
					var bed = room == null ? null : Beds(room).FirstOrDefault(b => room["Room_ID"] + b == q[6]);
					if (bed == null || room["Unit_ID"] != q[4] || room["Facility_ID"] != res["Facility_ID"]) return Fail("The bed was not found in the chosen unit and room.");
					var occ = Occupant(room, bed);
					if (occ != null && occ != res) return Fail("Bed " + room["Room_Desc"] + "-" + bed + " is occupied by " + Name(occ) + ". Use Bed Swap to exchange beds.");
					Transfer(q, res, "3", q[14])["To"] = q[6];
					res["Unit_ID"] = q[4]; res["Room"] = room["Room_ID"]; res["Bed"] = bed;
					break;
				case "20":
					var other = Store["residents"].Find("Resident_ID", q[17]);
					if (other == null || other == res || !Occupying(other) || other["Facility_ID"] != res["Facility_ID"]) return Fail("The swap resident is not in a bed of the same facility.");
					Transfer(q, res, "20", q[14])["To"] = other["Room"] + other["Bed"];
					Transfer(q, other, "20", q[14])["To"] = res["Room"] + res["Bed"];
					foreach (var c in new[] { "Unit_ID", "Room", "Bed" }) { var v = res[c]; res[c] = other[c]; other[c] = v; }
					break;
				case "8":
					if (!Physicians(q).Any(p => p["Users_ID"] == q[7])) return Fail("The physician was not found.");
					Transfer(q, res, "8", q[14])["To"] = q[7];
					res["Attending_ID"] = q[7];
					break;
				case "9": case "11":
					if (OpenLeave(res["Resident_ID"], "9") != null || OpenLeave(res["Resident_ID"], "11") != null) return Fail("The resident already has an open leave.");
					var t = Transfer(q, res, q[13], q[14]);
					t["Open"] = "1"; t["ExpReturn"] = q[15]; t["FacilityOutside_ID"] = q[16];
					break;
				case "10": case "12":
					var open = OpenLeave(res["Resident_ID"], q[13] == "10" ? "9" : "11");
					if (open == null) return Fail("The resident has no open leave to return from.");
					open["Open"] = "0"; open["ReturnDate"] = q[14];
					break;
				default:
					return Fail("Unknown transfer type: " + q[13]);
			}
			return Ok();
		}


		// p2 room ID. One room row and one row per bed.
		Resp RoomDetailQuery(Req q)
		{
			var room = Store["rooms"].Find("Room_ID", q[2]);
			if (room == null) return Ok("", "");
			var occ = Beds(room).Select(b => Occupant(room, b)).ToList();
			return Ok(Tab(new[] { new[] { room["Room_Desc"], Desc("units", "Unit_ID", room["Unit_ID"], "Unit_Desc"), Desc("facilities", "Facility_ID", room["Facility_ID"], "Facility_Desc"),
					occ.Count(o => o != null && o["Gender"] == "M").ToString(), occ.Count(o => o != null && o["Gender"] == "F").ToString(), occ.Count(o => o == null).ToString() } }),
				Tab(Beds(room).Select((b, i) => new[] { b, room["Room_Type"], occ[i] == null ? "" : Name(occ[i]), occ[i] == null ? "" : occ[i]["Gender"], occ[i] == null ? "" : Age(occ[i]["Birth_Date"]) })));
		}

		// p2 resident. Lists for the discharge form; p11 counts the resident's past administrations not yet documented.
		Resp DischargeQuery(Req q)
		{
			var res = AdtResident(q[2]);
			return Ok(Deny(q, "ADTApprove") == "" ? "1" : "0", "1", Tab(Physicians(q), "Users_Name", "Users_ID"), Tab(AccountFacilities(q), "Facility_Desc", "Facility_ID"), Outside(q),
				Tab(Store["printers"].Where(p => p["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(p => p["Printer_Desc"]), "Printer_ID", "Printer_Desc"), "",
				Tab(Store["dispositions"].Rows.OrderBy(d => Num(d["Disposition_ID"])), "Disposition_Desc", "Disposition_ID", "Hold"),
				Store["adminschedule"].Where(a => a["Resident_ID"] == res["Resident_ID"] && a["Status"] == "2").Count().ToString(), "");
		}

		// p2 resident, p3 physician, p4 disposition, p5/p6 facility, p7 date, p8 notes, p14 print, p15 printer. p3 of the answer: the print trigger.
		Resp DischargeSave(Req q)
		{
			var res = AdtResident(q[2]);
			if (!Occupying(res)) return Fail("The resident is not active.");
			if (Store["dispositions"].Find("Disposition_ID", q[4]) == null) return Fail("Unknown disposition: " + q[4]);
			var t = Transfer(q, res, "Discharge", q[7]);
			t["Reason"] = q[8]; t["To"] = q[4] + ":" + q[5] + q[6];
			res["Status"] = "11"; res["Discharge_Date"] = q[7]; res["Room"] = ""; res["Bed"] = "";
			foreach (var a in Store["adminschedule"].Where(a => a["Resident_ID"] == res["Resident_ID"] && a["Status"] == "2")) a["Status"] = "1"; // outstanding: not documented
			var trigger = "";
			var p = Store["printers"].Find("Printer_ID", q[15]);
			if (Bool(q[14]) && p != null)
			{
				Store["printjobs"].Add("PrintJob_ID", Store["printjobs"].NextId("PrintJob_ID"), "Printer_ID", q[15], "Type", "Discharge", "Ref_ID", q[2], "Users_ID", q.User["Users_ID"], "Status", "Queued");
				if (p["PrintMgr"] == "1") trigger = "127.0.0.1:" + TriggerPort;
			}
			return Ok(trigger);
		}

		// Occupied beds and rate by facility and by unit, over the account's facilities.
		Resp CensusFacilityQuery(Req q)
		{
			Func<IEnumerable<Rec>, string[]> count = rooms =>
			{
				var rs = rooms.ToList(); int beds = rs.Sum(r => Beds(r).Length), occ = rs.Sum(r => Beds(r).Count(b => Occupant(r, b) != null));
				return new[] { occ.ToString(), beds == 0 ? "0%" : (occ * 100 / beds) + "%" };
			};
			var facs = AccountFacilities(q).ToList();
			return Ok(Tab(facs.Select(f => new[] { f["Facility_Desc"], f["Facility_ID"] }.Concat(count(Store["rooms"].Where(r => r["Facility_ID"] == f["Facility_ID"]))))),
				Tab(facs.SelectMany(f => Store["units"].Where(u => u["Facility_ID"] == f["Facility_ID"]).OrderBy(u => u["Unit_Desc"]))
					.Select(u => new[] { u["Unit_Desc"], u["Unit_ID"] }.Concat(count(Store["rooms"].Where(r => r["Unit_ID"] == u["Unit_ID"]))).Concat(new[] { u["Facility_ID"] }))));
		}
	}
}
