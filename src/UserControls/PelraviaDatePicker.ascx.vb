Namespace Pelravia.UserControls
    Public Class PelraviaDatePicker
        Inherits System.Web.UI.UserControl

        Protected WithEvents uxDate As TextBox

        ''' <summary>The date as text, as CDate reads it back.</summary>
        Public Property Text() As String
            Get
                ' The text is returned as typed, not parsed; HasValue tells whether it reads as a
                ' date.
                Return uxDate.Text
            End Get
            Set(ByVal value As String)
                uxDate.Text = value
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return uxDate.Enabled
            End Get
            Set(ByVal value As Boolean)
                ' A disabled text box is left out of the browser's postback, so its value then
                ' comes back from view state.
                uxDate.Enabled = value
            End Set
        End Property

        Public ReadOnly Property HasValue() As Boolean
            Get
                ' IsDate follows the current culture's date order, and empty text gives False.
                Return IsDate(uxDate.Text)
            End Get
        End Property
    End Class
End Namespace
