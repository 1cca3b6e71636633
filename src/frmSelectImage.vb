' A borderless dialog with rounded corners that lets the user pick one image file from the folder
' held in the form's Tag or from one of its direct subfolders, and returns the chosen path
' relative to that folder through SelectedImage. Load restores the saved position, adds a root
' toggle button plus one per subfolder, and fills the list with thumbnails of the root folder.
' Clicking a folder button sets sCurrentFolder and refills the list, and OK joins that folder to
' the focused item's file name. Tag must be set before the form loads, because both the button
' list and the default image path read it.
Imports System.Drawing.Drawing2D
Imports System.IO
Public Class frmSelectImage

#Region "Declarations"
    ''' <summary>
    ''' Holds the result; OK changes it only when an item has focus, so otherwise it keeps any value
    ''' the caller assigned through SelectedImage.
    ''' </summary>
    Private _WhichImage As String

#End Region

    Public Sub New()
        InitializeComponent()
        ' Only MouseDown of the resize handle is wired here; its MouseMove and MouseUp use Handles
        ' clauses further down.
        AddHandler picResizeHandle.MouseDown, AddressOf LabelResize_MouseDown
    End Sub

#Region "Public Properties"
    Public Property SelectedImage As String
        Get
            Return _WhichImage
        End Get
        Set(ByVal value As String)
            _WhichImage = value
        End Set
    End Property
#End Region

#Region "Form Resize"
    ''' <summary>
    ''' Left_Pos and Upper_Pos are the cursor's offset from the form's top-left corner at mouse
    ''' down, so dragging keeps that grab point under the cursor.
    ''' </summary>
    Private Left_Pos As Integer
    Private Upper_Pos As Integer
    Private Point As Point = New Point
    ''' <summary>
    ''' Set by the handle's MouseDown and cleared by its MouseUp; only while it is true does moving
    ''' over the handle resize the form.
    ''' </summary>
    Private Sizing As Boolean = False
    Private SizeOffset As Point = Point.Empty


    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Example: form at (100,50) pressed at screen (130,60) gives offsets (30,10); moving
            ' the cursor to (200,90) puts the form at (170,80).
            Point = System.Windows.Forms.Control.MousePosition
            Point.X -= Left_Pos
            Point.Y -= Upper_Pos
            Me.Location = Point
        End If
    End Sub

    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Left_Pos = System.Windows.Forms.Control.MousePosition.X - Me.Location.X
        Upper_Pos = System.Windows.Forms.Control.MousePosition.Y - Me.Location.Y
    End Sub
#End Region

#Region "Form Shape"
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' FormShape builds a new path on each read, so this handler owns the path and disposes it
        ' once the region is made from it.
        Dim gp As GraphicsPath = FormShape

        Using p As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(p, gp)
        End Using
        Dim oldRegion As Region = Me.Region
        ' The region clips the window to the rounded outline; the previous region is disposed only
        ' after the form has switched to the new one.
        Me.Region = New Region(gp)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        gp.Dispose()
    End Sub

    Private Sub frmSelectImage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The key "SelectImage" matches the one Load passes to RestorePosition, so the dialog
        ' reopens where it was closed.
        StripManager.SavePosition(Me, StripManager.ApplicationConfigFilename, "SelectImage")
    End Sub

    Private Sub frmSelectImage_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        flpButtons.BorderStyle = Windows.Forms.BorderStyle.None
        ListView1.BorderStyle = Windows.Forms.BorderStyle.None
        ListView1.MultiSelect = False
        ' Keeps the handle in the bottom-right corner with a one-pixel margin inside the outline.
        picResizeHandle.Left = Me.Width - picResizeHandle.Width - 1
        picResizeHandle.Top = Me.Height - picResizeHandle.Height - 1
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown

        StripManager.RestorePosition(Me, StripManager.ApplicationConfigFilename, "SelectImage", False)
        LoadFolderButtons()
        LoadImages()
        ' The root button starts checked, so the folder prefix starts empty to match it.
        sCurrentFolder = ""
    End Sub

#End Region

#Region "Form Items"

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ' Double-click goes through the OK button, so both ways of choosing set the result by the
        ' same rule.
        btnOK.PerformClick()


    End Sub
    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ' The result is relative to the folder in Me.Tag. For example, root gives "Cloud.png", and
        ' the subfolder "Wx" gives "Wx\Cloud.png".
        If ListView1.FocusedItem IsNot Nothing Then
            ' FocusedItem rather than the selection decides which file is returned.
            _WhichImage = sCurrentFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & ListView1.FocusedItem.Tag
        End If
    End Sub

#End Region

#Region "Folder Buttons and Images"
    ''' <summary>
    ''' Shared by every load; LoadImages clears and refills it, and each list item's image index
    ''' points into it.
    ''' </summary>
    Dim IL As New ImageList
    Private Function GetThumbNail(ByVal ImageFileName As String) As Bitmap
        ' The Static picture box is reused across calls; its size follows the current
        ' IL.ImageSize, and Zoom fits the image while keeping its aspect ratio, with white around
        ' it.
        Static oPictureBox As New PictureBox
        oPictureBox.Size = IL.ImageSize
        oPictureBox.SizeMode = PictureBoxSizeMode.Zoom

        Try

            Dim newBitmap As Bitmap = New Bitmap(IL.ImageSize.Width, IL.ImageSize.Height)
            Using filestream As New System.IO.FileStream(ImageFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                oPictureBox.BackColor = Color.White
                ' The box keeps its last image between calls, so that image is disposed before the
                ' next one replaces it.
                If oPictureBox.Image IsNot Nothing Then oPictureBox.Image.Dispose()
                oPictureBox.Image = System.Drawing.Image.FromStream(filestream)
                ' An image read by Image.FromStream needs its stream to stay open, so rendering
                ' into the bitmap happens inside the Using block.
                oPictureBox.DrawToBitmap(newBitmap, oPictureBox.ClientRectangle)
            End Using
            Return newBitmap

        Catch ex As Exception
            ' On any failure the message names the file and Nothing is returned, so LoadImages
            ' skips that file.
            MessageBox.Show(ex.Message & vbCrLf & "File: " & ImageFileName, "Error Loading Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Empty for root, otherwise the selected subfolder's name; btnOK uses it as the prefix of the
    ''' result.
    ''' </summary>
    Dim sCurrentFolder As String = ""
    Private Sub LoadFolderButtons()
        Dim sFolder As String = Me.Tag
        Dim rb As RadioButton
        With flpButtons
            .SuspendLayout()
            .WrapContents = True
            .AutoScroll = True
            rb = New RadioButton
            With rb
                .AutoSize = True
                .Name = "btnRoot"
                .Checked = True
                .Text = "<ROOT>"
                .Tag = sFolder & IO.Path.DirectorySeparatorChar
                .FlatStyle = FlatStyle.Flat
                .Appearance = Appearance.Button
                .BackColor = Color.DarkBlue
                .ForeColor = Color.White
                AddHandler .Click, AddressOf LoadFolderImages
                AddHandler .CheckedChanged, AddressOf ChangeColor
            End With
            flpButtons.Controls.Add(rb)
            ' Only direct subfolders get buttons; deeper levels are not offered.
            For Each sDir As String In My.Computer.FileSystem.GetDirectories(sFolder, FileIO.SearchOption.SearchTopLevelOnly)
                rb = New RadioButton
                With rb
                    .Name = "btn_" & sDir.ToUpper
                    .AutoSize = True
                    ' The folder name in Tag becomes sCurrentFolder and the prefix of the returned
                    ' path; the button shows it upper-cased.
                    .Text = IO.Path.GetFileName(sDir.ToUpper)
                    .Tag = sDir
                    .BackColor = Color.DarkBlue
                    .ForeColor = Color.White
                    .Appearance = Appearance.Button
                    AddHandler .Click, AddressOf LoadFolderImages
                    AddHandler .CheckedChanged, AddressOf ChangeColor
                End With
                flpButtons.Controls.Add(rb)

            Next
            .ResumeLayout()
        End With
    End Sub
    Private Sub LoadFolderImages(sender As Object, e As EventArgs)
        Dim rb As RadioButton = CType(sender, RadioButton)
        With rb
            Dim sFolder = rb.Tag
            If rb.Name = "btnRoot" Then
                sCurrentFolder = ""
            Else
                ' A subfolder's Tag is its full path, so its last segment is kept, e.g.
                ' "C:\Img\Wx" gives "Wx".
                sCurrentFolder = IO.Path.GetFileName(sFolder)
            End If
            LoadImages(sFolder)
        End With
    End Sub
    Private Sub ChangeColor(sender As Object, e As EventArgs)
        Dim oRB As RadioButton = CType(sender, RadioButton)
        With oRB
            ' Radio buttons in one container uncheck each other, so CheckedChanged fires on both
            ' the old and new button and only the checked one stays DodgerBlue.
            .BackColor = CType(IIf(oRB.Checked, Color.DodgerBlue, Color.DarkBlue), System.Drawing.Color)
        End With
    End Sub
    Private Sub LoadImages(Optional ByVal path As String = "")

        With ListView1
            .View = View.LargeIcon
            .HideSelection = False
            .LargeImageList = IL
            ' Integer division sets the thumbnail side, e.g. a stripH of 48 gives 24 by 24.
            IL.ImageSize = New Size(StripManager.stripH \ 2, StripManager.stripH \ 2)
        End With
            ListView1.Items.Clear()
            IL.Images.Clear()
            Dim lvItem As ListViewItem
            Dim bmp As Bitmap
            If path = "" Then
                ' With no path given, the list shows the root folder from Tag.
                path = CStr(Me.Tag)
            End If
            ' Only files with the extension in sImageFormat, and only in that folder itself.
            For Each ImageFile As String In My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchTopLevelOnly, "*." & StripManager.sImageFormat)
                bmp = GetThumbNail(ImageFile)
                If Not IsNothing(bmp) Then
                    IL.Images.Add(bmp)
                    ' The index is the image just added, so each item stays paired with its
                    ' thumbnail; a failed file gets neither.
                    lvItem = ListView1.Items.Add(System.IO.Path.GetFileNameWithoutExtension(ImageFile), IL.Images.Count - 1)
                    ' Tag holds the name with extension as on disk, while the shown text has no
                    ' extension.
                    lvItem.Tag = System.IO.Path.GetFileName(ImageFile)
                End If
            Next
        End Sub
#End Region
#Region "Form Resizing"
    Private ReadOnly Property FormShape() As GraphicsPath
        Get
            ' Diameter of each corner arc in pixels.
            Const intWidth As Int16 = 4
            Dim gp As New GraphicsPath
            gp.StartFigure()
            gp.AddArc(New Rectangle(0, 0, intWidth, intWidth), 180, 90)
            gp.AddLine(40, 0, Me.Width - intWidth, 0)
            gp.AddArc(New Rectangle(Me.Width - intWidth, 0, intWidth, intWidth), -90, 90)
            ' Each segment is joined to the end of the one before, tracing the outline clockwise
            ' from the top-left corner.
            gp.AddLine(Me.Width, intWidth, Me.Width, Me.Height - intWidth)
            gp.AddArc(New Rectangle(Me.Width - intWidth - 1, Me.Height - intWidth - 1, intWidth, intWidth), 0, 90)
            gp.AddLine(Me.Width - intWidth, Me.Height, intWidth, Me.Height)
            gp.AddArc(New Rectangle(0, Me.Height - intWidth, intWidth, intWidth), 90, 90)
            gp.CloseFigure()
            Return gp
        End Get
    End Property

    Private Sub LabelResize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' SizeOffset is the cursor's distance from the bottom-right corner, so the corner keeps
        ' the grab point while sizing.
        Sizing = True
        ' Example: right edge 500, bottom 400, cursor at (495,392) gives an offset of (5,8).
        SizeOffset = New Point(Me.Right - Cursor.Position.X, Me.Bottom - Cursor.Position.Y)
    End Sub

    Private Sub LabelResize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picResizeHandle.MouseMove
        If Sizing Then
            Dim r As Rectangle = Me.RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            r.Offset(SizeOffset)
            ' Confines the cursor while sizing; MouseUp lifts this again.
            Cursor.Clip = r
            ' Continuing the example with the form at (100,100): the cursor at (545,442) gives a
            ' size of 545+5-100 = 450 by 442+8-100 = 350.
            Me.Size = New Size(Cursor.Position.X + SizeOffset.X - Me.Location.X, Cursor.Position.Y + SizeOffset.Y - Me.Location.Y)
        End If
    End Sub

    Private Sub LabelResize_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picResizeHandle.MouseUp
        Sizing = False
        Dim r As New Rectangle
        ' Setting an empty rectangle lifts the cursor confinement set during sizing.
        Cursor.Clip = r
        ' Forces Paint, which redraws the outline and rebuilds the region at the final size.
        Me.Invalidate()
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Draws the outline at once with CreateGraphics; the region is then rebuilt from a second
        ' path, since each read of FormShape returns a new one.
        Using g As Graphics = Me.CreateGraphics, p As New Pen(Color.Black, 2), gpDraw As GraphicsPath = Me.FormShape
            g.DrawPath(p, gpDraw)
        End Using
        Using gpRegion As GraphicsPath = Me.FormShape
            Dim oldRegion As Region = Me.Region
            Me.Region = New Region(gpRegion)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub


#End Region


End Class
