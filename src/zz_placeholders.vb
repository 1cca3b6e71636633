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
Public Class Drawable
    Public LineWidth As Integer
    Public ForeColor As Color
    Public X1, Y1 As Integer
    Public Overridable Sub Draw(g As Graphics)
    End Sub
    Public Function GetBounds() As Rectangle
        Return Rectangle.Empty
    End Function
    Public Sub NewPoint(x As Integer, y As Integer)
    End Sub
    Public Function IsEmpty() As Boolean
        Return True
    End Function
End Class
Public Class DrawableImage
    Inherits Drawable
    Public Picture As Bitmap
    Public Sub New(a As Integer, b As Integer, c As Integer, d As Integer)
    End Sub
End Class
Public Class DrawableLine
    Inherits Drawable
    Public Sub New(f As Color, w As Integer, a As Integer, b As Integer, c As Integer, d As Integer)
    End Sub
End Class
Public Class DrawableRectangle
    Inherits Drawable
    Public Sub New(f As Color, fi As Color, w As Integer, a As Integer, b As Integer, c As Integer, d As Integer)
    End Sub
End Class
Public Class DrawablePicture
    Public Sub New(c As Color)
    End Sub
    Public Sub Add(d As Drawable)
    End Sub
    Public Sub Remove(d As Drawable)
    End Sub
    Public Sub Delete(d As Drawable)
    End Sub
    Public Sub BringToFront(d As Drawable)
    End Sub
    Public Sub SendToBack(d As Drawable)
    End Sub
    Public Drawables As New List(Of Drawable)
    Public SelectedDrawable As Drawable
    Public Sub SelectObjectAt(x As Integer, y As Integer)
    End Sub
    Public Sub MoveSelectedDrawableToMouse(x As Integer, y As Integer)
    End Sub
    Public Sub Draw(g As Graphics)
    End Sub
End Class
Partial Class frmEditStrip
    Public Sub ShowStrip(which As myFlightStrip)
    End Sub
End Class
Partial Class frmStripSetupData
    Public Sub ShowStrip(a As String, b As String)
    End Sub
    Private Sub frmEditStrip_Load(sender As Object, e As EventArgs)
    End Sub
End Class
Partial Class frmSelectImage
    Private Sub LabelResize_MouseDown(sender As Object, e As MouseEventArgs)
    End Sub
End Class
