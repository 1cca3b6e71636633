''' <summary>
''' A PictureBox the user moves or resizes with the left mouse button, and grows or shrinks with the
''' mouse wheel, while staying inside BoundedControl. A press picks the action from which drag area
''' holds the point and records the press point and size; each move applies that action from those
''' values, clamps the position and raises HasMoved. While the pointer is inside, a grey dashed
''' border is drawn and wheel input is accepted. BoundedControl must be set before any left-button
''' move or wheel step, since both read it without a Nothing check.
''' </summary>
Public Class myDragResizePictureBox
    Inherits System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Chosen once per press in OnMouseDown and read by every left-button move until the next
    ''' press.
    ''' </summary>
    Private dragAction As Area

    ' These rectangles represent the drag resizing areas:
    Private dragAreaLeft As Rectangle
    Private dragAreaRight As Rectangle
    Private dragAreaTop As Rectangle
    Private dragAreaBottom As Rectangle

    ''' <summary>
    ''' Press point in client coordinates and the size at that moment; moves measure offsets from
    ''' these.
    ''' </summary>
    Private origX, origWidth As Integer
    Private origY, origHeight As Integer

    ' True if the mouse cursor is inside the control:
    Private bDrawBorder As Boolean = False

    Private _SourceObj As String = ""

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
    Private _Scope As String
    Private _Content As String
    Private _Attributes As String

    Private _Circle As Boolean
    Private _CheckMark As Boolean
    Private _DiagonalSign As Boolean
    Private _Strikeout As Boolean
    Private _Cross As Boolean

    Public Property SourceObj() As String
        Get
            Return Me._SourceObj
        End Get
        Set(ByVal value As String)
            Me._SourceObj = value
        End Set
    End Property

    Public Event HasMoved(ByVal sender As Object, ByVal e As System.EventArgs)

    Private bMouseIn As Boolean 'Mouse is over the Flightstrip

    Private _BoundCtrl As Control
    Private _DataOrigin As String
    Public Property DataOrigin As String
        Get
            Return Me._DataOrigin
        End Get
        Set(ByVal value As String)
            Me._DataOrigin = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BoundedControl() As Control
        Get
            Return Me._BoundCtrl
        End Get
        Set(ByVal value As Control)
            Me._BoundCtrl = value
        End Set
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Areas are tested left, right, top, bottom, so where rectangles overlap the earlier one
        ' wins; a press outside all of them moves the whole box.
        If dragAreaLeft.Contains(e.Location) Then
            dragAction = Area.Left
        ElseIf dragAreaRight.Contains(e.Location) Then
            dragAction = Area.Right
        ElseIf dragAreaTop.Contains(e.Location) Then
            dragAction = Area.Top
        ElseIf dragAreaBottom.Contains(e.Location) Then
            dragAction = Area.Bottom
        Else
            dragAction = Area.Center
        End If

        origX = e.X
        origWidth = Me.Width
        origY = e.Y
        origHeight = Me.Height

    End Sub
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then
            ' e is relative to the box, and moving the box shifts its client origin, so the offset
            ' stays measured from the grab point. Example: pressed at X 10, pointer now at client
            ' X 14 gives offset 4; the box moves 4 right, leaving the pointer at client X 10
            ' again.
            Dim offsetX As Integer = e.X - origX
            Dim offsetY As Integer = e.Y - origY
            Select Case dragAction
                Case Area.Center
                    Dim p As Point = Me.Location
                    p.Offset(offsetX, offsetY)
                    Me.Location = p
                Case Area.Right
                    ' The box does not move here, so the width follows the pointer from the width
                    ' at press time.
                    Me.Width = origWidth + offsetX
                Case Area.Left
                    ' The left edge follows the pointer and the width shrinks by the same offset,
                    ' keeping the right edge fixed; the current width is used because each move
                    ' brings the offset back to zero.
                    Dim p As Point = Me.Location
                    p.Offset(offsetX, 0)
                    Me.Location = p
                    Me.Width = Me.Width - offsetX
                Case Area.Bottom
                    Me.Height = origHeight + offsetY
                Case Area.Top
                    Dim p As Point = Me.Location
                    p.Offset(0, offsetY)
                    Me.Location = p
                    Me.Height = Me.Height - offsetY
            End Select
            Dim x, y As Integer
            x = Me.Location.X
            y = Me.Location.Y
            ' Only the position is clamped, so a resize can still exceed the bounding control.
            ' Example: bound Left 0, Width 300 and box Width 80 allow Left from 0 to 220.
            If x < Me._BoundCtrl.Left Then : Me.Left = Me._BoundCtrl.Left
            ElseIf x > ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left) Then : Me.Left = ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left)
            End If

            If y < Me._BoundCtrl.Top Then : Me.Top = Me._BoundCtrl.Top
            ElseIf y > ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top) Then : Me.Top = ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top)
            End If
            Me._BoundCtrl.Invalidate()
            ' Raised on every left-button move, including pure resizes.
            RaiseEvent HasMoved(Me, e)
        Else
            ' Without the left button pressed, a move only sets a resize cursor over the drag
            ' areas.
            If dragAreaRight.Contains(e.Location) Then
                Me.Cursor = Cursors.SizeWE
            ElseIf dragAreaLeft.Contains(e.Location) Then
                Me.Cursor = Cursors.SizeWE
            ElseIf dragAreaTop.Contains(e.Location) Then
                Me.Cursor = Cursors.SizeNS
            ElseIf dragAreaBottom.Contains(e.Location) Then
                Me.Cursor = Cursors.SizeNS
            Else
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If Not Me.bMouseIn Then Exit Sub
        ' A positive Delta gives -2, so the box moves up and left by 2 and grows by 4 each way,
        ' staying centred; a negative Delta shrinks it the same way. Example: a box 100 wide at
        ' Left 50 becomes 104 wide at Left 48.
        Dim times As Integer = (-Math.Sign(e.Delta)) * 2
        Me.Left = Me.Left + times
        Me.Top = Me.Top + times
        Me.Width = Me.Width - (2 * times)
        Me.Height = Me.Height - (2 * times)
        Dim x, y As Integer
        x = Me.Location.X
        y = Me.Location.Y
        ' The size is capped to the bounding control first so the position clamp below has a
        ' non-negative range.
        If Me.Width > Me._BoundCtrl.Width Then Me.Width = Me._BoundCtrl.Width
        If Me.Height > Me._BoundCtrl.Height Then Me.Height = Me._BoundCtrl.Height
        If x < Me._BoundCtrl.Left Then : Me.Left = Me._BoundCtrl.Left
        ElseIf x > ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left) Then : Me.Left = ((Me._BoundCtrl.Width - Me.Width) + Me._BoundCtrl.Left)
        End If

        If y < Me._BoundCtrl.Top Then : Me.Top = Me._BoundCtrl.Top
        ElseIf y > ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top) Then : Me.Top = ((Me._BoundCtrl.Height - Me.Height) + Me._BoundCtrl.Top)
        End If
        RaiseEvent HasMoved(Me, e)
    End Sub
    Private Enum Area
        Left
        Center
        Right
        Top
        Bottom
    End Enum
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        If Me.bDrawBorder Then
            ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Gray, ButtonBorderStyle.Dashed)
        End If
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        ' Taking focus on entry lets the box be the target of wheel input while the pointer is
        ' over it.
        Me.Focus()
        Me.bDrawBorder = True
        Me.bMouseIn = True
        Me.Invalidate()
    End Sub
    Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
        MyBase.OnMouseHover(e)
        Me.Focus()
        Me.bMouseIn = True
        ' Sets the flags without invalidating, so the border appears only at the next repaint.
        Me.bDrawBorder = True
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        ' Clearing both flags stops wheel resizing, and the invalidate erases the border.
        Me.bDrawBorder = False
        bMouseIn = False
        Me.Invalidate()
    End Sub

End Class
