// Stand-in for the real server: answers the client's Listener.aspx transactions from an in-memory Store.
// A transaction handler is any method "Resp Name(Req q)" of this partial class; Name is the transaction name.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;

namespace Stubs.Server
{
	public class Sess { public string Token, DawToken; public Rec User, Account; public bool Locked; }

	public class Req
	{
		public string[] P;
		public Sess S;
		public string this[int i] { get { return i < P.Length ? P[i] : ""; } }
		public Rec User { get { return S.User; } }
	}

	public class Resp
	{
		public readonly List<string> F;
		public Resp(string code, string text, string flag, params string[] values) { F = new List<string> { code, text, flag }; F.AddRange(values); }
		public override string ToString() { return string.Join("\u0001", F); }
	}

	public partial class StandInServer
	{
		public const char RowSep = '\u0002', CellSep = '\u0003';
		static readonly string[] NoSession = { "SessionRetrieveURL", "SessionLogin" };
		static readonly string[] WhileLocked = { "SessionLogout", "SessionReactivate", "SessionSuspend" };
		static readonly Dictionary<string, MethodInfo> Handlers = typeof(StandInServer)
			.GetMethods(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic)
			.Where(m => m.ReturnType == typeof(Resp) && m.GetParameters().Length == 1 && m.GetParameters()[0].ParameterType == typeof(Req))
			.ToDictionary(m => m.Name);

		public Store Store;
		public int Port { get; private set; }
		public readonly Dictionary<string, Sess> Sessions = new Dictionary<string, Sess>();
		HttpListener http;

		public static StandInServer Start(int port, string dataFile)
		{
			if (port == 0) { var l = new TcpListener(IPAddress.Loopback, 0); l.Start(); port = ((IPEndPoint)l.LocalEndpoint).Port; l.Stop(); }
			var s = new StandInServer { Store = Store.Load(dataFile), Port = port, http = new HttpListener() };
			s.http.Prefixes.Add("http://127.0.0.1:" + port + "/");
			s.http.Start();
			s.StartPrintTrigger();
			new Thread(s.Loop) { IsBackground = true }.Start();
			return s;
		}

		public void Stop() { http.Close(); StopPrintTrigger(); }

		static void Main(string[] args)
		{
			var s = Start(int.Parse(args[0]), args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ServerData.txt"));
			Console.WriteLine("Server stand-in listening on 127.0.0.1:" + s.Port);
			Thread.Sleep(Timeout.Infinite);
		}

		void Loop()
		{
			while (http.IsListening)
			{
				HttpListenerContext ctx;
				try { ctx = http.GetContext(); } catch { return; }
				ThreadPool.QueueUserWorkItem(_ => Serve(ctx));
			}
		}

		void Serve(HttpListenerContext ctx)
		{
			try
			{
				var path = ctx.Request.Url.AbsolutePath;
				byte[] body = null;
				if (ctx.Request.HttpMethod == "POST" && path.EndsWith("hh/Listener.aspx", StringComparison.OrdinalIgnoreCase))
				{
					string text;
					using (var r = new StreamReader(ctx.Request.InputStream, Encoding.ASCII)) text = r.ReadToEnd();
					body = Encoding.ASCII.GetBytes(Run(text));
				}
				else if (ctx.Request.HttpMethod == "GET" && path.EndsWith("hh/ZenleZaPocketPC.cab", StringComparison.OrdinalIgnoreCase))
				{
					var f = Path.Combine(Store.Dir, "ZenleZaPocketPC.cab");
					if (File.Exists(f)) body = File.ReadAllBytes(f);
				}
				if (body == null) ctx.Response.StatusCode = 404;
				else { ctx.Response.ContentLength64 = body.Length; ctx.Response.OutputStream.Write(body, 0, body.Length); }
				ctx.Response.Close();
			}
			catch { try { ctx.Response.Abort(); } catch { } }
		}

		// One transaction: request text in, response text out.
		public string Run(string request)
		{
			var q = new Req { P = request.Split('\u0001') };
			MethodInfo m;
			if (!Handlers.TryGetValue(q[0], out m)) return Fail("Unknown transaction: " + q[0]).ToString();
			Rec delay; lock (Store) delay = Store["delays"].Find("Transaction", q[0]);
			if (delay != null) Thread.Sleep((int)Num(delay["Seconds"]) * 1000);
			lock (Store)
			{
				if (!NoSession.Contains(q[0]))
				{
					Sessions.TryGetValue(q[1], out q.S);
					if (q.S == null) return new Resp("1", "Your session is not valid. Please log in again.", "2").ToString();
					if (q.S.Locked && !WhileLocked.Contains(q[0])) return new Resp("1", "Your session is locked.", "1").ToString();
				}
				try { return ((Resp)m.Invoke(this, new object[] { q })).ToString(); }
				catch (TargetInvocationException e) { return Fail(q[0] + " failed: " + e.InnerException.Message).ToString(); }
			}
		}

		public static Resp Ok(params string[] values) { return new Resp("0", "", "0", values); }
		public static Resp Fail(string text, string code = "1") { return new Resp(code, text, "0"); }

		public static string Tab(IEnumerable<IEnumerable<string>> rows) { return string.Join(RowSep.ToString(), rows.Select(r => string.Join(CellSep.ToString(), r))); }
		public static string Tab(IEnumerable<Rec> rows, params string[] cols) { return Tab(rows.Select(r => cols.Select(c => r[c]))); }

		public static bool Bool(string s, bool def = false) { return s == "" ? def : "0Ff".IndexOf(s[0]) < 0; }
		public static long Num(string s) { long n; return long.TryParse(s, out n) ? n : 0; }

		// Permission text for the user ("" = allowed), from table denials (Users_ID, Permission, Text).
		public string Deny(Req q, string permission)
		{
			var r = Store["denials"].Where(d => d["Users_ID"] == q.User["Users_ID"] && d["Permission"] == permission).FirstOrDefault();
			return r == null ? "" : r["Text"];
		}
	}
}
