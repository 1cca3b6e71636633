Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO


Partial Public Class frmManageSymbols

    ''' <summary>
    ''' Shared thumbnail list for ListView1. LoadImages clears it together with the items, because
    ''' each item refers to its thumbnail by position in this list.
    ''' </summary>
    Private IL As New ImageList
    ''' <summary>
    ''' Holds "" for the root group, otherwise the checked group's folder name as on disk (the
    ''' button shows it upper-cased). Paths are built as sImgFolder &amp; separator &amp;
    ''' sCurrentFolder.
    ''' </summary>
    Private sCurrentFolder As String = ""


    ''' <summary>
    ''' Moves the borderless form so the grab point stays under the cursor. With U=30 and N=10, a
    ''' cursor at (200,150) puts the form at (170,140).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then   'Drag with the left mouse button  
            Point = MousePosition
            Point.X = Point.X - U
            Point.Y = Point.Y - N
            Me.Location = Point
        End If
    End Sub

    ''' <summary>
    ''' Records where the cursor sits inside the form at press time. Sub_MouseMove subtracts this
    ''' offset from every later cursor position.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = MousePosition.X - Me.Location.X
        N = MousePosition.Y - Me.Location.Y
    End Sub

    Private U As Integer  ' x mouse coord relative to form x origin
    Private N As Integer  ' y mouse coord relative to form y origin
    Private Point As New Point
    ''' <summary>
    ''' The region is reassigned on every paint from FormShape, which uses the current Width and
    ''' Height, so the clip always follows the form's size.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim myPath As System.Drawing.Drawing2D.GraphicsPath = FormShape
        Using p As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(p, myPath)
        End Using
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(myPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        myPath.Dispose()
    End Sub

    Private Sub frmManageSymbols_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Me.Tag must hold the base folder before LoadFolderButtons and LoadImages run. Both read it,
    ''' LoadImages only when called with an empty path.
    ''' </summary>
    Private Sub frmManageSymbols_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = lblCaption.Text
        Me.Tag = StripManager.sImgFolder   ' base symbols folder
        pb.AllowDrop = True
        flpButtons.BorderStyle = BorderStyle.None
        ListView1.BorderStyle = BorderStyle.None
        ListView1.MultiSelect = False
        ' The form has no border or control box, so dragging the form body or the caption is the
        ' only way to move it.
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown
        lblInfo.Text = "Select a Symbol for Info or add new Symbol"
        LoadFolderButtons()
        LoadImages(StripManager.sImgFolder)
        ' Matches the root button, which LoadFolderButtons leaves checked.
        sCurrentFolder = ""
    End Sub

    ''' <summary>
    ''' Only the first dropped file is used. Image.FromFile throws for non-image files, and the
    ''' outer Catch reports that as an unknown format.
    ''' </summary>
    Private Sub pb_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pb.DragDrop
        Try
            pb.Image = Image.FromFile(DirectCast(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString)
            pb.Tag = DirectCast(e.Data.GetData(DataFormats.FileDrop), Array).GetValue(0).ToString

            ' pb.Tag contains a valid image; ask user to enter a symbol name
            Dim sIconName As String = ""

            ' Repeats the prompt until the name is unused in the current group. An empty answer,
            ' which is also what InputBox returns on Cancel, abandons the drop and restores the
            ' placeholder image.
            Do While True

                'Get symbol name from user
                sIconName = InputBox("Enter Symbol name:", "New Symbol", IO.Path.GetFileNameWithoutExtension(pb.Tag), Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)
                If sIconName = "" Then
                    ' User Cancel
                    pb.Tag = ""
                    pb.Image = pbDropSave.Image
                    Exit Sub
                End If

                ' Ensure that the selected icon name do not already exist
                Dim sNewIcon As String = StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder & System.IO.Path.DirectorySeparatorChar & sIconName & "." & StripManager.sImageFormat

                ' With base C:\Sym, group ARROWS and name Left, the path checked is
                ' C:\Sym\ARROWS\Left.<sImageFormat>. At root, both the group and its separator
                ' drop out.
                If System.IO.File.Exists(StripManager.NameOnDisk(sNewIcon)) Then
                    MessageBox.Show(sNewIcon & vbCrLf & "Symbol already exist  !", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else ' Symbol do not exist; save it ?

                    ' The bitmap is encoded as PNG whatever extension sImageFormat gives the file
                    ' name.
                    Dim bNewImg As Bitmap = Image.FromFile(pb.Tag)
                    Using (bNewImg)
                        bNewImg.Save(sNewIcon, ImageFormat.Png)
                    End Using

                    ' Reset Pb
                    pb.Tag = ""
                    pb.Image = pbDropSave.Image

                    ' Reload Image from new folder
                    LoadImages(StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder)

                    ' Select Image in ListView
                    Try
                        ' This is a prefix search, so the first item whose text starts with the
                        ' name is selected. When nothing matches, lp is Nothing and the resulting
                        ' exception is swallowed, because the save has already succeeded.
                        Dim lp As ListViewItem = ListView1.FindItemWithText(sIconName, False, 0, True)
                        lp.Selected = True
                    Catch ex As Exception
                        ' Do nothing
                    End Try
                    Exit Sub
                End If

            Loop

        Catch ex As Exception
            MessageBox.Show("Unknown Image Format", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect. Any other data keeps the effect None, so pb_DragDrop
    ''' never sees it.
    ''' </summary>
    Private Sub pb_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles pb.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Renders the file into an ImageList-sized bitmap. Zoom keeps the aspect ratio on a white
    ''' background, so a 200x100 image becomes a 50x25 band centred in 50x50. On failure, it shows
    ''' the error and returns Nothing, and the caller skips that file.
    ''' </summary>
    Private Function GetThumbNail(ByVal ImageFileName As String) As Bitmap
        ' Static, so a single off-screen PictureBox is reused for every thumbnail. DrawToBitmap
        ' renders it without it being shown.
        Static thumb As New PictureBox


        thumb.Size = IL.ImageSize
        thumb.SizeMode = PictureBoxSizeMode.Zoom

        Try
            Dim B As New Bitmap(IL.ImageSize.Width, IL.ImageSize.Height)

            ' The image is drawn into B while the stream is still open. Only B leaves this method.
            Using F As New System.IO.FileStream(ImageFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                thumb.BackColor = Color.White
                If thumb.Image IsNot Nothing Then thumb.Image.Dispose()
                thumb.Image = Image.FromStream(F)
                thumb.DrawToBitmap(B, thumb.ClientRectangle)
            End Using
            Return B
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "File: " & ImageFileName, "Error Loading Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function ' GetThumbNail

    ''' <summary>
    ''' Builds one root button plus one button per top-level folder under Me.Tag. All are
    ''' RadioButtons in the same panel, so exactly one group is checked at a time.
    ''' </summary>
    Private Sub LoadFolderButtons()
        Dim sBasePath As String

        sBasePath = CStr(Me.Tag)

        'Rempli les controles boutons de la barre superieure avec les folders & sous
        With flpButtons
            .Controls.Clear()
            .SuspendLayout()
            .WrapContents = True
            .AutoScroll = True


            ' Add ROOT folder
            Dim btnGrp As New Windows.Forms.RadioButton
            With btnGrp
                .AutoSize = True
                .Name = "btnRoot"
                .Checked = True
                ' Only display folder name, not the full path
                .Text = "<ROOT>"

                ' The root Tag ends with a separator, while sub-folder Tags are bare full paths.
                ' Both are passed straight to LoadImages.
                .Tag = sBasePath & IO.Path.DirectorySeparatorChar
                .Font = New Font("Tahoma", 14, FontStyle.Bold)
                .FlatStyle = FlatStyle.Flat
                .Appearance = Appearance.Button

                .BackColor = Color.DarkBlue
                .ForeColor = Color.White
            End With
            ToolTip1.SetToolTip(btnGrp, "Basic group")
            ' FAIRE POINTER SUR LE FOLDER
            AddHandler btnGrp.Click, AddressOf LoadFolderImages
            AddHandler btnGrp.CheckedChanged, AddressOf ChangeColor  ' Change backcolor to show which button is checked
            flpButtons.Controls.Add(btnGrp)


            ' Add sub-folders
            For Each sFolder As String In My.Computer.FileSystem.GetDirectories(sBasePath, FileIO.SearchOption.SearchTopLevelOnly) 'Scanne les folders dans le folder image

                btnGrp = New Windows.Forms.RadioButton

                With btnGrp
                    ' LoadFolderImages special-cases only the name "btnRoot". Any other name is
                    ' treated as a sub-folder.
                    .Name = "btn_" & sFolder.ToUpper
                    .AutoSize = True

                    ' Only display folder name, not the full path
                    .Text = System.IO.Path.GetFileName(sFolder.ToUpper)

                    .Tag = sFolder   ' contains full path to folder name

                    .Font = New Font("Tahoma", 14)

                    .BackColor = Color.DarkBlue
                    .ForeColor = Color.White

                    .Appearance = Appearance.Button
                End With

                ToolTip1.SetToolTip(btnGrp, "Right click to remove group")
                ' FAIRE POINTER SUR LE FOLDER
                AddHandler btnGrp.MouseDown, AddressOf showPopup
                AddHandler btnGrp.Click, AddressOf LoadFolderImages
                AddHandler btnGrp.CheckedChanged, AddressOf ChangeColor

                flpButtons.Controls.Add(btnGrp)
            Next ' SubFolderName

            .ResumeLayout()
        End With

    End Sub

    ''' <summary>
    ''' Sender must be one of the group RadioButtons. Its Tag is the folder to list, and its folder
    ''' name becomes sCurrentFolder for building save, delete and info paths.
    ''' </summary>
    Private Sub LoadFolderImages(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblInfo.Text = "Select a Symbol for Info or add new Symbol"

        Dim btn As RadioButton = CType(sender, RadioButton)
        Dim sPath As Object
        With btn
            sPath = btn.Tag
            If btn.Name = "btnRoot" Then
                ' We are using root folder; no need to append folder name (btn.text)
                sCurrentFolder = ""
            Else
                sCurrentFolder = IO.Path.GetFileName(btn.Tag)
            End If
            LoadImages(sPath)
        End With

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button losing the check and the one gaining it, so one
    ''' handler recolours both.
    ''' </summary>
    Private Sub ChangeColor(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Btn As Windows.Forms.RadioButton = CType(sender, Windows.Forms.RadioButton)

        With Btn
            Btn.BackColor = IIf(Btn.Checked = True, Color.DodgerBlue, Color.DarkBlue)
        End With

    End Sub

    ''' <summary>
    ''' An empty path means the base folder from Me.Tag.
    ''' </summary>
    Private Sub LoadImages(Optional ByVal path As String = "")
        ListView1.View = View.LargeIcon
        ListView1.HideSelection = False
        ListView1.LargeImageList = IL
        IL.ImageSize = New Size(50, 50)
        ListView1.Items.Clear()
        ListView1.ShowItemToolTips = True
        IL.Images.Clear()

        If path = "" Then path = CStr(Me.Tag)

        'Rempli la listview avec les images
        For Each sImgName As String In My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchTopLevelOnly, "*." & StripManager.sImageFormat)
            Dim bm As Bitmap = GetThumbNail(sImgName)

            If Not IsNothing(bm) Then
                ' The item's image index is the last position in IL. Files whose thumbnail failed
                ' get no item, so indices stay aligned.
                IL.Images.Add(bm)
                With ListView1.Items.Add(System.IO.Path.GetFileNameWithoutExtension(sImgName), IL.Images.Count - 1)

                    ' Only display file name, not the full path
                    .Tag = IO.Path.GetFileName(sImgName).ToUpper

                    .ToolTipText = "Right Click to Remove Symbol"

                End With

            End If

        Next ' sImgName file
    End Sub


    ''' <summary>
    ''' Outline for the form's region and border. Each corner is a 90 degree arc in a 4x4 box. For a
    ''' 640x480 form, the right edge runs from (640,4) to (640,476).
    ''' </summary>
    Private ReadOnly Property FormShape() As GraphicsPath
        Get
            Dim myFade As Short = 4

            Dim myPath As New System.Drawing.Drawing2D.GraphicsPath()

            myPath.StartFigure()
            myPath.AddArc(New Rectangle(0, 0, myFade, myFade), 180, 90)

            myPath.AddLine(40, 0, Me.Width - myFade, 0)
            myPath.AddArc(New Rectangle(Me.Width - myFade, 0, myFade, myFade), -90, 90)

            myPath.AddLine(Me.Width, myFade, Me.Width, Me.Height - myFade)
            myPath.AddArc(New Rectangle(Me.Width - myFade - 1, Me.Height - myFade - 1, myFade, myFade), 0, 90)

            myPath.AddLine(Me.Width - myFade, Me.Height, myFade, Me.Height)
            myPath.AddArc(New Rectangle(0, Me.Height - myFade, myFade, myFade), 90, 90)

            myPath.CloseFigure()

            Return myPath
        End Get
    End Property

    Private Sizing As Boolean = False
    Private SizeOffset As Point = Point.Empty

    Private Sub LabelResize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Sizing Then
            Dim newBounds As Rectangle = Me.RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            newBounds.Offset(SizeOffset)
            Cursor.Clip = newBounds


            Me.Size = New System.Drawing.Size(Cursor.Position.X + SizeOffset.X - Me.Location.X, Cursor.Position.Y + SizeOffset.Y - Me.Location.Y)
        End If
    End Sub
    Private Sub LabelResize_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Sizing = False
        Cursor.Clip = Nothing
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' The region depends on the size, so it is rebuilt on every resize and not only on paint.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Using g As Graphics = Me.CreateGraphics(), p As New Pen(Color.Black, 2), gp As GraphicsPath = FormShape
            g.DrawPath(p, gp)
            Dim oldRegion As Region = Me.Region
            Me.Region = New Region(gp)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' The menu opens only when the right-click hits an item. Its Tag keeps the item text, and
    ''' mnuRemoveSymbol_Click appends the extension to it.
    ''' </summary>
    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnuRemoveGroup.Visible = False
            mnuAddGroup.Visible = False
            mnuRemoveSymbol.Visible = True

            ' Determine whether the user clicked an item in the ListView control.
            Dim lvhtInfo As ListViewHitTestInfo = ListView1.HitTest(e.Location)

            ' Check the Item property of the object returned to determine whether the cursor is over an item.
            If (lvhtInfo.Item IsNot Nothing) Then
                lvhtInfo.Item.Selected = True
                mnuRemoveSymbol.Text = "Remove Symbol (" & lvhtInfo.Item.Text.ToUpper & ")"
                mnuRemoveSymbol.Tag = lvhtInfo.Item.Text
                mnuPopup.Show(ListView1, e.Location)
            End If
        End If

    End Sub

    Private Sub mnuRemoveSymbol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveSymbol.Click

        ' Tag is Nothing until a symbol has been right-clicked. VB compares Nothing equal to "",
        ' so that case exits here.
        If mnuRemoveSymbol.Tag = "" Then Exit Sub
        Dim sSymbolName As String = System.IO.Path.GetFileNameWithoutExtension(mnuRemoveSymbol.Tag.toupper)
        Dim sSymbolFullPath As String = StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder & IO.Path.DirectorySeparatorChar & mnuRemoveSymbol.Tag & "." & StripManager.sImageFormat
        If Not IO.File.Exists(sSymbolFullPath) Then Exit Sub

        ' The shell confirmation may leave the file in place, so the existence check below decides
        ' whether to reload the list.
        ' FileIO.FileSystem, as Mono's My.Computer proxy hands this call to DeleteDirectory.
        FileIO.FileSystem.DeleteFile(sSymbolFullPath, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin)
        If Not IO.File.Exists(sSymbolFullPath) Then
            ' Symbol removed
            LoadImages(StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder)
        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' A symbol is selected in ListView1; load and show symbol info
        If ListView1.SelectedIndices.Count > 0 Then
            ' The item text is the file name for the size lookup; the label shows it upper-cased.
            ' The dimensions are appended only after the path is built.
            lblInfo.Text = ListView1.SelectedItems(0).Text.ToUpper
            Dim sImgSelName As String = StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder & IO.Path.DirectorySeparatorChar & ListView1.SelectedItems(0).Text & "." & StripManager.sImageFormat

            If IO.File.Exists(sImgSelName) Then
                ' Using releases the file as soon as the size is read.
                Using bm As Bitmap = New Bitmap(sImgSelName)
                    lblInfo.Text &= " (" & bm.Width & " x " & bm.Height & " pixels)"
                End Using
            End If

        Else
            lblInfo.Text = "Select a Symbol for Info or add new Symbol"
        End If

    End Sub

    Private Sub flpButtons_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles flpButtons.MouseEnter
        flpButtons.BackColor = Color.AliceBlue
    End Sub

    Private Sub flpButtons_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles flpButtons.MouseLeave
        flpButtons.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Right-clicks on a group button reach showPopup instead. This handler covers only the empty
    ''' part of the bar, so it offers Add Group alone.
    ''' </summary>
    Private Sub flpButtons_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flpButtons.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Popup menu for the group bar
            mnuRemoveGroup.Visible = False
            mnuAddGroup.Visible = True
            mnuRemoveSymbol.Visible = False
            mnuPopup.Show(sender, e.Location)
        End If
    End Sub

    Private Sub showPopup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim btn As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
            ' Select clicked group
            btn.PerformClick()
            mnuRemoveGroup.Visible = True
            mnuAddGroup.Visible = False
            mnuRemoveSymbol.Visible = False
            mnuPopup.Show(sender, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same naming loop as pb_DragDrop. RestoreDirectory puts the process current
    ''' directory back after the dialog closes.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'Get new symbol full path from user
        With opnDlg
            .InitialDirectory = System.Environment.CurrentDirectory
            .Filter = "Image Files|*.jpg;*.gif;*.bmp;*.png;*.jpeg;*.tif;|All Files|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True

            If .ShowDialog() = DialogResult.OK Then
                Dim sNewIconPath As String = .FileName
                If Not IO.File.Exists(sNewIconPath) Then Exit Sub

                ' New symbol found; set it to pb
                pb.Tag = sNewIconPath
                Try
                    pb.Image = Image.FromFile(sNewIconPath)
                Catch ex As Exception
                    ' A file that is no image, picked under All Files, is refused as a dropped one is.
                    pb.Tag = ""
                    MessageBox.Show("Unknown Image Format", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                pb.Refresh()

                ' pb.Tag contains a valid image; ask user to enter a symbol name
                Dim sIconName As String = ""
                Do While True

                    'Get symbol name from user
                    sIconName = InputBox("Enter Symbol name:", "New Symbol", IO.Path.GetFileNameWithoutExtension(pb.Tag), Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)
                    If sIconName = "" Then
                        ' User Cancel
                        pb.Tag = ""
                        pb.Image = pbDropSave.Image
                        Exit Sub
                    End If

                    ' Ensure that the selected icon name do not already exist
                    Dim sNewIcon As String = StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder & System.IO.Path.DirectorySeparatorChar & sIconName & "." & StripManager.sImageFormat

                    If System.IO.File.Exists(StripManager.NameOnDisk(sNewIcon)) Then
                        MessageBox.Show(sNewIcon & vbCrLf & "Symbol already exist  !", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else ' Save new symbol
                        'Save image to selected folder
                        Dim bNewImg As Bitmap = Image.FromFile(pb.Tag)
                        Using (bNewImg)
                            bNewImg.Save(sNewIcon, ImageFormat.Png)
                        End Using

                        ' Reset Pb
                        pb.Tag = ""
                        pb.Image = pbDropSave.Image

                        ' Reload Image from new folder
                        LoadImages(StripManager.sImgFolder & IIf(sCurrentFolder = "", "", IO.Path.DirectorySeparatorChar) & sCurrentFolder)

                        ' Select Image in ListView
                        Try
                            Dim lp As ListViewItem = ListView1.FindItemWithText(sIconName, False, 0, True)
                            lp.Selected = True
                        Catch ex As Exception
                            ' Do nothing
                        End Try
                        Exit Sub

                    End If

                Loop
            End If

        End With ' opnDlg
    End Sub

    ''' <summary>
    ''' Groups are always created directly under sImgFolder, never inside the current group. A name
    ''' rejected by IsValidFileName prompts again without a message.
    ''' </summary>
    Private Sub mnuAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddGroup.Click

        Dim sSymbolGroup As String = ""
        Do While True
            sSymbolGroup = InputBox("Enter Symbol Group:", "New Group", "", Me.PointToScreen(ListView1.Location).X, Me.PointToScreen(ListView1.Location).Y)
            If sSymbolGroup = "" Then Exit Sub

            If StripManager.IsValidFileName(sSymbolGroup) Then
                ' File name or subfolder scheme
                Dim sNewFolder As String = StripManager.sImgFolder & IO.Path.DirectorySeparatorChar & sSymbolGroup
                ' Files and folders share one name space, so either would block the new folder.
                Dim sOnDisk As String = StripManager.NameOnDisk(sNewFolder)
                If IO.File.Exists(sOnDisk) Or IO.Directory.Exists(sOnDisk) Then
                    MessageBox.Show(sNewFolder & vbCrLf & "Group or Symbol already exist  !", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' retry
                Else
                    ' Create new folder
                    Try
                        IO.Directory.CreateDirectory(sNewFolder)
                        ' LoadFolderButtons scans Me.Tag, so it is reset to the base folder before
                        ' the rebuild.
                        Me.Tag = StripManager.sImgFolder   ' reset initial scan folder
                        LoadFolderButtons()
                    Catch ex As Exception
                        MessageBox.Show(sSymbolGroup & vbCrLf & "Unable to Create Group !" & vbCrLf & ex.Message, StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                    Exit Sub
                End If
            End If
        Loop

    End Sub

    Private Sub mnuRemoveGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveGroup.Click
        ' Remove current folder if it is empty

        ' Get the selected folder (that will be removed)
        Dim ctrl As RadioButton
        ' Every control in flpButtons is a group RadioButton, so the typed loop variable always
        ' casts.
        For Each ctrl In flpButtons.Controls
            If ctrl.Checked Then
                Dim sRemFolderPath As String = ctrl.Tag
                If IO.Directory.Exists(sRemFolderPath) Then
                    ' check if folder is empty
                    Dim files() As String = IO.Directory.GetFiles(sRemFolderPath, "*.*")
                    If files.Count > 0 Then
                        ' Folder not empty; operation cancelled
                        MessageBox.Show(IO.Path.GetFileName(ctrl.Tag) & vbCrLf & vbCrLf & "Unable to Remove Group (not empty) ! ", StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If

                    ' Remove folder
                    Try
                        IO.Directory.Delete(sRemFolderPath)
                        sCurrentFolder = ""
                        Me.Tag = StripManager.sImgFolder   ' reset initial scan folder
                        LoadFolderButtons()
                        ' With no path, this lists the base folder, matching the root button that
                        ' the rebuild leaves checked.
                        LoadImages()
                    Catch ex As Exception
                        MessageBox.Show(IO.Path.GetFileName(ctrl.Tag) & vbCrLf & "Unable to Remove Group !" & vbCrLf & ex.Message, StripManager.sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End If
                Exit For
            End If

        Next ' btn
    End Sub
End Class
