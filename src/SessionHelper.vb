Namespace Pelravia.Bank
    ''' <summary>The signed-in help desk user and the organisation element of the chosen account, kept in the ASP.NET session.</summary>
    Public NotInheritable Class SessionHelper
        Public Shared Property User() As HelpDeskUser
            Get
                ' Before anything is stored under this key the session gives Nothing and the cast
                ' returns Nothing, so callers see no user rather than an exception.
                Return CType(HttpContext.Current.Session("HelpDesk_User"), HelpDeskUser)
            End Get
            Set(ByVal value As HelpDeskUser)
                HttpContext.Current.Session("HelpDesk_User") = value
            End Set
        End Property

        Public Shared Property SelectedAccountOrgElementId() As Integer
            Get
                ' With no value yet in the session, CInt turns Nothing into 0, so an unset account
                ' reads as organisation element 0.
                Return CInt(HttpContext.Current.Session("HelpDesk_AccountOrgElementId"))
            End Get
            Set(ByVal value As Integer)
                ' The setter must use the same key string as the getter, or reads keep returning
                ' 0.
                HttpContext.Current.Session("HelpDesk_AccountOrgElementId") = value
            End Set
        End Property
    End Class

    Public Class HelpDeskUser
        Public Property UserId() As String
    End Class
End Namespace
