Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text

Public Class frmStripsSetsManager
    ''' <summary>
    ''' Shared by all thumbnails. LoadImages sets its ImageSize before any GetThumbNail call,
    ''' because GetThumbNail sizes its bitmap from it.
    ''' </summary>
    Private IL As ImageList

    ''' <summary>
    ''' Folder name of the selected set as it is on disk. An empty value means the template folder
    ''' itself, so each path adds the separator before it only when it is non-empty.
    ''' </summary>
    Private sCurrentFolder As String = ""
    ''' <summary>
    ''' Width and height of the first readable strip image in the current set, or 0 when there is
    ''' none. LoadImages uses them for the thumbnail scale and copies them into the size fields.
    ''' </summary>
    Private stripW As Integer
    Private stripH As Integer
    Private nRouteBreak As Integer
    Private nRemarkBreak As Integer
    Private nMagnifyForeColor As Integer
    Private nMagnifyBackColor As Integer

    ''' <summary>
    ''' Offset of the mouse from the form's top-left corner, taken at mouse down. With the form at
    ''' (100,50) and a click at screen (130,60), U=30 and N=10; moving the mouse to (200,90) then
    ''' puts the form at (170,80), so the grab point stays under the cursor.
    ''' </summary>
    Private U, N As Integer
    Private Point As New Point
    ''' <summary>
    ''' Read by LabelResize_MouseMove and cleared by LabelResize_MouseUp.
    ''' </summary>
    Private Sizing As Boolean = False
    Private SizeOffset As Point = Point.Empty

    ''' <summary>
    ''' Moves the form only while the left button is held. It relies on Sub_MouseDown having stored
    ''' U and N for the same drag.
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = Control.MousePosition
            Point.X -= U
            Point.Y -= N
            Me.Location = Point
        End If
    End Sub

    ''' <summary>
    ''' Stores the grab offset that Sub_MouseMove subtracts on every move.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs)
        U = Control.MousePosition.X - Me.Location.X
        N = Control.MousePosition.Y - Me.Location.Y
    End Sub

    ''' <summary>
    ''' Draws a 2 px black border along the FormShape path, then makes the same path the window
    ''' region, so anything outside the rounded outline is clipped away.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Using formGraphics As System.Drawing.Drawing2D.GraphicsPath = FormShape()
            Using borderPen As New System.Drawing.Pen(Color.Black, 2)
                e.Graphics.DrawPath(borderPen, formGraphics)
            End Using
            ' The new region is assigned before the old one is disposed, so the form never holds a
            ' disposed region.
            Dim oldRegion As Region = Me.Region
            Me.Region = New System.Drawing.Region(formGraphics)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub
    Private Sub frmStripsSetsManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
    ''' <summary>
    ''' Wires hover handlers for the three buttons and makes the form and its caption draggable. IL
    ''' is created before LoadFolderButtons, because LoadImages clears it.
    ''' </summary>
    Private Sub frmStripsSetsManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        AddHandler btnOK.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnOK.MouseLeave, AddressOf btn_MouseLeave

        AddHandler btnBrowse.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnBrowse.MouseLeave, AddressOf btn_MouseLeave

        AddHandler btnNew.MouseEnter, AddressOf btn_MouseEnter
        AddHandler btnNew.MouseLeave, AddressOf btn_MouseLeave

        pnlSize.Visible = False
        pnlSize.BorderStyle = BorderStyle.None

        IL = New ImageList

        Me.Text = lblCaption.Text
        ' LoadFolderButtons scans the folders under Me.Tag, and LoadImages falls back to it when
        ' given no path, so it must be set before either runs.
        Me.Tag = sStripTemplateFolder

        pb.AllowDrop = True

        flpButtons.BorderStyle = BorderStyle.None

        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown

        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown

        lblInfo.Text = "Select a Strip Set or add new Strip Set "

        ListView1.BorderStyle = BorderStyle.None
        ListView1.MultiSelect = False
        
        sCurrentFolder = ""

        LoadFolderButtons()

        ' Clicking the first set button runs LoadFolderImages for it. When no set exists, lblInfo
        ' keeps the text LoadFolderButtons gave it.
        If flpButtons.Controls.Count > 0 Then
            ' The cast holds because LoadFolderButtons adds only RadioButtons to this panel.
            Dim radio As RadioButton = flpButtons.Controls(0)
            radio.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Takes only the first dropped file. Its path goes in pb.Tag, where AddNewStrip and
    ''' SaveStripDefault reopen it. Any exception, from loading here or from inside AddNewStrip,
    ''' shows the same format message. The Finally block always puts back the placeholder image from
    ''' pbDropSave before disposing the loaded one.
    ''' </summary>
    Private Sub pb_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pb.DragDrop
        Dim imgDropped As Image = Nothing
        Try
            imgDropped = Image.FromFile(e.Data.GetData(DataFormats.FileDrop).GetValue(0).ToString())
            pb.Image = imgDropped
            pb.Tag = e.Data.GetData(DataFormats.FileDrop).GetValue(0).ToString()

            AddNewStrip()
            pb.Tag = ""

        Catch ex As Exception
            MessageBox.Show("Unknown Image Format", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            pb.Image = pbDropSave.Image
            If imgDropped IsNot Nothing Then imgDropped.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only file drops get the Copy effect. Other data leaves the effect at None, so no drop is
    ''' delivered for it.
    ''' </summary>
    Private Sub pb_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pb.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy

    End Sub
    ''' <summary>
    ''' Forwards to the setup menu item, which acts on the current selection.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        mnuSetupStrip.PerformClick()
    End Sub
    ''' <summary>
    ''' Bound to MouseDown, so the menu opens as the right button goes down. A hit on an item
    ''' selects it, shows only the strip items, and stores the item's file base name in both menu
    ''' Tags. The clone and remove handlers rebuild the full path from those Tags. A right click on
    ''' empty list space shows nothing.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown


        If e.Button = Windows.Forms.MouseButtons.Right Then

            mnuRemoveGroup.Visible = False
            mnuAddGroup.Visible = False
            mnuCloneGroup.Visible = False

            mnuRemoveSymbol.Visible = True
            mnuCloneStrip.Visible = True
            mnuSetupStrip.Visible = True

            Dim info As ListViewHitTestInfo = ListView1.HitTest(e.Location)
            If Not info.Item Is Nothing Then
                info.Item.Selected = True

                mnuCloneStrip.Visible = True

                ' An item Tag of "A1.png" gives "A1" here.
                mnuCloneStrip.Tag = Path.GetFileNameWithoutExtension(info.Item.Tag)
                mnuCloneStrip.Text = "Clone Strip (" & info.Item.Text.ToUpper & ")"

                mnuRemoveSymbol.Text = "Remove Strip (" & info.Item.Text.ToUpper & ")"
                mnuRemoveSymbol.Tag = Path.GetFileNameWithoutExtension(info.Item.Tag)

                mnuPopup.Show(ListView1, e.Location)
            End If

        End If
    End Sub
    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedIndices.Count > 0 Then
            lblInfo.Text = ListView1.SelectedItems(0).Text.ToUpper

            ' Set folder, then strip name and extension. With folder C:\T, set IFR, strip A1 and
            ' sImageFormat "png", this gives C:\T\IFR\A1.png; with no current set, C:\T\A1.png.
            ' The item's Tag holds the file name as on disk, while lblInfo holds it upper-cased.
            Dim imagefile As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & ListView1.SelectedItems(0).Tag

            ' The dimensions come from opening the file itself. If the file is missing, only the
            ' name is shown.
            If File.Exists(imagefile) Then
                ' Disposing the bitmap right away releases its lock on the file.
                Using Immagine As New Bitmap(imagefile)
                    lblInfo.Text &= " (" & Immagine.Width & " x " & Immagine.Height & " pixels)"
                End Using
            End If
        Else
            lblInfo.Text = "Select an existing Strip for Info or add new Strip"

        End If

    End Sub

    Private Sub flpButtons_MouseEnter(sender As Object, e As System.EventArgs) Handles flpButtons.MouseEnter
        flpButtons.BackColor = Color.AliceBlue
    End Sub

    Private Sub flpButtons_MouseLeave(sender As Object, e As System.EventArgs) Handles flpButtons.MouseLeave
        flpButtons.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' A right click on empty panel space offers only adding a set, since no set is targeted.
    ''' </summary>
    Private Sub flpButtons_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles flpButtons.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            mnuRemoveGroup.Visible = False
            mnuAddGroup.Visible = True
            mnuCloneGroup.Visible = False

            mnuRemoveSymbol.Visible = False
            mnuCloneStrip.Visible = False
            mnuSetupStrip.Visible = False

            ' e.Location is relative to the panel, which is the sender.
            mnuPopup.Show(sender, e.Location)

        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen file first to reject non-images, then hands its path to AddNewStrip through
    ''' pb.Tag, the same as a drop.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        With opnDlg

            .InitialDirectory = Environment.CurrentDirectory
            .Filter = "Image Files|*.jpg;*.gif;*.bmp;*.png;*.jpeg;*.tif;|All Files|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True


            If .ShowDialog() = DialogResult.OK Then
                Dim sFile As String = .FileName

                If File.Exists(sFile) Then
                    pb.Tag = sFile
                    Dim imgBrowsed As Image
                    Try
                        imgBrowsed = Image.FromFile(sFile)
                    Catch ex As Exception
                        ' A file that is no image, picked under All Files, is refused as a dropped one is.
                        pb.Tag = ""
                        MessageBox.Show("Unknown Image Format", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    ' The loaded image is shown while AddNewStrip prompts; the placeholder is
                    ' restored afterwards.
                    pb.Image = imgBrowsed
                    pb.Refresh()

                    AddNewStrip()
                    pb.Tag = ""
                    pb.Image = pbDropSave.Image
                    ' Disposed only after pb shows the placeholder again, so pb never paints a
                    ' disposed image.
                    imgBrowsed.Dispose()
                   
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Creates a strip filled with one colour, sized by the size fields. Clearing pb.Tag is what
    ''' makes SaveStripDefault take the fill branch.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' For example, 120 x 0 is refused. An empty set starts with both fields at 0, so a size
        ' must be typed in first.
        If nrWidth.Value = 0 Or nrHeight.Value = 0 Then
            MessageBox.Show("Invalid Strip Size ( 0 x 0 pixels). Change Strip Size !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub

        End If

        With dlgColor

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                pb.Tag = ""

                ' create new strip
                AddNewStrip(True)
            End If
        End With
    End Sub


    ''' <summary>
    ''' Renders the file into a bitmap of IL.ImageSize through a zoom-mode PictureBox, so the aspect
    ''' ratio is kept and the margins stay white. The file is opened with FileShare.ReadWrite and
    ''' closed before returning. On failure it shows the error and returns Nothing, which LoadImages
    ''' skips.
    ''' </summary>
    Private Function GetThumbNail(ByVal ImageFileName As String) As Bitmap

        ' Static, so one PictureBox is created on the first call and reused by every later call.
        Static pbThis As New PictureBox
        pbThis.Size = IL.ImageSize
        pbThis.SizeMode = PictureBoxSizeMode.Zoom
        Dim bThis As Bitmap
        Try
            bThis = New Bitmap(IL.ImageSize.Width, IL.ImageSize.Height)

            Using FS As New FileStream(ImageFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                pbThis.BackColor = Color.White
                Using imgThis As Image = Image.FromStream(FS)
                    pbThis.Image = imgThis
                    pbThis.DrawToBitmap(bThis, pbThis.ClientRectangle)
                    ' The PictureBox lets go of the image before the Using block disposes it.
                    pbThis.Image = Nothing
                End Using
            End Using
            Return bThis

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "File: " & ImageFileName, "Error Loading Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the set buttons from the top-level folders under Me.Tag and disposes the old
    ''' buttons and their fonts. Each button's Name is "btn_" plus the upper-cased full path, its
    ''' Text is the upper-cased folder name, and its Tag is the full path. It then clicks the button
    ''' named by sSelectedButton, or the first button when none is named.
    ''' </summary>
    Private Sub LoadFolderButtons(Optional ByVal sSelectedButton As String = "")

        Dim btn As RadioButton
        Dim sPath As String = Me.Tag
        With flpButtons
            For i As Integer = .Controls.Count - 1 To 0 Step -1
                Dim oldButton As Control = .Controls(i)
                Dim oldFont As Font = oldButton.Font
                oldButton.Dispose()
                ' Each button created below owns a new Tahoma font. A font shared with the panel
                ' is not disposed.
                If oldFont IsNot .Font Then oldFont.Dispose()
            Next
            .Controls.Clear()
            ' Suspended after Clear so that all new buttons are laid out once, at ResumeLayout.
            .SuspendLayout()
            .WrapContents = True
            .AutoScroll = True
            For Each sfolder As String In My.Computer.FileSystem.GetDirectories(sPath, FileIO.SearchOption.SearchTopLevelOnly)
                btn = New RadioButton
                With btn

                    ' Callers pass an unconverted full path. The lookup by Controls.Item(key)
                    ' ignores case, so that path still finds this upper-cased name.
                    .Name = "btn_" & sfolder.ToUpper
                    .AutoSize = True
                    .Text = Path.GetFileName(sfolder.ToUpper)
                    .Tag = sfolder

                    .BackColor = Color.DarkBlue
                    .ForeColor = Color.White

                    .Font = New Font("Tahoma", 18, FontStyle.Bold)

                    .Appearance = Appearance.Button

                    ToolTip1.SetToolTip(btn, "Right click to remove Strips Set")

                    AddHandler btn.MouseDown, AddressOf showPopup
                    AddHandler btn.Click, AddressOf LoadFolderImages
                    AddHandler btn.CheckedChanged, AddressOf ChangeColor
                End With
                .Controls.Add(btn)
            Next
            .ResumeLayout()
        End With

        ' Adding strips needs a selected set, so the add controls stay disabled while no set
        ' exists.
        btnBrowse.Enabled = flpButtons.Controls.Count > 0
        btnNew.Enabled = flpButtons.Controls.Count > 0
        pb.Enabled = flpButtons.Controls.Count > 0

        If sSelectedButton <> "" Then
            ' If no button has that name, btn is Nothing and the failing PerformClick is skipped,
            ' so no set gets selected.
            On Error Resume Next
            btn = flpButtons.Controls.Item("btn_" & sSelectedButton)
            btn.PerformClick()

        Else
            If flpButtons.Controls.Count > 0 Then
                btn = flpButtons.Controls.Item(0)
                btn.PerformClick()
            Else
                lblInfo.Text = "Create a Strip Set"

            End If
        End If
    End Sub

    ''' <summary>
    ''' Click handler for the set buttons. It sets sCurrentFolder, which every later strip path
    ''' depends on, and then lists that folder.
    ''' </summary>
    Private Sub LoadFolderImages(ByVal sender As Object, ByVal e As EventArgs)
        lblInfo.Text = "Select a strip for Info or add new Strip "

        Dim btnFolder As RadioButton = sender
        With btnFolder

            Dim sFolderName As String = .Tag
            ' A button named btnRoot selects the template folder itself.
            If .Name = "btnRoot" Then
                sCurrentFolder = ""
            Else
                ' The button text is the upper-cased folder name; paths are built from the folder
                ' name in the Tag path, as on disk.
                sCurrentFolder = Path.GetFileName(sFolderName)
            End If

            LoadImages(sFolderName)

        End With
    End Sub
    ''' <summary>
    ''' Runs for both buttons when the check moves between them: the newly checked one turns
    ''' DodgerBlue and the unchecked one turns back to DarkBlue.
    ''' </summary>
    Private Sub ChangeColor(ByVal sender As Object, ByVal e As EventArgs)

        With CType(sender, RadioButton)
            .BackColor = IIf(.Checked, Color.DodgerBlue, Color.DarkBlue)

        End With
    End Sub
    ''' <summary>
    ''' Lists the strips of sPath, or of Me.Tag when sPath is empty. It first takes the set's strip
    ''' size from the first readable image, then clears the list and IL. A set with no images shows
    ''' an editable size panel at 0 x 0. Otherwise it sizes the thumbnails, adds one item per image,
    ''' and shows the size panel locked, so existing strips fix the size.
    ''' </summary>
    Private Sub LoadImages(Optional ByVal sPath As String = "")
        stripH = 0
        stripW = 0
        pnlSize.Visible = False
        pnlSize.Enabled = False

        If sPath = "" Then sPath = Me.Tag

        Dim sNames() As String = Directory.GetFiles(sPath, "*." & sImageFormat)

        If sNames.Count > 0 Then

            For Each sFileName As String In sNames
                Try
                    Using Immagine As New Bitmap(sFileName)

                        stripW = Immagine.Width
                        stripH = Immagine.Height
                    End Using
                    ' Stops at the first file that opens as a bitmap; unreadable files are
                    ' skipped.
                    Exit For
                Catch ex As Exception
                End Try
            Next
        End If

        ListView1.Items.Clear()
        IL.Images.Clear()

        ' stripW and stripH are still 0 here, so both fields show 0 until the user types a size.
        If sNames.Count < 1 Then

            pnlSize.Visible = True
            pnlSize.Enabled = True
            nrHeight.Value = stripH
            nrWidth.Value = stripW

            Exit Sub

        End If
        ' element width and height
        Dim Scale As Single = 0
        ' Scales the longer side to 256. A 100 x 300 strip gives 256/300, so the thumbnail box is
        ' 256 high. A 512 x 128 strip gives 0.5, so the box is 64 high. If no image was readable,
        ' both sides are 0 and Scale stays 0.
        If stripH > stripW Then
            Scale = (256 / stripH)
        ElseIf stripW > 0 Then
            Scale = (256 / stripW)
        End If

        ' create new listview items in tile view
        With ListView1
            .View = View.Tile
            .ShowItemToolTips = True
            .GridLines = True
            .LargeImageList = IL
        End With
        Dim LVItem As ListViewItem
        Dim Font As Font = ListView1.Font
        Dim sizeText As SizeF = New SizeF

        ' The height of one line of list text sets the smallest thumbnail height.
        Using g As Graphics = Me.CreateGraphics
            sizeText = g.MeasureString("TEST", Font)
        End Using

        ' When the scaled height is shorter than a text line, the text height is used instead, so
        ' thumbnails never get flatter than one line.
        If stripH * Scale < sizeText.Height Then
            IL.ImageSize = New Size(256, sizeText.Height)

            'resize the tiles
        Else
            IL.ImageSize = New Size(256, (stripH * Scale))

        End If
        ' Tiles are 16 px narrower than the list and 1.4 times the image height; for example, 64
        ' becomes 89.6, which the Integer conversion rounds to 90.
        ListView1.TileSize = New Size(ListView1.Width - 16, IL.ImageSize.Height * 1.4)


        For Each sfile As String In My.Computer.FileSystem.GetFiles(sPath, FileIO.SearchOption.SearchTopLevelOnly, "*." & sImageFormat)

            ' Until a thumbnail has been added, each file re-reads the strip size, so the first
            ' file that reaches this point sets it.
            If IL.Images.Count = 0 Then

                Try
                    Using TMP As New Bitmap(sfile)

                        stripH = TMP.Height
                        stripW = TMP.Width
                    End Using
                Catch ex As Exception
                End Try
            End If

            Dim Immagine As Bitmap = GetThumbNail(sfile)

            ' Files GetThumbNail could not read get no item.
            If Not IsNothing(Immagine) Then

                IL.Images.Add(Immagine)

                ' Item text is the upper-cased base name and the image index is the image just
                ' added. Tag is the file name with extension as on disk, which the setup form
                ' receives.
                LVItem = ListView1.Items.Add(Path.GetFileNameWithoutExtension(sfile).ToUpper, IL.Images.Count - 1)
                LVItem.Tag = Path.GetFileName(sfile)

                LVItem.ToolTipText = "Double Click to Edit Strip Attributes " & vbCrLf & "Right Click to display " & LVItem.Text.ToUpper & " other functions"
            End If
        Next

        ListView1.ResumeLayout()
        ListView1.Refresh()


        ' Shown only when at least one thumbnail loaded, and never editable here.
        pnlSize.Visible = IL.Images.Count > 0
        pnlSize.Enabled = False

        ' If a field refuses the value, the exception is swallowed and the field keeps its
        ' previous value.
        Try
            nrHeight.Value = stripH
        Catch ex As Exception
        End Try
        Try
            nrWidth.Value = stripW
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new closed path from the current Width and Height, with 4 px arcs at the corners.
    ''' The arcs run clockwise from the top-left, and CloseFigure joins the last arc back to the
    ''' first. Each call returns a new path, which the caller disposes.
    ''' </summary>
    Private ReadOnly Property FormShape() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Dim Radius As Short = 4, Shape As New System.Drawing.Drawing2D.GraphicsPath

            Shape.StartFigure()
            Shape.AddArc(New Rectangle(0, 0, Radius, Radius), 180, 90)

            Shape.AddLine(40, 0, Me.Width - Radius, 0)
            Shape.AddArc(New Rectangle(Me.Width - Radius, 0, Radius, Radius), -90, 90)

            Shape.AddLine(Me.Width, Radius, Me.Width, Me.Height - Radius)
            ' This arc sits 1 px further in than the other corners.
            Shape.AddArc(New Rectangle(Me.Width - Radius - 1, Me.Height - Radius - 1, Radius, Radius), 0, 90)

            Shape.AddLine(Me.Width - Radius, Me.Height, Radius, Me.Height)
            Shape.AddArc(New Rectangle(0, Me.Height - Radius, Radius, Radius), 90, 90)

            Shape.CloseFigure()

            Return Shape
        End Get
    End Property

    ''' <summary>
    ''' While sizing, the cursor is clipped to a screen rectangle that starts 250 by 100 px into the
    ''' client area and is shifted by SizeOffset. The form can therefore not be dragged much smaller
    ''' than that.
    ''' </summary>
    Private Sub LabelResize_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        If Sizing Then
            Dim sr As Rectangle = Me.RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            sr.Offset(SizeOffset)
            Cursor.Clip = sr
            ' The new size is the cursor position minus the form location, plus SizeOffset.
            Me.Size = New Size(Cursor.Position.X + SizeOffset.X - Location.X, Cursor.Position.Y + SizeOffset.Y - Me.Location.Y)

        End If

    End Sub

    ''' <summary>
    ''' Ends sizing, frees the cursor and repaints, so the border is redrawn at the new size.
    ''' </summary>
    Private Sub LabelResize_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        Sizing = False
        Cursor.Clip = Nothing
        Me.Invalidate()

    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Normally, if this was the constant resize-redraw function we'd want this 
        ' function actually called but, in our case, it just needs to redraw the 
        ' shape of the form and it does it much faster than the default form 
        ' redraw can so we keep it here and it just works better than having it in 
        ' the OnPaint like you'd normally do. It works just as well there but it's 
        ' slower than the default form redraw routine so it would seem choppy and 
        ' wouldn't be worth doing.
        ' 
        Using shapePath As System.Drawing.Drawing2D.GraphicsPath = FormShape()
            Using g As Graphics = Me.CreateGraphics
                Using borderPen As New System.Drawing.Pen(Color.Black, 2)
                    g.DrawPath(borderPen, shapePath)
                End Using
            End Using
            Dim oldRegion As Region = Me.Region
            Me.Region = New System.Drawing.Region(shapePath)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub
    ''' <summary>
    ''' Deletes a strip's image and then its .ini, both to the recycle bin, using the base name
    ''' stored in the menu Tag. If the user cancels, or the delete fails, the exception is
    ''' swallowed.
    ''' </summary>
    Private Sub mnuRemoveSymbol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveSymbol.Click

        If mnuRemoveSymbol.Tag = "" Then Exit Sub

        Dim sFileName As String = Path.GetFileNameWithoutExtension(mnuRemoveSymbol.Tag.toupper)
        Dim sImage As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuRemoveSymbol.Tag & "." & sImageFormat

        If Not File.Exists(sImage) Then
            Exit Sub
        Else
            Try
                ' FileIO.FileSystem, not My.Computer.FileSystem: Mono's proxy passes a file with UI
                ' options on to DeleteDirectory, which throws.
                FileIO.FileSystem.DeleteFile(sImage, FileIO.UIOption.AllDialogs, _
                                                  FileIO.RecycleOption.SendToRecycleBin)
            Catch ex As Exception
            End Try

            ' The image still existing means the first delete did not happen, so the .ini is kept
            ' with it.
            If File.Exists(sImage) Then Exit Sub
            sImage = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuRemoveSymbol.Tag & ".ini"
            Try
                FileIO.FileSystem.DeleteFile(sImage, FileIO.UIOption.OnlyErrorDialogs, _
                                                  FileIO.RecycleOption.SendToRecycleBin)
            Catch ex As Exception
            End Try
            ' Reloads the list so the removed strip disappears.
            LoadImages(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder)
        End If
    End Sub
    ''' <summary>
    ''' Asks for a name until it gets one not yet in use, or until cancel. It copies the image, then
    ''' copies the .ini with its first line replaced by "#" plus the upper-cased new name. Finally
    ''' it reloads and selects the clone.
    ''' </summary>
    Private Sub mnuCloneStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCloneStrip.Click
        If mnuCloneStrip.Tag = "" Then Exit Sub

        Dim sFileName As String = Path.GetFileNameWithoutExtension(mnuCloneStrip.Tag.toupper)
        Dim sImage As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuCloneStrip.Tag & "." & sImageFormat
        Dim sCloneName As String = ""

        If Not File.Exists(sImage) Then Exit Sub

        While True = True
            sCloneName = InputBox("Clone " & sFileName & vbCrLf & vbLf & "Enter new Strip name:", "Clone Strip", Path.GetFileNameWithoutExtension(pb.Tag), Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)

            ' InputBox returns an empty string on Cancel, which ends the clone.
            If sCloneName = "" Then Exit Sub

            sImage = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & sCloneName & "." & sImageFormat

            ' The existence check is made on NameOnDisk of the path. On a clash, the loop asks
            ' again.
            If File.Exists(NameOnDisk(sImage)) Then
                MessageBox.Show(sCloneName & vbCrLf & vbLf & "Strip already exist  !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Try
                    My.Computer.FileSystem.CopyFile(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuCloneStrip.Tag & "." & sImageFormat, sImage)
                Catch ex As Exception
                End Try
                ' A failed copy leaves no file, and the clone ends without a message.
                If Not File.Exists(sImage) Then Exit Sub

                ' clone ini ...
                Dim sSource As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuCloneStrip.Tag & ".ini"
                Dim lines() As String = File.ReadAllLines(sSource)
                Dim sDest As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & sCloneName & ".ini"
                lines(0) = "#" & sCloneName.ToUpper


                Try
                    File.WriteAllLines(sDest, lines)
                Catch ex As Exception
                    MessageBox.Show(sCloneName & vbCrLf & "Unable to Clone Strip settings !" & vbCrLf & ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
                LoadImages(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder)
                Try
                    ' A prefix search from the first item; if no item matches, the exception from
                    ' the Nothing result is swallowed.
                    Dim tmp As ListViewItem = ListView1.FindItemWithText(sCloneName, False, 0, True)
                    tmp.Selected = True
                Catch ex As Exception
                End Try
                Exit Sub
            End If
        End While
    End Sub
    ''' <summary>
    ''' Opens the setup form for the selected strip, passing the set folder and the file name from
    ''' the item Tag. The list is reloaded only when the dialog returns OK.
    ''' </summary>
    Private Sub mnuSetupStrip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetupStrip.Click
        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            With New frmStripSetup

                .EditStrip(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder, CType(ListView1.SelectedItems(0).Tag, String))

                ' The result is kept before Dispose, because the reload test runs after the form
                ' is gone.
                Dim result As Windows.Forms.DialogResult = .ShowDialog()

                .Dispose()

                If result = Windows.Forms.DialogResult.OK Then
                    LoadImages(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder)
                End If
            End With
        End If

    End Sub

    ''' <summary>
    ''' Opens the data form for the selected strip's .INI file, whose name is the Tag's base name
    ''' plus ".INI", in the current set folder.
    ''' </summary>
    Private Sub mnuSetupDataElements_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If ListView1.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            Dim sName As String = Path.GetFileNameWithoutExtension(ListView1.SelectedItems(0).Tag) & ".INI"

            With New frmStripSetupData

                .ShowStrip(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder, sName)
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Opens the strip image with the shell's default handler for its type. It uses the base name
    ''' that the list's right click stored in mnuCloneStrip.Tag.
    ''' </summary>
    Private Sub mnuStartImageProgram_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If mnuCloneStrip.Tag = "" Then Exit Sub

        Dim sFileName As String = Path.GetFileNameWithoutExtension(mnuCloneStrip.Tag.toupper)
        Dim sImage As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & mnuCloneStrip.Tag & "." & sImageFormat

        If Not File.Exists(sImage) Then Exit Sub

        Dim myProcess As New Process()
        Dim psi As New ProcessStartInfo(sImage)
        psi.UseShellExecute = True
        psi.WindowStyle = ProcessWindowStyle.Normal
        myProcess.StartInfo = psi
        myProcess.Start()
    End Sub
    ''' <summary>
    ''' Asks for a set name until a valid, unused one is given or the user cancels. An invalid name
    ''' just asks again, without a message. It creates the folder and rebuilds the buttons with the
    ''' new set selected.
    ''' </summary>
    Private Sub mnuAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddGroup.Click
        Dim sNewFolder As String = ""

        While True
            sNewFolder = InputBox("Enter Strip Set:", "New Strip Set", "", Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)

            If sNewFolder = "" Then Exit Sub

            If IsValidFileName(sNewFolder) Then
                Dim sNewFolderPath As String = sStripTemplateFolder & Path.DirectorySeparatorChar & sNewFolder

                Dim sOnDisk As String = NameOnDisk(sNewFolderPath)
                ' An existing file or folder with that name blocks the new set.
                If File.Exists(sOnDisk) Or Directory.Exists(sOnDisk) Then
                    MessageBox.Show(sNewFolder & vbCrLf & "Strips Set already exist  !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Try
                        Directory.CreateDirectory(sNewFolderPath)
                        ' Me.Tag is reset so that LoadFolderButtons scans the template folder.
                        Me.Tag = sStripTemplateFolder
                        LoadFolderButtons(sNewFolderPath)
                    Catch ex As Exception
                        MessageBox.Show(sNewFolder & vbCrLf & "Unable to Create Strips Set !" & vbCrLf & ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try

                    Exit Sub
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Acts only on the checked set button, and only when its folder holds at least one file. After
    ''' one copy attempt, successful or not, Exit While ends the prompt loop.
    ''' </summary>
    Private Sub mnuCloneGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloneGroup.Click
        Dim sFolder As String
        For Each thisbutton As RadioButton In flpButtons.Controls
            If thisbutton.Checked Then

                sFolder = thisbutton.Tag
                If Directory.Exists(sFolder) Then
                    Dim fs As String() = Directory.GetFiles(sFolder, "*.*")
                    If fs.Count > 0 Then
                        Dim sCloneName As String = ""
                        While True = True

                            sCloneName = InputBox(thisbutton.Text & vbCrLf & vbCrLf & "Clone Strips Set to:", "Clone Strip Set", "", Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)

                            If sCloneName = "" Then Exit Sub

                            If IsValidFileName(sCloneName) Then
                                Dim sNewFolderPath As String = sStripTemplateFolder & Path.DirectorySeparatorChar & sCloneName

                                Dim sOnDisk As String = NameOnDisk(sNewFolderPath)
                                If File.Exists(sOnDisk) Or Directory.Exists(sOnDisk) Then
                                    MessageBox.Show(sCloneName & vbCrLf & "Strips Set already exist !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Else
                                    Try
                                        ' Copies the whole folder to the new set path, then
                                        ' selects the new set.
                                        My.Computer.FileSystem.CopyDirectory(sFolder, sNewFolderPath)
                                        Me.Tag = sStripTemplateFolder
                                        LoadFolderButtons(sNewFolderPath)
                                    Catch ex As Exception
                                        MessageBox.Show(sCloneName & vbCrLf & "Unable to Clone Strips Set !" & vbCrLf & ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    End Try
                                    Exit While
                                End If
                            End If
                        End While
                    End If
                End If

                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Removes the checked set only when its folder has no files. Directory.Delete does not remove
    ''' subfolders, so a folder holding one throws, and the error message is shown.
    ''' </summary>
    Private Sub mnuRemoveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveGroup.Click
        Dim sFolder As String
        For Each thisbutton As RadioButton In flpButtons.Controls
            If thisbutton.Checked Then

                sFolder = thisbutton.Tag

                If Directory.Exists(sFolder) Then
                    Dim fs As String() = Directory.GetFiles(sFolder, "*.*")
                    If fs.Count > 0 Then
                        MessageBox.Show(Path.GetFileName(thisbutton.Tag) & vbCrLf & vbCrLf & "Unable to Remove Strips Set (not empty) ! ", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)


                    Else
                        Try
                            Directory.Delete(sFolder)
                            Me.Tag = sStripTemplateFolder
                            ' With an empty argument, the first remaining set is selected.
                            LoadFolderButtons("")
                        Catch ex As Exception
                            MessageBox.Show(Path.GetFileName(thisbutton.Tag) & vbCrLf & "Unable to Remove Strips Set !" & vbCrLf & ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End Try
                    End If
                End If

                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' A right mouse-down clicks the set button first, so it becomes the checked set that the clone
    ''' and remove items act on. Then the set menu opens.
    ''' </summary>
    Private Sub showPopup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Right Then

            With CType(sender, RadioButton)
                .PerformClick()

                mnuRemoveGroup.Visible = True
                mnuAddGroup.Visible = False
                mnuCloneGroup.Visible = True

                mnuRemoveSymbol.Visible = False
                mnuCloneStrip.Visible = False
                mnuSetupStrip.Visible = False

                mnuPopup.Show(sender, e.Location)

            End With

        End If
    End Sub
    ''' <summary>
    ''' Adds a strip to the current set. For an image, bNew False, it first compares the image's
    ''' size with the size fields and may ask to resize; answering No abandons the add. It then asks
    ''' for a name until one is valid and unused. SaveStripDefault writes the files, and the list is
    ''' reloaded with the new strip selected.
    ''' </summary>
    Private Sub AddNewStrip(Optional ByVal bNew As Boolean = False)

        Dim bResize As Boolean = False

        If bNew Then
            pb.Tag = ""
        Else
            Dim newSize As Size
            ' Carica immagine realtiva alla laerghezza e all'altezza
            Using ImgStrip As Bitmap = Image.FromFile(pb.Tag)
                newSize = ImgStrip.Size
            End Using

            ' check if imagesize is diferent fro strip size

            If nrWidth.Value <> 0 And nrHeight.Value > 0 Then
                If newSize.Width <> nrWidth.Value Or newSize.Height <> nrHeight.Value Then
                    Dim result As Windows.Forms.DialogResult = MessageBox.Show("New Strip Size:" & newSize.Width & "x" & newSize.Height & " pixels" & vbCrLf & vbCr & "Current Strips size is " & nrWidth.Value & "x" & nrHeight.Value & " pixels" & vbCrLf & vbLf & "Resize new image to " & nrWidth.Value & "x" & nrHeight.Value & " pixels ?", sApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If result = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        bResize = True
                    End If
                    ' resize thestrip if different from current
                End If
            End If
        End If

        Dim sThisStripName As String = ""

        While True
            ' The suggested name is the base name of the image file, or empty for a colour fill.
            sThisStripName = InputBox("Enter Strip name:", "New Strip", Path.GetFileNameWithoutExtension(pb.Tag), Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)

            ' Cancel leaves the default image in pb and adds nothing.
            If sThisStripName = "" Then
                pb.Tag = ""
                pb.Image = pbDropSave.Image
                Exit Sub
            End If

            If Not IsValidFileName(sThisStripName) Then
                MessageBox.Show(sThisStripName & vbCrLf & "Invalid Strip name !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' After the message, the name is asked for again.
                Continue While
            End If

            Dim strippath As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & sThisStripName & "." & sImageFormat

            ' A clash is checked on NameOnDisk of the path and brings the prompt back.
            If File.Exists(NameOnDisk(strippath)) Then
                MessageBox.Show(strippath & vbCrLf & "Strip already exist  !", sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                SaveStripDefault(sThisStripName, bResize)
                pb.Tag = ""
                pb.Image = pbDropSave.Image
                LoadImages(sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder)
                ' Locate newly created item
                Try
                    ' A prefix search from the first item; if no item matches, the exception from
                    ' the Nothing result is swallowed.
                    Dim tmp As ListViewItem = ListView1.FindItemWithText(sThisStripName, False, 0, True)
                    tmp.Selected = True
                Catch ex As Exception
                End Try

                Exit Sub
            End If
        End While
    End Sub
    ''' <summary>
    ''' Writes the strip image, encoded as PNG under the sImageFormat extension, and a default .ini
    ''' beside it. An empty pb.Tag gives a fill of the dialog colour at the field size. Otherwise
    ''' the image at pb.Tag is used, with its colour taken from getAverageColor.
    ''' </summary>
    Private Sub SaveStripDefault(ByVal sThisStripName As String, ByVal bResize As Boolean)
        Dim sbStrip As String = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & sThisStripName & "." & sImageFormat


        ' load background image to pictureBox
        Dim bThis As Bitmap = Nothing
        Dim bg As Color

        If pb.Tag = "" Then

            ' A 24-bit bitmap at the field size, cleared to the chosen colour.
            bThis = New Bitmap(CInt(nrWidth.Value), CInt(nrHeight.Value), Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bThis)
                g.Clear(dlgColor.Color)
            End Using
            bg = dlgColor.Color
        Else
            bThis = Image.FromFile(pb.Tag)
            bg = getAverageColor(bThis)

        End If

        ' GetBrightness is HSL lightness from 0 to 1. White, at 1.0, gives black; navy (0,0,128),
        ' at about 0.25, gives white.
        Dim fg As Color = IIf(bg.GetBrightness > 0.5, Color.Black, Color.White)

        ' RESIZE BITMAP IF NEEDED
        If bResize Then
            ' Scaled to the field size only when AddNewStrip got a Yes to the resize prompt.
            Dim sImg As Bitmap = ResizeImage(bThis, New Size(nrWidth.Value, nrHeight.Value), False)
            sImg.Save(sbStrip, Imaging.ImageFormat.Png)
            sImg.Dispose()
        Else
            bThis.Save(sbStrip, Imaging.ImageFormat.Png)
        End If

        ' Disposing the source bitmap releases the file that FromFile kept open.
        bThis.Dispose()

        sbStrip = sStripTemplateFolder & IIf(sCurrentFolder = "", "", Path.DirectorySeparatorChar) & sCurrentFolder & Path.DirectorySeparatorChar & sThisStripName & ".ini"

        ' Writes a header line of "#" plus the name, both break values at 30, and the magnifier
        ' colours as ARGB integers. bg goes to the FORECOLOR key and fg to the BACKCOLOR key.
        Dim prmIni As New StringBuilder

        prmIni.Append("#" & sThisStripName).AppendLine()
        prmIni.Append("@ROUTE_BREAK=30").AppendLine()
        prmIni.Append("@RMK_BREAK=30").AppendLine()
        prmIni.Append("@MAGNIFIER_FORECOLOR=" & bg.ToArgb.ToString).AppendLine()
        prmIni.Append("@MAGNIFIER_BACKCOLOR=" & fg.ToArgb.ToString).AppendLine()
        File.WriteAllText(sbStrip, prmIni.ToString)


    
    End Sub
    ''' <summary>
    ''' The button's Tag text is shown in lblInfo as a hint. The cast holds because only btnOK,
    ''' btnBrowse and btnNew get this handler.
    ''' </summary>
    Private Sub btn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        With CType(sender, Button)
            .BackColor = Color.DodgerBlue
            lblInfo.Text = .Tag
        End With

    End Sub
    ''' <summary>
    ''' Restores the dark colour and clears the hint.
    ''' </summary>
    Private Sub btn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        With CType(sender, Button)
            .BackColor = Color.DarkBlue
            lblInfo.Text = ""
        End With
    End Sub

End Class
