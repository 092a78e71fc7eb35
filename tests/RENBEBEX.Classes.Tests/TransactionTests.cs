using System.IO;
using System.Net;
using System.Text;
using System.Threading;
using RENBEBEX.Classes.Comm;
using RENBEBEX.Classes.Table;
using Xunit;

namespace RENBEBEX.Classes.Tests
{
    public class TransactionTests
    {
        [Fact]
        public void RequestStringJoinsParametersAndPadsGaps()
        {
            // For ResidentQuery the session token fills slot 1 ahead of the caller's parameters.
            Session.SessionInfoEncrypted = "tok";
            Transaction trans = new Transaction("ResidentQuery", 4, 6);
            trans.setParameter(3, true);
            trans.setParameter(5, 12L);
            // Traced: name, tok (slot 1), empty slot 2, True (slot 3), empty slot 4, 12 (slot 5);
            // unset slots in between are padded as empty fields.
            Assert.Equal("ResidentQuery\u0001tok\u0001\u0001True\u0001\u000112\u0001", trans.GetTransactionString());

            Transaction login = new Transaction("SessionLogin", 3, 6);
            login.setParameter(1, "DEMO");
            // SessionLogin carries no token, and nothing is written after the last set parameter.
            Assert.Equal("SessionLogin\u0001DEMO\u0001", login.GetTransactionString());
        }

        [Fact]
        public void ResponseFillsTablesAndPlainParameters()
        {
            Transaction trans = new Transaction("ResidentQuery", 4, 6);
            trans.setParamIn(3, new ParamList(50, 2));
            trans.setParamIn(4, new ParamList(50, 2));
            // Fields by index: 0:"0", 1:"", 2:"0", 3: two rows of two columns, 4: an empty table,
            // 5:"1".
            trans.ParseTransactionString("0\u0001\u00010\u0001a\u0003b\u0002c\u0003d\u0001\u00011\u0001");
            List list = (List)trans.getParameter(3);
            Assert.Equal(2, list.Count);
            Assert.Equal("d", list[1][1]);
            Assert.Equal(2, list.iNumColumns);
            Assert.Empty((List)trans.getParameter(4));
            Assert.True(trans.getBoolParameter(5, false));
            Assert.Equal(0, trans.Error_Code);
            // A parameter index past the end of the response reads as an empty string.
            Assert.Equal("", trans.getStringParameter(9));
        }

        [Fact]
        public void RunPostsToTheMainUrlAndHandsBackTheAnswer()
        {
            HttpListener listener = new HttpListener();
            // The port is derived from the process id, giving 18000–18999, so concurrent runs are
            // less likely to collide.
            int port = 18000 + System.Diagnostics.Process.GetCurrentProcess().Id % 1000;
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/main/");
            listener.Start();
            string received = null;
            Thread server = new Thread(() =>
            {
                // The server answers exactly one request, so server.Join returns once the
                // transaction's post is handled.
                HttpListenerContext ctx = listener.GetContext();
                received = new StreamReader(ctx.Request.InputStream, Encoding.ASCII).ReadToEnd();
                byte[] answer = Encoding.ASCII.GetBytes("0\u0001\u00010\u0001x\u0003y\u0001");
                ctx.Response.OutputStream.Write(answer, 0, answer.Length);
                ctx.Response.Close();
            });
            server.Start();

            Setup.ServerURL = "127.0.0.1:" + port;
            Setup.SuppressSecuredTransport = true;
            Setup.CurrentMainURL = "main";
            Session.SessionInfoEncrypted = "tok";
            Transaction trans = new Transaction("HomeRetrieveStats", 3, 4);
            trans.setParameter(2, "7");
            trans.setParamIn(3, new ParamList(1, 2));
            ManualResetEvent done = new ManualResetEvent(false);
            // run returns before the answer arrives; the callback sets the event, and the test
            // waits up to 10 s.
            trans.run(t => done.Set());
            Assert.True(done.WaitOne(10000));
            server.Join();
            listener.Stop();

            // The body is exactly the request string, sent as ASCII.
            Assert.Equal("HomeRetrieveStats\u0001tok\u00017\u0001", received);
            Assert.Equal(Transaction.TransactionStatuses.Completed, trans.Status);
            Assert.Equal("y", ((List)trans.getParameter(3))[0][1]);
        }
    }
}
