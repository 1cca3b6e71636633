' A Button subclass that takes over its own painting and tracks a Normal, Hover or Pressed state
' from mouse events, changing that state only while the button is enabled.
Imports FlightStripManager.MiscGraphics
Imports System.Drawing.Drawing2D

Public Class myControlButton
    Inherits System.Windows.Forms.Button

    Private ImageObject As Bitmap = Nothing
    Private ImageSize As Size

    Private Enum ItemState
        Normal
        Hover
        Pressed
    End Enum

    Private _state As ItemState
    ''' <summary>
    ''' The setter invalidates, so every state change queues a repaint.
    ''' </summary>
    Private Property State() As ItemState
        Get
            Return Me._state
        End Get
        Set(ByVal value As ItemState)
            Me._state = value
            Me.Invalidate()
        End Set
    End Property

    Public Sub New()
        MyBase.New
        SetStyle(ControlStyles.UserPaint, True)
        Me.ForeColor = Color.DarkBlue
        Me.BackColor = Me.BackColor


        ' AutoSize is turned off before sizing so the fixed 30 by 10 size is not recalculated from
        ' the content.
        Me.AutoSize = False
        Me.Size = New Size(30, 10)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        If Me.Enabled = True Then
            Me.State = ItemState.Hover
        End If
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        If Me.Enabled = True Then
            Me.State = ItemState.Normal
        End If
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        If Me.Enabled = True Then
            Me.State = ItemState.Pressed
        End If

        MyBase.OnMouseDown(mevent)
    End Sub

    ''' <summary>
    ''' Release goes back to Normal rather than Hover, even when the pointer is still over the
    ''' button.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal mevent As System.Windows.Forms.MouseEventArgs)
        If Me.Enabled = True Then
            Me.State = ItemState.Normal
        End If

        MyBase.OnMouseUp(mevent)
    End Sub
End Class
