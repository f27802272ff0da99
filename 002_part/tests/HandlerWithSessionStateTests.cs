/*
 * Runs a session-aware handler on a hand-built HttpContext with an in-memory session and returns
 * the text it writes, so tests can compare outputs across requests sharing one session.
 */
using System.IO;
using System.Web;
using System.Web.SessionState;
using Xunit;

public class HandlerWithSessionStateTests {
  static string Request(IHttpSessionState session) {
    StringWriter output = new StringWriter();
    HttpContext ctx = new HttpContext(new HttpRequest("", "http://localhost/HandlerWithSessionState.ashx", ""), new HttpResponse(output));
    // Attaching the same session object to each new context is what lets one request see another's
    // stored value.
    SessionStateUtility.AddHttpSessionStateToContext(ctx, session);
    new HandlerWithSessionState().ProcessRequest(ctx);
    return output.ToString();
  }

  static IHttpSessionState NewSession() {
    return new HttpSessionStateContainer("", new SessionStateItemCollection(), null, 20, true, HttpCookieMode.UseCookies, SessionStateMode.InProc, false);
  }

  [Fact]
  public void SecondRequestOfASessionPrintsTheStoredValue() {
    IHttpSessionState session = NewSession();
    Assert.Equal("This was in session state: ", Request(session));
    // Reusing the session expects the first request's stored value.
    Assert.Equal("This was in session state: This goes in session state", Request(session));
    Assert.Equal("This was in session state: ", Request(NewSession()));
  }
}
