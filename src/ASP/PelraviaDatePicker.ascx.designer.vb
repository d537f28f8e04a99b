Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class usercontrols_tssipldatepicker_ascx
    Inherits Global.Pelravia.UserControls.PelraviaDatePicker

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/UserControls/PelraviaDatePicker.ascx"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxDate() As TextBox
        Dim dateBox As New TextBox()
        Me.uxDate = dateBox
        dateBox.TemplateControl = Me
        dateBox.ID = "uxDate"
        dateBox.CssClass = "form-control"
        Return dateBox
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As usercontrols_tssipldatepicker_ascx)
        Dim dateBox As TextBox = Me.__BuildControluxDate()
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(dateBox)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.__BuildControlTree(Me)
    End Sub

End Class
End Namespace
