using System.Web;
using System.Web.SessionState;

/// <summary>
/// IRequiresSessionState is what makes ctx.Session available; without it Session is null and the
/// first line throws.
/// </summary>
public class HandlerWithSessionState : IHttpHandler, IRequiresSessionState  {  

  public void ProcessRequest( HttpContext ctx ) {  
		string str = (string)ctx.Session["SomeSessionData"];

		// The first request creates the session object. This puts the data in   
		// session state that can be grabbed from different asp.net page, handler  
		// calls... 
		if(str == null)
			ctx.Session["SomeSessionData"] = "This goes in session state";

		// Print out the data created above. When the second call is made to the  
		// handler the above value will be printed out.	 
		ctx.Response.Write( "This was in session state: " + str); 
  }  
  
  /// <summary>
  /// Reuse holds because the handler keeps no per-request fields.
  /// </summary>
  public bool IsReusable {  
		get {  return true; }  
  }  
}
