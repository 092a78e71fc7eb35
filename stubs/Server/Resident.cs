// Stand-in for the real server: resident search, summary and the resident record transactions.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{

		// A denial (table denials, Permission = transaction name) refuses the whole transaction with flag "3".
		Resp Refused(Req q) { var t = Deny(q, q[0]); return t == "" ? null : new Resp("0", t, "3"); }

		static DateTime? Date(string s) { DateTime d; return DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.None, out d) ? d : (DateTime?)null; }
		static string Age(string dob) { var d = Date(dob); if (d == null) return ""; var t = DateTime.Today; int a = t.Year - d.Value.Year; if (t < d.Value.AddYears(a)) a--; return a.ToString(); }
		static string Name(Rec r, string last = "Last_Name", string first = "First_Name") { return r[last] + ", " + r[first]; }
		string FacDesc(string id) { var f = Store["facilities"].Find("Facility_ID", id); return f == null ? "" : f["Facility_Desc"]; }
		string UnitDesc(string id) { var u = Store["units"].Find("Unit_ID", id); return u == null ? "" : u["Unit_Desc"]; }

		// The account's residents (through their facility's account).
		IEnumerable<Rec> Residents(Req q)
		{
			var facs = new HashSet<string>(Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).Select(f => f["Facility_ID"]));
			return Store["residents"].Where(r => facs.Contains(r["Facility_ID"]));
		}

		// Status filter codes: -9 all, -1 active (admitted or bed assigned), -2 active or on bed hold (below 10); others exact.
		static bool StatusIn(string status, string filter)
		{
			long s = Num(status);
			switch (filter) { case "": case "-9": return true; case "-1": return s == 0 || s == 1; case "-2": return s < 10; default: return status == filter; }
		}

		static bool Starts(string value, string prefix) { return value.StartsWith(prefix.Trim(), StringComparison.OrdinalIgnoreCase); }
		static bool Is(string value, string filter) { return filter == "" || string.Equals(value, filter.Trim(), StringComparison.OrdinalIgnoreCase); }

		string[] ResidentRow(Rec r)
		{
			var doc = Store["users"].Find("Users_ID", r["Attending_ID"]);
			string initials = doc == null ? "" : string.Concat(doc["Users_Name"].Split(' ').Where(w => w != "").Select(w => w[0]));
			return new[] { r["Resident_ID"], Name(r), r["Status"], r["Gender"], r["Birth_Date"], r["Facility_ID"], FacDesc(r["Facility_ID"]),
				r["Unit_ID"], UnitDesc(r["Unit_ID"]), r["Room"], r["Room"], r["Room"] + r["Bed"], r["Bed"], r["Attending_ID"], initials,
				r["Admission_Date"], r["Discharge_Date"], LibraryRoot(r["Resident_ID"])?["OrderLibrary_ID"] ?? "", (r["Gender"] + " " + Age(r["Birth_Date"])).Trim(),
				r["Room"] + (r["Bed"] == "" ? "" : "-" + r["Bed"]), r["AllergyFlag"] == "" ? "0" : r["AllergyFlag"], r["MedicalAlerts"], r["GoneFlag"] };
		}

		// p2 page; p3 last, p4 first name prefix; p5 resident ID; p6 facility; p7 unit; p8 admitted on; p9 status filter;
		// p10 facility's resident ID; p11 room; p12 birth date; p13 1 = tell the summary permission. Pages of 50 by name.
		Resp ResidentQuery(Req q)
		{
			var found = Residents(q).Where(r => Starts(r["Last_Name"], q[3]) && Starts(r["First_Name"], q[4]) && Is(r["Resident_ID"], q[5])
				&& Is(r["Facility_ID"], q[6]) && Is(r["Unit_ID"], q[7]) && Is(r["System_ID"], q[10]) && Is(r["Room"], q[11]) && StatusIn(r["Status"], q[9])
				&& (q[8] == "" || Date(r["Admission_Date"]) == Date(q[8])) && (q[12] == "" || Date(r["Birth_Date"]) == Date(q[12])))
				.OrderBy(r => Name(r), StringComparer.OrdinalIgnoreCase).ThenBy(r => Num(r["Resident_ID"])).ToList();
			int page = (int)Num(q[2]);
			return Refused(q) ?? Ok((found.Count > (page + 1) * PageSize) ? "1" : "0", Tab(found.Skip(page * PageSize).Take(PageSize).Select(ResidentRow)),
				q[13] == "1" ? Deny(q, "ResidentSummary") : "");
		}

		// p3 units (ID, desc, facility ID, facility desc), p4 facilities of the account.
		Resp ResidentAdvancedFilterRetrieve(Req q)
		{
			var facs = Store["facilities"].Where(f => f["Account_Code"] == q.S.Account["Account_Code"]).OrderBy(f => f["Facility_Desc"]).ToList();
			var units = facs.SelectMany(f => Store["units"].Where(u => u["Facility_ID"] == f["Facility_ID"]).OrderBy(u => u["Unit_Desc"])
				.Select(u => new[] { u["Unit_ID"], u["Unit_Desc"], f["Facility_ID"], f["Facility_Desc"] }));
			return Ok(Tab(units), Tab(facs, "Facility_ID", "Facility_Desc"));
		}

		Resp ResidentSummaryRetrieve(Req q) { return Ok(Deny(q, "AdminRecordIcon"), Deny(q, "DiagnosisIcon")); }

		Rec Resident(Req q) { var id = q[2]; return Residents(q).FirstOrDefault(r => r["Resident_ID"] == id); }
		static readonly string NoResident = "The resident could not be found.";

		// p3 one row of 9; p4/p5 large and small photo (Base64); p6 active allergies; p7 medical alerts.
		Resp ResidentInfoQuery(Req q)
		{
			var r = Resident(q);
			if (r == null) return Fail(NoResident);
			var doc = Store["users"].Find("Users_ID", r["Attending_ID"]);
			var ins = ActiveInsurances(r["Resident_ID"]).FirstOrDefault();
			var photo = Store["photos"].Find("Resident_ID", r["Resident_ID"]) ?? new Rec();
			// Allergies (table allergies, status 0 active): type 9 is NKA, types 1 and 2 name an allergen by ID, others are text.
			var allergies = Store["allergies"].Where(a => a["Resident_ID"] == r["Resident_ID"] && a["Status"] == "0").Select(a => {
				var c = a["Type"] == "1" || a["Type"] == "2" ? Store["allergens"].Find("Allergen_ID", a["AllergicTo"]) : null;
				return new[] { a["Type"] == "9" ? "NKA" : c != null ? c["Description"] : a["AllergicTo"], a["DateIdentified"] }; });
			return Refused(q) ?? Ok(Tab(new[] { new[] { r["Birth_Date"], r["Resident_ID"], r["System_ID"], FacDesc(r["Facility_ID"]), UnitDesc(r["Unit_ID"]),
				r["Admission_Date"], doc == null ? "" : doc["Users_Name"], r["Renewal_Date"], ins == null ? "" : ins["Insurance_Desc"] } }),
				photo["Large"], photo["Small"], Tab(allergies),
				Tab(Store["medicalalerts"].Where(a => a["Resident_ID"] == r["Resident_ID"]), "IconName", "Type", "Desc", "CreatedOn"));
		}

		// Status names as the resident search lists them.
		static string StatusName(string s) { switch (s) { case "0": return "Admitted"; case "1": return "Bed Assigned"; case "10": return "Incomplete"; case "11": return "Discharged"; default: return s; } }

		// p3 one row of 34 columns from the resident and its demographics row.
		Resp ResidentDemographicsQuery(Req q)
		{
			var r = Resident(q);
			if (r == null) return Fail(NoResident);
			var d = Store["demographics"].Find("Resident_ID", r["Resident_ID"]) ?? new Rec();
			return Refused(q) ?? Ok(Tab(new[] { new[] { r["Resident_ID"], r["System_ID"], StatusName(r["Status"]), r["Last_Name"], r["First_Name"] }
				.Concat(new[] { "Middle_Name", "Prefix", "Suffix", "SSN" }.Select(c => d[c])).Concat(new[] { r["Gender"], r["Birth_Date"], Age(r["Birth_Date"]) })
				.Concat(new[] { "Religion", "Race", "DOD", "Address", "Address2", "City", "State", "ZipCode", "Country", "Phone", "DNR", "LivingWill",
					"HealthCareProxy", "Hospice", "Marital", "Employment", "English", "Language", "VendorID", "FacilityEncounter", "SystemEncounter", "NickName" }.Select(c => d[c])) }));
		}

		Resp ResidentGuarantorInfo(Req q)
		{
			var g = Store["guarantors"].Find("Resident_ID", q[2]);
			if (g == null) return Refused(q) ?? Fail("No guarantor is on file for this resident.");
			return Refused(q) ?? Ok(Tab(new[] { new[] { g["Resident_ID"], g["RelationshipType"], Name(g, "LastName", "FirstName"), g["Address"], g["Address2"], g["City"], g["State"],
				g["ZipCode"], g["Country"], g["PrefixName"], g["SuffixName"], g["DOB"], g["Gender"], Age(g["DOB"]), g["SSN"], g["PhoneNumber"], g["MobileNumber"],
				g["WorkNumber"], g["FirstName"], g["LastName"], g["MiddleName"] } }));
		}

		Resp ResidentEmployerQuery(Req q)
		{
			return Refused(q) ?? Ok(Tab(Store["employers"].Where(e => e["Resident_ID"] == q[2]).OrderByDescending(e => Date(e["StartDate"])), "ResidentEmployer_ID", "Status", "Desc", "Address",
				"Address2", "City", "State", "ZipCode", "Country", "Phone", "Fax", "Email", "EmployerID", "JobTitle", "Department", "Division", "StartDate", "EndDate", "Comment"));
		}

		// Active = not expired; by sequence number.
		IEnumerable<Rec> ActiveInsurances(string residentId, bool all = false)
		{
			return Store["insurances"].Where(i => i["Resident_ID"] == residentId && (all || i["ExpirationDate"] == "" || Date(i["ExpirationDate"]) >= DateTime.Today)).OrderBy(i => Num(i["SequenceNumber"]));
		}

		// p3 1 = active only.
		Resp ResidentInsuranceQuery(Req q)
		{
			return Refused(q) ?? Ok(Tab(ActiveInsurances(q[2], q[3] != "1"), "Insurance_Desc", "ResidentInsurance_ID", "Resident_ID", "SequenceNumber", "MembershipNum", "MedicalFlag",
				"Insurance_ID", "PharmFlag", "Partner_Name", "Formulary_ID", "RelationDesc", "ResidentInsuredDesc", "GroupCode", "GroupName", "PlanCode", "PlanName",
				"Insurance_Type", "StartDate", "ExpirationDate"));
		}

		static string ContactName(Rec c) { return (Name(c, "LastName", "FirstName") + " " + c["MiddleName"]).Trim(); }

		// p3 1 = active only; p4 page. p3 more flag, p4 rows by name.
		Resp ResidentContactQuery(Req q)
		{
			var found = Store["contacts"].Where(c => c["Resident_ID"] == q[2] && (q[3] != "1" || c["Active"] == "1")).OrderBy(ContactName).ToList();
			int page = (int)Num(q[4]);
			return Refused(q) ?? Ok(found.Count > (page + 1) * PageSize ? "1" : "0", Tab(found.Skip(page * PageSize).Take(PageSize).Select(c => new[] {
				c["ResidentContact_ID"], ContactName(c), c["Roles"], c["Phone"] != "" ? c["Phone"] : c["MobileNumber"], c["RelationshipType"], c["PHIAccessType"] })));
		}

		// p2 contact ID.
		Resp ResidentContactInfo(Req q)
		{
			var c = Store["contacts"].Find("ResidentContact_ID", q[2]);
			if (c == null) return Fail("The contact could not be found.");
			return Refused(q) ?? Ok(Tab(new[] { new[] { ContactName(c), c["RelationshipType"], c["Roles"], c["PHIAccessType"], c["Address"],
				(c["City"] + ", " + c["State"] + " " + c["ZipCode"]).Trim(' ', ','), c["Phone"], c["WorkNumber"], c["MobileNumber"] } }));
		}

		Resp ResidentPrivatePhysicianQuery(Req q)
		{
			return Refused(q) ?? Ok(Tab(Store["privatephysicians"].Where(p => p["Resident_ID"] == q[2]).OrderBy(p => Name(p, "LastName", "FirstName")).Select(p =>
				new[] { Name(p, "LastName", "FirstName") }.Concat(new[] { "Type", "Specialty", "Phone", "Fax", "PrefixName", "FirstName", "MiddleName", "LastName",
					"SuffixName", "Title", "Address", "Address2", "City", "State", "ZipCode", "Country" }.Select(c => p[c])))));
		}

		// Newest first.
		Resp ResidentADTQuery(Req q)
		{
			return Refused(q) ?? Ok(Tab(Store["residentadt"].Where(a => a["Resident_ID"] == q[2]).OrderByDescending(a => Date(a["ADT_Date"])).Select(a => new[] {
				a["ResidentADT_ID"], FacDesc(a["Facility_ID"]), UnitDesc(a["Unit_ID"]), a["Room"], a["Bed"], a["Physician"], a["Notes"], a["Type"], a["Action"],
				a["Requester"], a["ADT_Date"], Date(a["ADT_Date"]) == null ? "" : Date(a["ADT_Date"]).Value.ToString("MM/dd/yyyy"), a["Entry_Date"], a["ADT_From"], a["ADT_To"] })));
		}
	}
}
