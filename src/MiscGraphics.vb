' Draws a white, black-outlined square grab handle centred on a point.
Imports System.Drawing.Drawing2D

Module MiscGraphics
    Public GrabHandleWidth As Integer = 5
    ''' <summary>
    ''' Integer division gives 2, offsetting the square so the point sits at its centre.
    ''' </summary>
    Public GrabHandleHalfWidth As Integer = GrabHandleWidth \ 2
    Public Sub DrawGrabHandle(gr As Graphics, x As Integer, y As Integer)
        gr.FillRectangle(Brushes.White, x - GrabHandleHalfWidth, y - GrabHandleHalfWidth, GrabHandleWidth, GrabHandleWidth)
        gr.DrawRectangle(Pens.Black, x - GrabHandleHalfWidth, _
                         y - GrabHandleHalfWidth, GrabHandleWidth, GrabHandleWidth)
    End Sub
End Module
