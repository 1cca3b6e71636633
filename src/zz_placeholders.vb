Public Class InterfaceIvAc
    Public Structure InOutData
        Public Callsign As String
        Public InOut As String
        Public Airport As String
        Public Time As String
        Public Plane As String
        Public FlightLevel As String
        Public Waypoint As String
    End Structure
    Public IvAcDelay As Integer
    Public Running, Available, Connected, MultipleInstances As Boolean
    Public SelectedInstance As Integer = -1
    Public ReadOnly Property SelectedCallsign As String
        Get
            Return ""
        End Get
    End Property
    Public Sub RefreshData()
    End Sub
    Public Function TrafficData() As Hashtable
        Return New Hashtable
    End Function
    Public TrafficCount As Integer
    Public Function SelectedTraffic(c As String) As InOutData
        Return New InOutData
    End Function
    Public Sub SetIvAcSelected(c As String)
    End Sub
    Public Function ClearFL(c As String, f As String) As String
        Return ""
    End Function
    Public Function ClearFIX(c As String, f As String) As String
        Return ""
    End Function
    Public Function ConnectRemote(a As String, b As String, c As Integer, d As Integer, e As Integer) As Boolean
        Return False
    End Function
    Public Sub UpdateDataFromRemote()
    End Sub
    Public Sub DisconnectRemote()
    End Sub
End Class
Public Class InterfaceEuroScope
    Public ReadOnly Property SelectedCallsign As String
        Get
            Return ""
        End Get
    End Property
    Public MultipleInstances As Boolean
    Public SelectedInstance As Integer = -1
    Public Sub SetEuroScopeSelected(c As String)
    End Sub
End Class
Public Class frmSelectOnlineInstance
    Inherits Form
    Public lblPID As New Label
End Class
