''' <summary>
''' A borderless dialog that asks for a strip name or callsign and, when its Tag holds an image
''' folder, offers strip images as thumbnails to pick from. PrepareForm must run before the form is
''' shown: it fills name autocomplete from the network's pilot list, stores the preset type and
''' loads the thumbnails whose file names start with that type. Load then sizes the form around the
''' list, hiding the list when it holds zero or one item. Closing with OK copies the chosen item's
''' Tag into SelectedImage, and a missing choice or empty name keeps the dialog open. The form is
''' dragged by its body or caption label, and every Paint clips it to a rounded outline.
''' </summary>
Public Class frmRequestCallsign
#Region "Private Mouse shifting"
    ''' <summary>
    ''' U and N are the cursor's offset from the form's top-left corner, taken on mouse down. For
    ''' example, with the form at (100,50) and the cursor at (130,60), U=30 and N=10, so a later
    ''' cursor at (200,90) places the form at (170,80).
    ''' </summary>
    Private U As Integer
    Private N As Integer

    Private Point As New Point

#End Region

    ''' <summary>
    ''' After an OK close this holds the chosen item's upper-case file name without extension.
    ''' Otherwise it holds the type passed to PrepareForm, or the Tag of the only item loaded.
    ''' </summary>
    Public Property SelectedImage As String
        Get
            Return _WhichImage
        End Get
        Set(ByVal value As String)
            _WhichImage = value
        End Set
    End Property


#Region "Private Mouse shifting"
    ''' <summary>
    ''' Moves the form only while the left button is held, using the U and N set by the preceding
    ''' MouseDown.
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = MousePosition

            Point.X = Point.X - U
            Point.Y = Point.Y - N
            Me.Location = Point
        End If
    End Sub
    ''' <summary>
    ''' Runs for any button, so every drag starts from the current grab point.
    ''' </summary>
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = MousePosition.X - Me.Location.X
        N = MousePosition.Y - Me.Location.Y
    End Sub

#End Region


    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'with this code here you can specify the shape of a form, in this case it will have rounded corners
        Dim m_Radius As Integer = 4 'define some radius for the rounded corners

        ' The outline is rebuilt on each paint from the current Width and Height, so it follows
        ' resizes.
        Dim m_GraphPath As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath

        ' We build a path using the width and height, adding Arcs at the corners

        m_GraphPath.StartFigure()
        ' Upper left corner
        m_GraphPath.AddArc(New Rectangle(0, 0, m_Radius, m_Radius), 180, 90)
        ' Upper side then upper right corner
        m_GraphPath.AddLine(m_Radius, 0, Me.Width - m_Radius, 0)
        m_GraphPath.AddArc(New Rectangle(Me.Width - m_Radius, 0, m_Radius, m_Radius), -90, 90)
        ' Right side then lower right corner
        m_GraphPath.AddLine(Me.Width, m_Radius, Me.Width, Me.Height - m_Radius)
        m_GraphPath.AddArc(New Rectangle(Me.Width - m_Radius - 1, Me.Height - m_Radius - 1, m_Radius, m_Radius), 0, 90)
        ' Lower side the lower left corner
        m_GraphPath.AddLine(Me.Width - m_Radius, Me.Height, m_Radius, Me.Height)
        m_GraphPath.AddArc(New Rectangle(0, Me.Height - m_Radius, m_Radius, m_Radius), 90, 90)
        m_GraphPath.CloseFigure()
        Using mPto = New Pen(Color.Black, 2)
            e.Graphics.DrawPath(mPto, m_GraphPath)
        End Using
        ' The new Region is built from the path before the path is disposed. The old Region is
        ' released only after it has been replaced.
        Dim oldRegion = Me.Region
        Me.Region = New Region(m_GraphPath)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        m_GraphPath.Dispose()
    End Sub
    Private _WhichImage As String
    ''' <summary>
    ''' Enter goes through btnOK, so the FormClosing checks still run. Delete removes the typed text
    ''' from the suggestions, then empties the box.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnOK.PerformClick()
        ElseIf e.KeyCode = Keys.Delete Then
            txtName.AutoCompleteCustomSource.Remove(txtName.Text)
            txtName.Clear()
        End If
    End Sub
    Private Sub frmRequestCallsign_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while the list and form are measured, and is shown at the end.
        Me.Visible = False
        ListView1.HideSelection = False
        ListView1.FullRowSelect = True
        Text = "Enter STRIP Name/Callsign " & StripManager.sApplicationName

        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown

        Me.BringToFront()
        ListView1.Top = btnCancel.Top + btnCancel.Height + 5
        ListView1.Width = btnOK.Left + btnOK.Width
        ListView1.Left = 5
        Me.Width = btnOK.Width + btnOK.Left + 20
        If ListView1.Items.Count > 0 Then
            ' With exactly one item there is nothing to choose, so the list is hidden, the form
            ' ends at the list's top and that item's Tag is taken at once.
            If ListView1.Items.Count = 1 Then
                Me.Height = ListView1.Top
                ListView1.Visible = False
                SelectedImage = ListView1.Items(0).Tag
            Else
                ' The list may take up to 400 pixels of form height. For example, with Top=60 and
                ' 45-pixel images, iHeight=330 and N=330\50=6 rows. Four items give 5*45+10=235,
                ' and ten items give 6*45+10=280.
                Dim iHeight = (400 - ListView1.Top - 10)
                ' LargeImageList is set only by LoadImages, which is the only source of items.
                Dim N = iHeight \ (ListView1.LargeImageList.ImageSize.Height + 5)
                If N >= ListView1.Items.Count Then
                    ListView1.Height = ((ListView1.Items.Count + 1) * ListView1.LargeImageList.ImageSize.Height) + 10
                Else
                    ListView1.Height = (N * ListView1.LargeImageList.ImageSize.Height) + 10
                End If
                ListView1.BorderStyle = BorderStyle.FixedSingle
                Me.Height = ListView1.Top + ListView1.Height + 20
                ListView1.Top = btnCancel.Top + btnCancel.Height + 5
            End If
        Else
            ' With no items only the name box and buttons remain visible.
            Me.Height = ListView1.Top
            ListView1.Visible = False
        End If
        Me.Visible = True
        If txtName.Enabled Then txtName.Focus()
    End Sub
    Private IL As New ImageList
    Private _sSelectedType As String

    Public Sub PrepareForm(ByVal OnlineNetwork As OnlineNetworkInterface, Optional ByVal sSelectedType As String = "")

        Me.Visible = False

        ' Without a network, the name box gets no autocomplete source.
        If Not IsNothing(OnlineNetwork) Then
            Dim AutoCompleteList = New AutoCompleteStringCollection()
            Dim Pilots As String() = OnlineNetwork.PilotList()
            AutoCompleteList.AddRange(Pilots)
            txtName.AutoCompleteCustomSource = AutoCompleteList
            txtName.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtName.AutoCompleteSource = AutoCompleteSource.CustomSource
        End If

        _WhichImage = sSelectedType

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        ' Tag is used as the image directory. An empty Tag loads no images, so Load hides the
        ' list.
        If Me.Tag <> "" Then
            SelectedImage = _WhichImage
            LoadImages(_WhichImage)
        End If

    End Sub

    ''' <summary>
    ''' Shows the file in a zooming PictureBox sized like the image list, then draws it onto a new
    ''' white-backed bitmap, keeping the aspect ratio. The file is opened read-only with read
    ''' sharing, and the decoded image is detached and disposed before the stream closes. On any
    ''' error it shows a message and returns Nothing, which LoadImages skips.
    ''' </summary>
    Private Function GetThumbNail(ByVal ImageFileName As String) As Bitmap

        ' Static: one PictureBox is reused across all calls.
        Static PB As New PictureBox
        PB.Size = IL.ImageSize
        PB.SizeMode = PictureBoxSizeMode.Zoom
        Dim moThumbnailBitmap As Bitmap
        Try
            moThumbnailBitmap = New Bitmap(IL.ImageSize.Width, IL.ImageSize.Height)
            Using stream As New System.IO.FileStream(ImageFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                PB.BackColor = Color.White
                PB.Image = Bitmap.FromStream(stream)
                PB.DrawToBitmap(moThumbnailBitmap, PB.ClientRectangle)
                Dim loadedImage = PB.Image
                PB.Image = Nothing
                loadedImage.Dispose()
            End Using
            Return moThumbnailBitmap
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message & vbCrLf & "File: " & ImageFileName, "Error Loading Image", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        ' Hit-tests the cursor rather than trusting the current selection, so a double click on
        ' empty space does nothing.
        Dim p = Me.ListView1.PointToClient(Cursor.Position)
        Dim o As ListViewItem = Me.ListView1.GetItemAt(p.X, p.Y)
        If IsNothing(o) Then Exit Sub
        o.Selected = True
        ListView1.Select()
        btnOK.PerformClick()
    End Sub
    Private Sub LoadImages(Optional ByVal sWhichImages As String = "")
        ' The width is fixed at 256 and the height keeps the strip's proportions. For example,
        ' stripW=512 and stripH=128 give a scale of 0.5 and 256x64 thumbnails.
        Dim maxportsize = 256 'calcolo del fattore di scala e della dimensione delle immagine adeguata 
        Dim scaleFactor As Single = maxportsize / StripManager.stripW
        Dim ImageSizeW = maxportsize    'width
        Dim ImageSizeH = Math.Round(StripManager.stripH * scaleFactor) 'height
        'listview attributes for thumbnails mode
        With ListView1
            .View = View.Tile
            .ShowItemToolTips = True
            .GridLines = True
            .LargeImageList = IL
        End With
        'remove all previous image
        IL.ImageSize = New System.Drawing.Size(ImageSizeW, ImageSizeH)

        ListView1.Items.Clear()
        IL.Images.Clear()
        'define directory path for images

        Dim directory As String = Me.Tag
        'fill imagelist with thumnails
        For Each file In My.Computer.FileSystem.GetFiles(directory, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, sWhichImages & "*." & StripManager.sImageFormat)
            Dim thumbnail = GetThumbNail(file)
            If Not IsNothing(thumbnail) Then
                IL.Images.Add(thumbnail)
                ' The index of the image just added keeps items and images aligned even when
                ' failed files are skipped.
                Dim item = ListView1.Items.Add(IO.Path.GetFileNameWithoutExtension(file).ToUpper, IL.Images.Count - 1)
                item.Tag = IO.Path.GetFileNameWithoutExtension(file).ToUpper
            End If
        Next
        If ListView1.Items.Count = 1 Then
            ' A lone item is preselected.
            ListView1.Items(0).Selected = True
            ListView1.Select()
        End If
    End Sub

    Private lst As New List(Of String)

    ''' <summary>
    ''' OK's checks run as the dialog closes, where Windows and Mono both let them keep it open.
    ''' </summary>
    Private Sub frmRequestCallsign_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The checks run only for OK with the list visible. When the list is hidden, OK closes
        ' even with an empty name.
        If DialogResult = Windows.Forms.DialogResult.OK AndAlso ListView1.Visible Then
            If ListView1.Items.Count > 0 Then
                If ListView1.Items.Count = 1 Then
                    _WhichImage = ListView1.Items(0).Tag
                Else
                    If ListView1.SelectedItems.Count > 0 Then
                        'questo mi serve a capire quale immagine dell'elenco stanno scegliendo.perchè i nomi file cambiano a seconda dell'operatività
                        _WhichImage = ListView1.SelectedItems(0).Tag
                    Else
                        lblAdvise.Text = "Please Select Strip Type"
                        DialogResult = Windows.Forms.DialogResult.None
                    End If
                    ' The name is checked after the selection, so when both are missing the name
                    ' message is the one shown.
                    If txtName.Text.Trim = "" Then
                        lblAdvise.Text = "Please Enter CallsignStrip Type"
                        DialogResult = Windows.Forms.DialogResult.None
                    End If
                End If

            End If
            ' Setting DialogResult to None cancels the close and leaves lblAdvise showing the
            ' reason.
            e.Cancel = (DialogResult = Windows.Forms.DialogResult.None)
        End If

    End Sub

End Class
