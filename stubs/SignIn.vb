' Stand-in for the Help Desk sign-in and customer pages, which are not in this project: SignIn.ashx?userId=…&customerId=…
' &accountId=…&orgElementId=… puts the signed-in user and the chosen customer and account into the session, where
' SessionHelper and the page read them, and opens the Loan Application Request page. It checks no password.
Public Class SignIn
    Implements IHttpHandler, System.Web.SessionState.IRequiresSessionState

    Public ReadOnly Property IsReusable() As Boolean Implements IHttpHandler.IsReusable
        Get
            Return False
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim query As Specialized.NameValueCollection = context.Request.QueryString
        Pelravia.Bank.SessionHelper.User = New Pelravia.Bank.HelpDeskUser With {.UserId = query("userId")}
        Pelravia.Bank.SessionHelper.SelectedAccountOrgElementId = query("orgElementId")
        context.Session("HelpDesk_CustomerId") = query("customerId")
        context.Session("HelpDesk_AccountId") = query("accountId")
        context.Response.Redirect("LoanApplicationRequest_IBL.aspx")
    End Sub
End Class
