// Stand-in for the real server: Message* transactions over table messages (Status 1 unviewed, 2 viewed, 4 deleted).
using System;
using System.Linq;

namespace Stubs.Server
{
	public partial class StandInServer
	{
		string UserName(string id) { return Desc("users", "Users_ID", id, "Users_Name"); }

		// True when the date falls in period p (0 today, 1 yesterday, 2 this week, 3 last week).
		static bool InPeriod(DateTime d, string p)
		{
			var today = DateTime.Today; var week = today.AddDays(-(int)today.DayOfWeek);
			switch (p)
			{
				case "1": return d.Date == today.AddDays(-1);
				case "2": return d.Date >= week;
				case "3": return d.Date >= week.AddDays(-7) && d.Date < week;
				default: return d.Date == today;
			}
		}

		// p2 page, p3 folder (1 unviewed, 2 viewed, 100 sent), p4 date period (not for unviewed). 50 rows a page, newest first.
		Resp MessageQuery(Req q)
		{
			var me = q.User["Users_ID"]; bool sent = q[3] == "100";
			var all = Store["messages"].Where(m => sent ? m["From_Users_ID"] == me : m["To_Users_ID"] == me && m["Status"] == (q[3] == "2" ? "2" : "1"))
				.Where(m => q[3] == "1" || InPeriod(AdtDate(m["SentOn"]), q[4])).OrderByDescending(m => AdtDate(m["SentOn"])).ToList();
			int page = (int)Num(q[2]);
			var rows = all.Skip(page * 50).Take(50).Select(m => new[] { m["Message_ID"], m["SentOn"], UserName(m[sent ? "To_Users_ID" : "From_Users_ID"]), m["Subject"], m["Priority"], m["Type"] });
			return Ok((page + 1) * 50 < all.Count ? "1" : "0", Tab(rows), Deny(q, "MessageWrite"));
		}

		Rec Message(Req q)
		{
			var m = Store["messages"].Find("Message_ID", q[2]);
			if (m == null || m["Status"] == "4" || m["To_Users_ID"] != q.User["Users_ID"] && m["From_Users_ID"] != q.User["Users_ID"]) throw new Exception("The message was not found.");
			return m;
		}

		// p2 message ID. One row; only the recipient may delete, reply or mark read.
		Resp MessageGetStandard(Req q)
		{
			var m = Message(q); bool mine = m["To_Users_ID"] == q.User["Users_ID"];
			return Ok(Tab(new[] { new[] { m["SentOn"], UserName(m["From_Users_ID"]), m["From_Users_ID"], UserName(m["To_Users_ID"]), m["To_Users_ID"], m["Priority"], m["Subject"], m["Body"], m["Type"],
				mine ? "1" : "0", mine ? "1" : "0", mine && m["Status"] == "1" ? "1" : "0" } }));
		}

		// p2 message ID, p3 status (2 viewed, 4 deleted).
		Resp MessageUpdateStatus(Req q)
		{
			var m = Message(q);
			if (m["To_Users_ID"] != q.User["Users_ID"]) return Fail("Only the recipient can change a message.", "10");
			if (q[3] != "2" && q[3] != "4") return Fail("Unknown message status: " + q[3]);
			m["Status"] = q[3];
			return Ok();
		}

		Resp MessageRetrieveToUsers(Req q)
		{
			return Ok(Tab(Store["users"].Where(u => u["Account_Code"] == q.S.Account["Account_Code"] && u["Users_ID"] != q.User["Users_ID"]).OrderBy(u => u["Users_Name"]), "Users_ID", "Users_Name"));
		}

		// p2 recipient, p3 priority, p4 subject, p5 body.
		Resp MessageAdd(Req q)
		{
			var to = Store["users"].Find("Users_ID", q[2]);
			if (to == null || to["Account_Code"] != q.S.Account["Account_Code"]) return Fail("Please select a message recipient.");
			if (Deny(q, "MessageWrite") != "") return new Resp("0", Deny(q, "MessageWrite"), "3");
			var t = Store["messages"];
			t.Add("Message_ID", t.NextId("Message_ID"), "From_Users_ID", q.User["Users_ID"], "To_Users_ID", q[2], "SentOn", Now(), "Priority", q[3] == "1" ? "1" : "0",
				"Subject", q[4], "Body", q[5], "Status", "1", "Type", "1");
			return Ok();
		}
	}
}
