Namespace Pelravia.UserControls
    ''' <summary>Tells the user a message as a browser alert when the page comes back; an empty message shows nothing.</summary>
    Public NotInheritable Class MessageBox
        Public Shared Sub Show(ByVal message As String)
            If String.IsNullOrEmpty(message) Then Return
            Dim page As System.Web.UI.Page = CType(HttpContext.Current.Handler, System.Web.UI.Page)
            page.ClientScript.RegisterStartupScript(GetType(MessageBox), Guid.NewGuid().ToString(), "alert(" & HttpUtility.JavaScriptStringEncode(message, True) & ");", True)
        End Sub
    End Class
End Namespace
