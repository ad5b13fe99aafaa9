/*
 * Serves a single HTTP request from an HttpListener on a fixed local port, answering with status
 * 409 and a JSON error body. It checks that baseApiCaller turns that answer into a
 * BaseAPICallerException carrying the status and a message built from the body, and that the
 * request carried the bearer token and the loginAs user.
 */
using System.Net;
using System.Text;
using SOLMELIN.baseAPI;
using Xunit;

namespace SOLMELIN.Tests
{
    public class BaseApiCallerTests
    {
        [Fact]
        public void ErrorStatusThrowsWithStatusAndBody()
        {
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:18765/");
            listener.Start();
            try
            {
                // Answers exactly one request in the background and hands back the Authorization
                // and loginAs headers it received, which are checked after the call.
                var served = System.Threading.Tasks.Task.Run(() =>
                {
                    var context = listener.GetContext();
                    var body = Encoding.UTF8.GetBytes("{\"code\":\"LOCKED\",\"description\":\"Claim locked\"}");
                    context.Response.StatusCode = 409;
                    context.Response.OutputStream.Write(body, 0, body.Length);
                    context.Response.Close();
                    return context.Request.Headers["Authorization"] + "|" + context.Request.Headers["loginAs"];
                });

                var caller = new baseApiCaller("http://127.0.0.1:18765", "tok", null, "user1");
                var ex = Assert.Throws<BaseAPICallerException>(() => caller.Post<object>("/api/rta-static/v1/claims/42/lock-claim"));

                Assert.Equal(HttpStatusCode.Conflict, ex.StatusCode);
                // The message is the numeric status in brackets followed by the body's
                // description; the code field does not appear in it.
                Assert.Equal("(409)Claim locked", ex.Message);
                Assert.Equal("Bearer tok|user1", served.Result);
            }
            finally
            {
                // Stopping in finally frees the port even when an assertion fails, so a later run
                // can bind it again.
                listener.Stop();
            }
        }
    }
}
