// Stand-in for the real server: Session* transactions (login, forced steps, lock, logout).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		public enum SessionStatus { READY, FORCE_CHANGE_PW, FORCE_EULA, FORCE_SIG, FORCE_DAW }

		public static string Md5(string s) { using (var m = MD5.Create()) return string.Concat(m.ComputeHash(Encoding.ASCII.GetBytes(s)).Select(b => b.ToString("x2"))); }
		static string Hash(Rec u) { return u["Password_MD5"] != "" ? u["Password_MD5"] : Md5(u["Password"]); }

		// A user's pending forced steps: SessionStatus names in users.Pending, comma-separated, done in that order.
		static List<SessionStatus> Pending(Rec u) { return u["Pending"].Split(',').Select(x => x.Trim()).Where(x => x != "").Select(x => (SessionStatus)Enum.Parse(typeof(SessionStatus), x, true)).ToList(); }
		static string Next(Rec u) { var p = Pending(u); return ((int)(p.Count > 0 ? p[0] : SessionStatus.READY)).ToString(); }
		static string Done(Rec u, SessionStatus s) { u["Pending"] = string.Join(",", Pending(u).Where(x => x != s)); return Next(u); }

		Rec Account(string code) { return Store["accounts"].Where(a => string.Equals(a["Account_Code"], code, StringComparison.OrdinalIgnoreCase)).FirstOrDefault(); }

		string StateInfo(Sess s)
		{
			var u = s.User; var p = Store["printers"].Find("Printer_ID", u["Printer_ID"]);
			return Tab(new[] { new[] { u["Users_ID"], u["Users_Name"], u["Users_Type"], u["Users_LFInitial"], s.DawToken, u["Facility_ID"],
				p == null ? "" : u["Printer_ID"], p == null ? "" : p["Printer_Desc"], u["CNAPreference"], u["CNAInstructionAlert"], s.Account["Account_Type"] } });
		}

		Resp SessionRetrieveURL(Req q)
		{
			var a = Account(q[1]);
			return a == null ? Fail("Unknown account code: " + q[1]) : Ok(a["MainRoot"]);
		}

		Resp SessionLogin(Req q)
		{
			var a = Account(q[1]);
			var u = a == null ? null : Store["users"].Where(r => r["Account_Code"] == a["Account_Code"] && string.Equals(r["Users_Login"], q[2], StringComparison.OrdinalIgnoreCase)).FirstOrDefault();
			if (u == null || Hash(u) != q[3].ToLowerInvariant()) return Fail("Invalid user name or password.");
			if (!Bool(q[6]) && Num(q[7]) < Num(Store.Setting("ClientVersion", "0"))) return Fail("A new version of the program is required.", "2");
			var d = Store["dawtokens"].Find("Account_Code", a["Account_Code"]);
			var s = new Sess { Token = Guid.NewGuid().ToString("N"), DawToken = d == null ? "" : d["Token"], User = u, Account = a };
			Sessions[s.Token] = s;
			return Ok(s.Token, Next(u), StateInfo(s));
		}

		Resp SessionLogout(Req q) { Sessions.Remove(q.S.Token); return Ok(); }

		Resp SessionSuspend(Req q) { q.S.Locked = true; return Ok(); }

		Resp SessionReactivate(Req q)
		{
			if (q[2].ToLowerInvariant() != Hash(q.User)) return new Resp("1", "Invalid password.", "1");
			q.S.Locked = false;
			return Ok();
		}

		Resp SessionChangePassword(Req q)
		{
			if (q[2].Length < 4) return Fail("The password must be at least 4 characters long.");
			q.User["Password_MD5"] = Md5(q[2]);
			return Ok(Done(q.User, SessionStatus.FORCE_CHANGE_PW));
		}

		Resp SessionEULARetrieve(Req q) { return Ok(string.Concat(Store.Setting("EULA").Select(c => c > 127 ? "&#" + (int)c + ";" : c.ToString()))); }

		Resp SessionEULAAccept(Req q)
		{
			q.User["EULAAcceptedOn"] = DateTime.Now.ToString("MM/dd/yyyy HH:mm");
			return Ok(Done(q.User, SessionStatus.FORCE_EULA));
		}

		// p2 ink type: 0 user signature, 1 DAW signature (p3 the session's DAW token); p4 hex strokes.
		Resp SessionStoreInkImage(Req q)
		{
			bool daw = q[2] == "1";
			if (q[4] == "") return Fail("No signature was received.");
			if (daw && q[3] != q.S.DawToken) return Fail("The DAW token is not valid.");
			q.User[daw ? "DAWSignature" : "Signature"] = q[4];
			return Ok(Done(q.User, daw ? SessionStatus.FORCE_DAW : SessionStatus.FORCE_SIG), "", StateInfo(q.S));
		}
	}
}
