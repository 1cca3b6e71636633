''' <summary>
''' A small always-on-top picker whose buttons come in light-green/light-blue pairs (QNH-list and
''' FL-list labels), rebuilt from the chkRVSM and chkVFR check boxes; clicking one stores its text
''' in the form's Tag, sets DialogResult to OK and disposes the form. The window has a rounded
''' outline rebuilt as a clipping Region on every paint and resize. The form can be dragged by its
''' body: MouseDown records the cursor's offset in U and N, and MouseMove reuses it. LoadButtons
''' resets Tag, so a value only survives once a button is clicked.
''' </summary>
Public Class frmFL
    Dim U As Integer
    Dim N As Integer
    Dim Point As New Point
    Dim Sizing As Boolean = False
    Dim SizeOffset As Point = Drawing.Point.Empty

    ''' <summary>
    ''' Puts the form's corner at the cursor minus the offset from Sub_MouseDown, e.g. form at
    ''' (100,100) pressed at (130,110) gives U=30, N=10; the cursor at (200,150) then moves the form
    ''' to (170,140).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If ((e.Button = Windows.Forms.MouseButtons.Left)) Then
            Point = MousePosition
            Point.X = (Point.X - U)
            Point.Y = (Point.Y - N)
            MyBase.Location = Point
        End If
    End Sub
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = (MousePosition.X - Me.Location.X)
        N = (MousePosition.Y - Me.Location.Y)
    End Sub

    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using gPath As Drawing2D.GraphicsPath = FormShape(), BorderPen As New Pen(Color.Black, 2)

            e.Graphics.DrawPath(BorderPen, gPath)
            Dim OldRegion As Region = Region
            Region = New Region(gPath)
            If OldRegion IsNot Nothing Then OldRegion.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Each call builds a new path the caller must dispose, as both callers do with Using. The arc
    ''' rectangles are CornerRadius wide, so the corners are quarter circles of diameter 4, traced
    ''' clockwise from the top-left.
    ''' </summary>
    Private ReadOnly Property FormShape() As Drawing2D.GraphicsPath
        Get
            Dim gPath As New Drawing2D.GraphicsPath
            Dim CornerRadius As Short = 4
            gPath.StartFigure()
            gPath.AddArc(New Rectangle(0, 0, CornerRadius, CornerRadius), 180, 90)
            gPath.AddLine(CornerRadius, 0, Width - CornerRadius, 0)
            gPath.AddArc(New Rectangle(Width - CornerRadius, 0, CornerRadius, CornerRadius), -90, 90)
            gPath.AddLine(Width, CornerRadius, Width, Height - CornerRadius)
            gPath.AddArc(New Rectangle(Width - CornerRadius - 1, Height - CornerRadius - 1, CornerRadius, CornerRadius), 0, 90)
            gPath.AddLine(Width - CornerRadius, Height, CornerRadius, Height)
            gPath.AddArc(New Rectangle(0, Height - CornerRadius, CornerRadius, CornerRadius), 90, 90)
            gPath.CloseFigure()
            Return gPath
        End Get
    End Property


    ''' <summary>
    ''' While Sizing is set, clips the cursor and sizes the form so its bottom-right corner follows
    ''' the cursor plus SizeOffset.
    ''' </summary>
    Private Sub LabelResize_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        If Sizing Then
            Dim rc As Rectangle = RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            rc.Offset(SizeOffset)
            Windows.Forms.Cursor.Clip = rc
            Me.Size = New Size(((Windows.Forms.Cursor.Position.X + SizeOffset.X) - Me.Location.X), (Windows.Forms.Cursor.Position.Y + SizeOffset.Y - Me.Location.Y))
        End If

    End Sub


    ''' <summary>
    ''' Assigning a default Rectangle to Cursor.Clip lifts the clipping; Invalidate then repaints
    ''' the border and region for the new size.
    ''' </summary>
    Private Sub LabelResize_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        Sizing = False
        Dim rect As Rectangle
        Windows.Forms.Cursor.Clip = rect
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Paint is not relied on here: the Region is rebuilt at once from the new Width and Height,
    ''' and the old Region is disposed only after the replacement is assigned.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Using g As Graphics = Me.CreateGraphics, BorderPen As New Pen(Color.Black, 2), gPath As Drawing2D.GraphicsPath = FormShape()
            g.DrawPath(BorderPen, gPath)
            Dim OldRegion As Region = Me.Region
            Me.Region = New Region(gPath)
            If OldRegion IsNot Nothing Then OldRegion.Dispose()
        End Using
    End Sub

    Private Sub frmFL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Select Altitude / Flight Level"
        Me.TopMost = True
        LoadButtons()
        Me.Visible = True
        ' The drag handlers are attached after the buttons are built.
        AddHandler MyBase.MouseMove, AddressOf Sub_MouseMove
        AddHandler MyBase.MouseDown, AddressOf Sub_MouseDown
    End Sub

    ''' <summary>
    ''' Picks one of four label pairs from the two check boxes, removes buttons from any earlier
    ''' build, adds the new pairs and grows the form if the grid needs more height.
    ''' </summary>
    Private Sub LoadButtons()
        Dim RowCount As Integer
        Dim QNHSs As String() = {""}
        Dim FLs As String() = {""}

        Tag = ""

        If chkRVSM.Checked Then ' RVSM
            If chkVFR.Checked Then
                FLs = New String() {"20", "25", "40", "45", "60", "65", "80", "85", "105", "125", "145", "165", "185"}
                QNHSs = New String() {"10", "15", "30", "35", "50", "55", "70", "75", "95", "115", "135", "155", "175", "195"}
            Else
                FLs = New String() {"50", "70", "90", "110", "130", "150", "170", "190", "210", "230", "250", "270", "290", "310", "330", "350", "370", "390", "410", "450", "490", "530", "570", "610", "650", "690"}
                QNHSs = New String() {"40", "60", "80", "100", "120", "140", "160", "180", "200", "220", "240", "260", "280", "300", "320", "340", "360", "380", "400", "430", "470", "510", "550", "590", "630", "670", "710"}
            End If
        Else ' NON RVSM
            If chkVFR.Checked Then
                FLs = New String() {"20", "25", "40", "45", "60", "65", "80", "85", "100", "120", "140", "160", "180"}
                QNHSs = New String() {"10", "15", "30", "35", "50", "55", "70", "75", "90", "110", "130", "150", "170", "190"}
            Else
                ' In each of the four cases the QNHSs list has exactly one more entry than FLs
                ' (14/13, 27/26, 24/23), which is why the loop runs over QNHSs and guards the FLs
                ' index.
                QNHSs = New String() {"40", "60", "80", "100", "120", "140", "160", "180", "200", "220", "240", "260", "280", "310", "350", "390", "430", "470", "510", "550", "590", "630", "670", "710"}
                FLs = New String() {"50", "70", "90", "110", "130", "150", "170", "190", "210", "230", "250", "270", "290", "330", "370", "410", "450", "490", "530", "570", "610", "650", "690"}
            End If
        End If

        ' Walking backwards keeps the remaining indices valid while RemoveAt shifts later controls
        ' down; only buttons tagged "FL" are removed, and each one's own Font is disposed with it.
        For RowCount = Me.Controls.Count - 1 To 0 Step -1
            If TypeOf Me.Controls.Item(RowCount) Is Button Then
                Dim Buttons As System.Windows.Forms.Button = CType(Me.Controls.Item(RowCount), Button)

                If Buttons.Tag = "FL" Then
                    Me.Controls.RemoveAt(RowCount)
                    Dim ButtonFont As Font = Buttons.Font
                    Buttons.Dispose()
                    ButtonFont.Dispose()
                End If
            End If
        Next

        Const FLPerRow As Integer = 2
        Dim SideCount = 1
        Dim LineCount = 2

        For IndexCount = 0 To QNHSs.Count - 1

            Dim NewQNH As New Button
            With NewQNH
                .Text = QNHSs(IndexCount)
                .Width = 50
                .Font = New System.Drawing.Font("Tahoma", 10, FontStyle.Regular)
                .Margin = New System.Windows.Forms.Padding(0)
                .Padding = New System.Windows.Forms.Padding(0)
                ' Two pairs per row: SideCount 1 puts this button at 10 and its partner at 70;
                ' SideCount 2 gives 130 and 190. Top is LineCount*30-20, so the first row sits at
                ' 40.
                .Left = (SideCount * (.Width + 10) * FLPerRow) - 110
                .Tag = "FL"
                .Height = 28
                .Top = (LineCount * (.Height + 2)) - 20
                .BackColor = Color.LightGreen
            End With
            AddHandler NewQNH.Click, AddressOf btnFL_Click
            Me.Controls.Add(NewQNH)


            If IndexCount < FLs.Count Then
                Dim NewFL As New Button
                With NewFL
                    .Text = FLs(IndexCount)
                    .Width = 50
                    .Font = New System.Drawing.Font("Tahoma", 10, FontStyle.Regular)
                    .Margin = New System.Windows.Forms.Padding(0)
                    .Padding = New System.Windows.Forms.Padding(0)
                    .Tag = "FL"
                    .Left = (SideCount * (.Width + 10) * FLPerRow) - 50
                    .Height = 28
                    .Top = (LineCount * (.Height + 2)) - 20
                    .BackColor = Color.LightSkyBlue
                End With
                Me.Controls.Add(NewFL)
                AddHandler NewFL.Click, AddressOf btnFL_Click
            End If
            SideCount = SideCount + 1
            If SideCount > 2 Then
                SideCount = 1
                LineCount = LineCount + 1
            End If
        Next
        ' Rows are spaced 30 pixels apart but the required height is LineCount*25+120; for 27
        ' entries LineCount ends at 15, needing 495. The form grows upward by the shortfall, and
        ' its top is stopped at 0.
        If Me.Height < (LineCount * 25) + 120 Then
            Me.Top = Me.Top - (((LineCount * 25) + 120) - Me.Height)
            Me.Height = (LineCount * 25) + 120
            If Me.Top < 0 Then Me.Top = 0
        End If
    End Sub

    ''' <summary>
    ''' The handlers listen to Click rather than CheckedChanged, so each click rebuilds the buttons
    ''' for the new check state.
    ''' </summary>
    Private Sub chkRVSM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRVSM.Click
        LoadButtons()
    End Sub

    Private Sub chkVFR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVFR.Click
        LoadButtons()
    End Sub

    Private Sub btnFL_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Button As Button
        Button = CType(sender, Button)
        ' The chosen label is handed back through the form's Tag, with DialogResult set to OK
        ' before the form is disposed.
        Me.Tag = Button.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Dispose()
    End Sub

End Class
