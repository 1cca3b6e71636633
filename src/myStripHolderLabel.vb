''' <summary>
''' Label that keeps a reference to the control it belongs to through StripHolder.
''' </summary>
Public Class myStripHolderLabel
    Inherits Label
    Private _StripHolder As Control
    Public Property StripHolder() As Control
        Get
            Return _StripHolder
        End Get
        Set(ByVal value As Control)
            _StripHolder = value
        End Set
    End Property
End Class
