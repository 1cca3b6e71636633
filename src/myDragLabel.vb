' A Label the user drags with the left mouse button, optionally kept inside a bounding control,
' with a dashed border that is grey when selected and red otherwise. A press stores the offset
' between pointer and corner, each move repositions the label by that offset, and release ends the
' drag. With BoundedControl set, each move is clamped to its rectangle, the bounding control is
' repainted and HasMoved is raised; an unbound label moves freely and raises nothing.
Imports System.Windows.Forms.ButtonBorderStyle
Imports System.Drawing.Drawing2D
Imports FlightStripManager.MiscGraphics

Public Class myDragLabel
    Inherits System.Windows.Forms.Label

    ''' <summary>
    ''' Pointer-to-corner offset captured on press: MousePosition is in screen coordinates and
    ''' Left/Top in parent coordinates, but their difference stays fixed while dragging, so Left =
    ''' MousePosition.X - Off.X keeps the grab point under the cursor.
    ''' </summary>
    Dim Off As Point
    ''' <summary>
    ''' True only between a left-button press and the next button release; moves without it are
    ''' ignored.
    ''' </summary>
    Dim Drag As Boolean
    Private _DataOrigin As String = ""
    Public Property DataOrigin As String
        Get
            Return Me._DataOrigin
        End Get
        Set(ByVal value As String)
            Me._DataOrigin = value
            Me.Invalidate()
        End Set
    End Property

    Public Event HasMoved(ByVal sender As Object, ByVal e As System.EventArgs)

    Private _Scope As String
    Private _Content As String
    Private _Attributes As String
    Private _BoundCtrl As Control
    Private _Circle As Boolean
    Private _CheckMark As Boolean
    Private _DiagonalSign As Boolean
    Private _Strikeout As Boolean
    Private _Cross As Boolean
    Private _Selected As Boolean

    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            Me._Selected = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BoundedControl As Control
        Get
            Return Me._BoundCtrl
        End Get
        Set(ByVal value As Control)
            Me._BoundCtrl = value
        End Set
    End Property
    Public Property Scope() As String
        Get
            Return Me._Scope
        End Get
        Set(ByVal value As String)
            Me._Scope = value
        End Set
    End Property

    Public Property Attributes() As String
        Get
            Return Me._Attributes
        End Get
        Set(ByVal value As String)
            Me._Attributes = value
        End Set
    End Property

    Public Property Content() As String
        Get
            Return Me._Content
        End Get
        Set(ByVal value As String)
            Me._Content = value
        End Set
    End Property

    Public Property WithCircle() As Boolean
        Get
            Return Me._Circle
        End Get
        Set(ByVal value As Boolean)
            Me._Circle = value
        End Set
    End Property

    Public Property WithCheckMark() As Boolean
        Get
            Return Me._CheckMark
        End Get
        Set(ByVal value As Boolean)
            Me._CheckMark = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in _DiagonalSign, while WithDiagonalStrikeout below uses _Strikeout.
    ''' </summary>
    Public Property WithStrikeout() As Boolean
        Get
            Return Me._DiagonalSign
        End Get
        Set(ByVal value As Boolean)
            Me._DiagonalSign = value
        End Set
    End Property


    Public Property WithCross() As Boolean
        Get
            Return Me._Cross
        End Get
        Set(ByVal value As Boolean)
            Me._Cross = value
        End Set
    End Property
    Public Property WithDiagonalStrikeout() As Boolean
        Get
            Return Me._Strikeout
        End Get
        Set(ByVal value As Boolean)
            Me._Strikeout = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If Me.Selected Then
            ' OnMouseEnter also draws grey, so hovering makes an unselected label look selected
            ' until the pointer leaves.
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Gray, ButtonBorderStyle.Dashed)
        Else
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Red, ButtonBorderStyle.Dashed)
        End If

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Me.Cursor = Cursors.SizeAll
            ' Example: pointer at screen X 500 with Left 120 gives Off.X 380; a later pointer X of
            ' 520 puts Left at 140.
            Off.X = MousePosition.X - Me.Left
            Off.Y = MousePosition.Y - Me.Top
            Drag = True
        Else
            Me.Cursor = Cursors.Default
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The cursor is reset on every move and shows SizeAll only while a left-button drag is
        ' active.
        Me.Cursor = Cursors.Default
        If e.Button = MouseButtons.Left And Drag Then
            Me.Cursor = Cursors.SizeAll
            If Me._BoundCtrl Is Nothing Then
                Me.Left = MousePosition.X - Off.X
                Me.Top = MousePosition.Y - Off.Y
            Else
                Dim x, y As Integer
                x = MousePosition.X - Off.X
                y = MousePosition.Y - Off.Y
                ' Horizontal range is BoundCtrl.Left up to BoundCtrl.Left + BoundCtrl.Width minus the
                ' label width.
                If x < Me._BoundCtrl.Left Then : Me.Left = Me._BoundCtrl.Left
                ElseIf x > ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left) Then : Me.Left = ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left)
                Else : Me.Left = MousePosition.X - Off.X
                End If

                ' Same clamp vertically, assuming label and bounding control share a parent.
                ' Example: bound Top 40, Height 100, label Height 20 allow Top from 40 to 120; a
                ' computed y of 130 sets Top to 120.
                If y < Me._BoundCtrl.Top Then : Me.Top = Me._BoundCtrl.Top
                ElseIf y > ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top) Then : Me.Top = ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top)
                Else : Me.Top = MousePosition.Y - Off.Y
                End If
                ' The bounding control is invalidated on each bound move, before HasMoved lets
                ' listeners react.
                Me._BoundCtrl.Invalidate()
                RaiseEvent HasMoved(Me, e)
            End If
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Drag = False
        MyBase.OnMouseUp(e)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' Drawn straight onto the screen rather than through OnPaint, so the grey border lasts
        ' only until the next repaint.
        Dim gr As Graphics = Me.CreateGraphics
        ControlPaint.DrawBorder(gr, Me.ClientRectangle, Color.Gray, ButtonBorderStyle.Dashed)
        gr.Dispose()
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' Invalidating replaces the hover border with the one OnPaint chooses from Selected.
        Me.Invalidate()
    End Sub

    Private Sub InitializeComponent()

    End Sub

    
End Class
