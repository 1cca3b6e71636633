Imports FlightStripManager.MiscGraphics

''' <summary>
''' A shape of the strip painter, held between the corners (X1, Y1) and (X2, Y2). The second
''' corner may lie left of or above the first.
''' </summary>
Public MustInherit Class Drawable
    Public ForeColor As Color
    Public LineWidth As Integer
    Public X1, Y1, X2, Y2 As Integer

    Public Sub New(ByVal fore_color As Color, ByVal line_width As Integer, ByVal new_x1 As Integer, ByVal new_y1 As Integer, ByVal new_x2 As Integer, ByVal new_y2 As Integer)
        ForeColor = fore_color
        LineWidth = line_width
        X1 = new_x1
        Y1 = new_y1
        X2 = new_x2
        Y2 = new_y2
    End Sub

    Public MustOverride Sub Draw(ByVal gr As Graphics)

    ''' <summary>
    ''' The corners put in order: a shape drawn from (50,40) to (10,20) gives (10,20) 40x20.
    ''' </summary>
    Public Function GetBounds() As Rectangle
        Return New Rectangle(Math.Min(X1, X2), Math.Min(Y1, Y2), Math.Abs(X2 - X1), Math.Abs(Y2 - Y1))
    End Function

    ''' <summary>
    ''' Moves the second corner while the shape is being drawn.
    ''' </summary>
    Public Sub NewPoint(ByVal x As Integer, ByVal y As Integer)
        X2 = x
        Y2 = y
    End Sub

    ''' <summary>
    ''' An area without width or height is empty.
    ''' </summary>
    Public Overridable Function IsEmpty() As Boolean
        Return X1 = X2 OrElse Y1 = Y2
    End Function

    ''' <summary>
    ''' Hit inside the bounds widened by half the line width.
    ''' </summary>
    Public Overridable Function IsAt(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim rect As Rectangle = GetBounds()
        rect.Inflate(LineWidth \ 2 + 1, LineWidth \ 2 + 1)
        Return rect.Contains(x, y)
    End Function
End Class

Public Class DrawableImage
    Inherits Drawable
    Public Picture As Image

    Public Sub New(ByVal new_x1 As Integer, ByVal new_y1 As Integer, ByVal new_x2 As Integer, ByVal new_y2 As Integer)
        MyBase.New(Color.Black, 0, new_x1, new_y1, new_x2, new_y2)
    End Sub

    Public Overrides Sub Draw(ByVal gr As Graphics)
        If Picture IsNot Nothing Then gr.DrawImage(Picture, GetBounds())
    End Sub
End Class

Public Class DrawableLine
    Inherits Drawable

    Public Sub New(ByVal fore_color As Color, ByVal line_width As Integer, ByVal new_x1 As Integer, ByVal new_y1 As Integer, ByVal new_x2 As Integer, ByVal new_y2 As Integer)
        MyBase.New(fore_color, line_width, new_x1, new_y1, new_x2, new_y2)
    End Sub

    Public Overrides Sub Draw(ByVal gr As Graphics)
        Using the_pen As New Pen(ForeColor, LineWidth)
            gr.DrawLine(the_pen, X1, Y1, X2, Y2)
        End Using
    End Sub

    ''' <summary>
    ''' A straight line across or down is not empty; only both ends on one point is.
    ''' </summary>
    Public Overrides Function IsEmpty() As Boolean
        Return X1 = X2 AndAlso Y1 = Y2
    End Function

    ''' <summary>
    ''' Hit when the point lies within half the line width (at least 3 pixels) of the line.
    ''' </summary>
    Public Overrides Function IsAt(ByVal x As Integer, ByVal y As Integer) As Boolean
        Dim dx As Double = X2 - X1
        Dim dy As Double = Y2 - Y1
        Dim t As Double = 0
        If dx <> 0 OrElse dy <> 0 Then t = Math.Max(0, Math.Min(1, ((x - X1) * dx + (y - Y1) * dy) / (dx * dx + dy * dy)))
        Dim px As Double = X1 + t * dx - x
        Dim py As Double = Y1 + t * dy - y
        Return Math.Sqrt(px * px + py * py) <= Math.Max(3, LineWidth / 2)
    End Function
End Class

Public Class DrawableRectangle
    Inherits Drawable
    Public FillColor As Color

    Public Sub New(ByVal fore_color As Color, ByVal fill_color As Color, ByVal line_width As Integer, ByVal new_x1 As Integer, ByVal new_y1 As Integer, ByVal new_x2 As Integer, ByVal new_y2 As Integer)
        MyBase.New(fore_color, line_width, new_x1, new_y1, new_x2, new_y2)
        FillColor = fill_color
    End Sub

    Public Overrides Sub Draw(ByVal gr As Graphics)
        Dim rect As Rectangle = GetBounds()
        Using the_brush As New SolidBrush(FillColor)
            gr.FillRectangle(the_brush, rect)
        End Using
        Using the_pen As New Pen(ForeColor, LineWidth)
            gr.DrawRectangle(the_pen, rect)
        End Using
    End Sub
End Class

''' <summary>
''' The strip painter's picture: the drawables in drawing order. Index 0 is the background image
''' over the whole canvas; it is not selected and stays at the bottom.
''' </summary>
Public Class DrawablePicture
    Public SelectedDrawable As Drawable
    Private m_BackColor As Color
    Private m_Drawables As New List(Of Drawable)
    ' The grab handle of the selection held by the mouse, or 0 to move the whole selection.
    Private m_GrabHandle As Integer
    Private m_MouseX, m_MouseY As Integer

    Public Sub New(ByVal back_color As Color)
        m_BackColor = back_color
    End Sub

    Public ReadOnly Property Drawables(ByVal index As Integer) As Drawable
        Get
            Return m_Drawables(index)
        End Get
    End Property

    Public Sub Add(ByVal new_drawable As Drawable)
        If new_drawable IsNot Nothing Then m_Drawables.Add(new_drawable)
    End Sub

    Public Sub Remove(ByVal old_drawable As Drawable)
        m_Drawables.Remove(old_drawable)
        If SelectedDrawable Is old_drawable Then SelectedDrawable = Nothing
    End Sub

    ''' <summary>
    ''' Deletes a shape the user chose; the background (index 0) is kept.
    ''' </summary>
    Public Sub Delete(ByVal old_drawable As Drawable)
        If m_Drawables.IndexOf(old_drawable) > 0 Then Remove(old_drawable)
    End Sub

    Public Sub BringToFront(ByVal the_drawable As Drawable)
        If m_Drawables.IndexOf(the_drawable) <= 0 Then Exit Sub
        m_Drawables.Remove(the_drawable)
        m_Drawables.Add(the_drawable)
    End Sub

    ''' <summary>
    ''' The back is just above the background image.
    ''' </summary>
    Public Sub SendToBack(ByVal the_drawable As Drawable)
        If m_Drawables.IndexOf(the_drawable) <= 0 Then Exit Sub
        m_Drawables.Remove(the_drawable)
        m_Drawables.Insert(1, the_drawable)
    End Sub

    ''' <summary>
    ''' A click on a grab handle of the selection holds that handle. Otherwise the topmost shape
    ''' under the point is selected (Nothing when there is none) and held as a whole.
    ''' </summary>
    Public Sub SelectObjectAt(ByVal x As Integer, ByVal y As Integer)
        m_MouseX = x
        m_MouseY = y
        m_GrabHandle = 0
        If SelectedDrawable IsNot Nothing Then
            ' The grab handles are the two corners: 1 at (X1, Y1), 2 at (X2, Y2).
            If IsOnHandle(SelectedDrawable.X1, SelectedDrawable.Y1, x, y) Then m_GrabHandle = 1
            If IsOnHandle(SelectedDrawable.X2, SelectedDrawable.Y2, x, y) Then m_GrabHandle = 2
            If m_GrabHandle > 0 Then Exit Sub
        End If
        SelectedDrawable = Nothing
        For i As Integer = m_Drawables.Count - 1 To 1 Step -1
            If m_Drawables(i).IsAt(x, y) Then
                SelectedDrawable = m_Drawables(i)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Drags the held grab handle to the mouse, or moves the whole selection by the mouse's travel.
    ''' </summary>
    Public Sub MoveSelectedDrawableToMouse(ByVal x As Integer, ByVal y As Integer)
        If SelectedDrawable Is Nothing Then Exit Sub
        With SelectedDrawable
            If m_GrabHandle = 1 Then
                .X1 = x
                .Y1 = y
            ElseIf m_GrabHandle = 2 Then
                .NewPoint(x, y)
            Else
                .X1 += x - m_MouseX
                .X2 += x - m_MouseX
                .Y1 += y - m_MouseY
                .Y2 += y - m_MouseY
            End If
        End With
        m_MouseX = x
        m_MouseY = y
    End Sub

    ''' <summary>
    ''' Clears with the back colour, draws the drawables in order, then the selection's grab handles.
    ''' </summary>
    Public Sub Draw(ByVal gr As Graphics)
        gr.Clear(m_BackColor)
        For Each the_drawable As Drawable In m_Drawables
            the_drawable.Draw(gr)
        Next
        If SelectedDrawable Is Nothing Then Exit Sub
        DrawGrabHandle(gr, SelectedDrawable.X1, SelectedDrawable.Y1)
        DrawGrabHandle(gr, SelectedDrawable.X2, SelectedDrawable.Y2)
    End Sub

    Private Function IsOnHandle(ByVal handle_x As Integer, ByVal handle_y As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean
        Return Math.Abs(handle_x - x) <= GrabHandleHalfWidth + 1 AndAlso Math.Abs(handle_y - y) <= GrabHandleHalfWidth + 1
    End Function
End Class
