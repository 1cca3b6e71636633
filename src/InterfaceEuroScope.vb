''' <summary>
''' The board's link to the EuroScope ATC client: the aircraft selected in EuroScope, and the
''' selection sent to it. It talks to a local EuroScope instance in the text lines of
''' OnlineClientLink.
''' </summary>
Public Class InterfaceEuroScope

    ' Milliseconds to wait for EuroScope's reply.
    Private Const nDelay As Integer = 100

    Private ReadOnly oLink As New OnlineClientLink("EuroScope")

    ''' <summary>
    ''' The aircraft selected in EuroScope now, "" when none.
    ''' </summary>
    Public ReadOnly Property SelectedCallsign As String
        Get
            Return oLink.AskLine("SELECTED", nDelay)
        End Get
    End Property

    Public ReadOnly Property MultipleInstances As Boolean
        Get
            Return OnlineClientLink.Instances(oLink.ProcessName).Length > 1
        End Get
    End Property

    ''' <summary>
    ''' -1 while not chosen, 0 for the first instance, else the process id of the chosen one.
    ''' </summary>
    Public Property SelectedInstance As Integer
        Get
            Return oLink.Instance
        End Get
        Set(ByVal value As Integer)
            oLink.Instance = value
        End Set
    End Property

    Public Sub SetEuroScopeSelected(ByVal sCallsign As String)
        oLink.Ask("SELECT " & sCallsign, nDelay)
    End Sub

End Class
