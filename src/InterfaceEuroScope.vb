''' <summary>
''' The board's link to the EuroScope ATC client: the aircraft selected in EuroScope, and the
''' selection sent to it. It talks to a local EuroScope instance in the text lines of its base,
''' OnlineClientLink.
''' </summary>
Public Class InterfaceEuroScope
    Inherits OnlineClientLink

    ' Milliseconds to wait for EuroScope's reply.
    Private Const nDelay As Integer = 100

    Public Sub New()
        MyBase.New("EuroScope")
    End Sub

    ''' <summary>
    ''' The aircraft selected in EuroScope now, "" when none.
    ''' </summary>
    Public ReadOnly Property SelectedCallsign As String
        Get
            Return AskLine("SELECTED", nDelay)
        End Get
    End Property

    Public Sub SetEuroScopeSelected(ByVal sCallsign As String)
        Ask("SELECT " & sCallsign, nDelay)
    End Sub

End Class
