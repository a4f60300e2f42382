''' <summary>
''' Stand-in for the sign-in of the rest of the program, which is not part of this page:
''' /SignIn.ashx?UserName=NAME puts NAME into the session under the key that
''' GenFunction.CheckSession reads, then goes on to ReturnUrl when one is given.
''' </summary>
Public Class SignIn
    Implements IHttpHandler, IRequiresSessionState

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        context.Session("UserName") = context.Request.QueryString("UserName")
        If context.Request.QueryString("ReturnUrl") <> "" Then
            context.Response.Redirect(context.Request.QueryString("ReturnUrl"))
        Else
            context.Response.Write("Signed in as " & HttpUtility.HtmlEncode(context.Request.QueryString("UserName")))
        End If
    End Sub

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property
End Class
