' Lets the user choose which flight strips from the manager form's bays to print, then prints or
' previews each chosen strip's image file stacked down the page. LoadNodes builds a two-level tree
' (bays, then strips) from the manager's myStripHolder controls, and the AfterCheck handlers keep
' parent and child check marks consistent. The Print and Preview buttons copy the checked call
' signs into ayCheckedStrips and call PrintAll. BeginPrint copies that list into ayPrintStrips,
' and PrintPage draws and removes matching strips until the list is empty. Page settings are kept
' in a binary file and the sizing options in the ini file; the form also draws itself with rounded
' corners and can be dragged by its body or caption.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.IO


Public Class frmPrintSelect
    Inherits System.Windows.Forms.Form
    'here all the printing Logic
    ' Variables for Print method
    Private WithEvents mPrintDocument As New System.Drawing.Printing.PrintDocument()
    ''' <summary>
    ''' Declared here but never read or written in this form's code.
    ''' </summary>
    Dim mPrintBitMap As System.Drawing.Bitmap
    ''' <summary>
    ''' Counts strips drawn in a run; PrintAll resets it to 0 before and after each print or
    ''' preview.
    ''' </summary>
    Dim nLastStripPrinted As Integer = 0
    ''' <summary>
    ''' The call signs still to draw in the current run; PrintPage removes each one as it draws it.
    ''' </summary>
    Dim ayPrintStrips As New ArrayList
    ''' <summary>
    ''' The call signs checked when Print or Preview was pressed; each run of the document starts
    ''' from a copy of this list.
    ''' </summary>
    Dim ayCheckedStrips As New ArrayList
    Private frmMan As frmManager

    ''' <summary>
    ''' Offset of the cursor from the form's top-left corner at mouse-down, so dragging keeps the
    ''' grab point under the cursor.
    ''' </summary>
    Dim U As Integer, N As Integer
    Dim Point As Point = Nothing
    Dim Sizing As Boolean = False
    Dim SizeOffset As Point = Point.Empty

    ''' <summary>
    ''' With the left button held, moves the form so the offset taken at mouse-down is kept.
    ''' Example: form at (100,100) and press at (130,110) give U=30 and N=10; moving the cursor to
    ''' (200,150) puts the form at (170,140).
    ''' </summary>
    Private Sub Sub_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Point = MousePosition
            Point.X -= U
            Point.Y -= N
            Me.Location = Point
        End If

    End Sub
    Private Sub Sub_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        U = Windows.Forms.Control.MousePosition.X - Me.Location.X
        N = Windows.Forms.Control.MousePosition.Y - Me.Location.Y
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel black outline along the rounded path, then clips the form to that path. The
    ''' old region is disposed only after the new one has replaced it, and the path is disposed
    ''' because FormShape returns a new path on each call.
    ''' </summary>
    Private Sub thisForm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Paint the Form to look like we want it...
        Dim path As Drawing2D.GraphicsPath = FormShape

        Using p As New Pen(Color.Black, 2)
            e.Graphics.DrawPath(p, path)
        End Using

        ' Just how to Make it shaped environtment ;) useless except for fun ;)
        Dim oldRegion As Region = Me.Region
        Me.Region = New Region(path)
        If oldRegion IsNot Nothing Then oldRegion.Dispose()
        path.Dispose()

    End Sub
    ''' <summary>
    ''' Builds a closed outline of the form's current size with a 4-pixel arc at each corner. Each
    ''' get returns a new GraphicsPath, so the caller must dispose it.
    ''' </summary>
    Private ReadOnly Property FormShape() As Drawing2D.GraphicsPath
        Get
            ' Specify that you want round corners

            ' Create the path and define the arcs
            ' Drawing starts at top left corner and bottom left
            ' figure of each arc is 1/2 the diameter of the arc 

            ' 1. Top Left Arc
            ' Do Corners
            Dim path As New Drawing2D.GraphicsPath
            Dim cd As Int16 = 4
            path.StartFigure()
            path.AddArc(New Rectangle(0, 0, cd, cd), 180, 90) '1
            '2. Two Arcs Top Right to do two corners
            path.AddLine(cd, 0, Me.Width - cd, 0) 'line top
            path.AddArc(New Rectangle(Me.Width - cd, 0, cd, cd), -90, 90) '2
            '3. Two Arcs Bottom Right
            path.AddLine(Me.Width, cd, Me.Width, Me.Height - cd) 'line right
            path.AddArc(New Rectangle(Me.Width - cd - 1, Me.Height - cd - 1, cd, cd), 0, 90) '3
            '4. Two Arcs Bottom Left
            path.AddLine(Me.Width - cd, Me.Height, cd, Me.Height) 'line bottom
            path.AddArc(New Rectangle(0, Me.Height - cd, cd, cd), 90, 90) '4
            'Do Edges
            path.CloseFigure() 'last line left

            Return path

        End Get

    End Property
    ''' <summary>
    ''' While Sizing is set, confines the cursor and sets the form's size from the cursor position
    ''' plus SizeOffset, minus the form's location.
    ''' </summary>
    Private Sub LabelResize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (Sizing = True) Then
            Dim r As Rectangle = Me.RectangleToScreen(New Rectangle(250, 100, Me.Width, Me.Height))
            r.Offset(SizeOffset)
            Cursor.Clip = r

            Me.Size = New Size(Cursor.Position.X + SizeOffset.X -
               Me.Location.X, Cursor.Position.Y + SizeOffset.Y - Me.Location.Y)
        End If
    End Sub

    ''' <summary>
    ''' Ends sizing and releases the cursor clip; Invalidate repaints, so Paint rebuilds the rounded
    ''' region for the new size.
    ''' </summary>
    Private Sub LabelResize_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Release the Cursor.
        Sizing = False 'get out of the sizing mode
        Cursor.Clip = Nothing
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Reshapes the region as soon as the size changes, using a Graphics it creates itself, so the
    ''' clipped shape follows the new size.
    ''' </summary>
    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Using g As Graphics = Me.CreateGraphics, p As New Pen(Color.Black, 2), path As Drawing2D.GraphicsPath = FormShape
            g.DrawPath(p, path)
            Dim oldRegion As Region = Me.Region
            Me.Region = New Region(path)
            If oldRegion IsNot Nothing Then oldRegion.Dispose()
        End Using
    End Sub

    Private Sub frmPrintSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Print Strips Options"
        ' Finds the manager form among the open forms; if it is not open, frmMan stays Nothing and
        ' LoadNodes adds no nodes.
        frmMan = thisManager()
        ' mPrintDocument is declared WithEvents, so assigning a new instance moves the BeginPrint
        ' and PrintPage handlers to it.
        mPrintDocument = New System.Drawing.Printing.PrintDocument()
        mPrintDocument.DocumentName = StripManager.sApplicationName & " - Strips Print"
        PageSetupDialog1.EnableMetric = True

        ' Saved page settings are read back with the same surrogate used when they were written.
        ' Any failure (missing data, wrong type) is swallowed, and the document keeps its default
        ' page settings.
        Dim sFileName As String = StripManager.sAppDataFolder & Path.DirectorySeparatorChar & "PrinterSettings.INI"
        If File.Exists(sFileName) Then
            Try
                Using fs As Stream = File.OpenRead(sFileName)
                    Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.SurrogateSelector = New PrinterSettingsLeftOut}
                    Dim oPS As Object = bf.Deserialize(fs)
                    Dim printSettings As Drawing.Printing.PageSettings = CType(oPS, Drawing.Printing.PageSettings)
                    PageSetupDialog1.PageSettings = printSettings
                    mPrintDocument.DefaultPageSettings = PageSetupDialog1.PageSettings
                End Using
            Catch ex As Exception

            End Try
        End If

        ' Binds the page setup dialog to the document, whether or not saved settings were loaded.
        With PageSetupDialog1
            .Document = mPrintDocument
            .PageSettings = mPrintDocument.DefaultPageSettings
        End With

        ' The defaults are exact size off, spacing 10, width 203 and height 25. All the reads
        ' share one Try, so if one throws (for example a value outside a NumericUpDown's range),
        ' the reads after it are skipped and those controls keep their designer values.
        Try
            optPrintExtactSize.Checked = StripManager.iniConfig.ReadInteger("Print", "ExactSize", 0) = 1
            optPrintFitMargins.Checked = Not (optPrintExtactSize.Checked)
            nrSpace.Value = StripManager.iniConfig.ReadInteger("Print", "Spacing", 10)
            nrWidth.Value = StripManager.iniConfig.ReadInteger("Print", "ExactWidth", 203)
            nrHeight.Value = StripManager.iniConfig.ReadInteger("Print", "ExactHeight", 25)
        Catch ex As Exception

        End Try

        ' Me.Tag must hold the current bay's tag before the form loads; that bay starts checked
        ' and expanded.
        LoadNodes(CStr(Me.Tag))
        ' The drag handlers are attached both to the form and to the caption label, so either one
        ' can be used to move the window.
        AddHandler Me.MouseMove, AddressOf Sub_MouseMove
        AddHandler Me.MouseDown, AddressOf Sub_MouseDown
        AddHandler lblCaption.MouseMove, AddressOf Sub_MouseMove
        AddHandler lblCaption.MouseDown, AddressOf Sub_MouseDown
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from the manager's bays, skipping bays with an empty Tag or no child
    ''' controls. Every child of a bay is cast to myFlightStrip, so any other control type there
    ''' throws InvalidCastException.
    ''' </summary>
    Sub LoadNodes(ByVal sCurrentBay As String)
        If frmMan Is Nothing Then Exit Sub
        TreeView1.Nodes.Clear()
        For Each bayBay As myStripHolder In frmMan.Controls.OfType(Of myStripHolder)
            Dim oBay As myStripHolder = bayBay
            If oBay.Tag <> "" Then
                If (oBay.Controls.Count > 0) Then
                    ' The node is built from the bay's tag, and its Text is then replaced by the
                    ' bay's label.
                    Dim BayNode As New TreeNode(CType(oBay.Tag, String))
                    BayNode.Text = oBay.LabelText
                    If oBay.Tag = sCurrentBay Then
                        BayNode.Checked = True
                    End If
                    For i As Integer = 0 To oBay.Controls.Count - 1
                        Dim strip As myFlightStrip =
                            CType(oBay.Controls.Item(i), myFlightStrip)

                        Dim stripNode As New TreeNode(strip.Name)
                        stripNode.Text = strip.CallSign
                        ' check strips of a checked bay that are neither printed nor removed
                        stripNode.Checked = BayNode.Checked And (Not strip.AlreadyPrinted) And (strip.RemoveTime = Nothing)
                        BayNode.Nodes.Add(stripNode)
                    Next
                    TreeView1.Nodes.Add(BayNode)
                    If sCurrentBay = oBay.Tag Then
                        BayNode.Expand()
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Matches by the form's Name property, not by its type; returns Nothing when no such form is
    ''' open.
    ''' </summary>
    Private Function thisManager() As System.Windows.Forms.Form
        For Each oForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If (oForm.Name.Equals("frmManager")) Then
                Return oForm
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Setting Checked below raises AfterCheck again, so the handler detaches itself until it has
    ''' finished. Checking or unchecking a node sets all of its descendants the same way. Checking
    ''' also checks each ancestor whose children are now all checked; unchecking clears every
    ''' ancestor.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        RemoveHandler TreeView1.AfterCheck, AddressOf TreeView1_AfterCheck
        CheckAllChildNodes(e.Node)
        Dim nodex As TreeNode
        Dim everyChildIsChecked As Boolean

        If e.Node.Checked Then
            If e.Node.Parent IsNot Nothing Then
                everyChildIsChecked = True
                IsEveryChildChecked(e.Node.Parent, everyChildIsChecked)
                If (everyChildIsChecked = True) Then
                    e.Node.Parent.Checked = True
                    ShouldParentsBeChecked(e.Node.Parent)
                End If
            End If
        Else
            nodex = e.Node.Parent

            While nodex IsNot Nothing
                nodex.Checked = False
                nodex = nodex.Parent
            End While
        End If
        lblInfo.ForeColor = System.Drawing.Color.Black
        lblInfo.Text = StripsToPrint() & " strips to print"
        AddHandler TreeView1.AfterCheck, AddressOf TreeView1_AfterCheck

    End Sub
    ''' <summary>
    ''' Counts checked nodes on the second level only (strips), not bay nodes.
    ''' </summary>
    Private Function StripsToPrint() As Integer
        Dim iConta As Integer = 0
        For Each node As TreeNode In TreeView1.Nodes
            For Each nod As TreeNode In node.Nodes
                If (nod.Checked) Then iConta += 1
            Next
        Next
        Return iConta
    End Function
#Region "TreeView Check Root Nodes With Child Nodes"

    Private Sub CheckAllChildNodes(ByVal parentNode As TreeNode)

        For Each childNode As TreeNode In parentNode.Nodes
            childNode.Checked = parentNode.Checked
            CheckAllChildNodes(childNode)
        Next
    End Sub

    ''' <summary>
    ''' checkValue must be True on entry; any unchecked descendant at any depth sets it to False,
    ''' and nothing sets it back to True.
    ''' </summary>
    Private Sub IsEveryChildChecked(ByVal parentNode As TreeNode, ByRef checkValue As Boolean)

        For Each childNode As TreeNode In parentNode.Nodes
            IsEveryChildChecked(childNode, checkValue)
            If Not childNode.Checked Then
                checkValue = False
            End If
        Next
    End Sub


    ''' <summary>
    ''' Walks upward from startNode, checking each parent whose descendants are all checked, and
    ''' stops at the first parent that still has an unchecked descendant.
    ''' </summary>
    Private Sub ShouldParentsBeChecked(ByVal startNode As TreeNode)

        'Since the recursive function begins at the child level
        'This function begins at the parent level

        Dim everychildIsChecked As Boolean

        If startNode.Parent IsNot Nothing Then
            everychildIsChecked = True
            IsEveryChildChecked(startNode.Parent, everychildIsChecked)
            If (everychildIsChecked = True) Then
                startNode.Parent.Checked = True
                ShouldParentsBeChecked(startNode.Parent)
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Highlights whichever option is selected; the width and height boxes only matter for
    ''' exact-size printing, so they are enabled only then.
    ''' </summary>
    Private Sub optBtn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPrintExtactSize.CheckedChanged, optPrintFitMargins.CheckedChanged
        optPrintExtactSize.BackColor = IIf(optPrintExtactSize.Checked, Color.DodgerBlue, Color.DarkBlue)
        optPrintFitMargins.BackColor = IIf(optPrintFitMargins.Checked, Color.DodgerBlue, Color.DarkBlue)

        nrHeight.Enabled = optPrintExtactSize.Checked
        nrWidth.Enabled = optPrintExtactSize.Checked
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles both Print and Preview. The sender's name decides which one runs, and both checks
    ''' below stop before any dialog is shown.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click, btnPreview.Click
        If optPrintExtactSize.Checked And (nrHeight.Value < 1 Or nrWidth.Value < 1) Then
            lblInfo.Text = " Width or Height values ar wrong "
            lblInfo.ForeColor = System.Drawing.Color.Red
            Exit Sub
        End If
        If StripsToPrint < 1 Then
            lblInfo.Text = " No Strips to print "
            lblInfo.ForeColor = System.Drawing.Color.Red
            Exit Sub
        End If
        lblInfo.ForeColor = System.Drawing.Color.Black
        lblInfo.Text = " Printing ... "
        ' The list is rebuilt from the tree before every print or preview. Each run of the
        ' document then starts from it, as PrintPage removes entries as it draws.
        ayCheckedStrips.Clear()
        ' First I put in an array the Callsign of the checked strips
        For Each node As TreeNode In TreeView1.Nodes
            For Each nod As TreeNode In node.Nodes
                If (nod.Checked) Then
                    ayCheckedStrips.Add(nod.Text)
                    Debug.Print("Print:" & nod.Text) 'to Debug Window
                End If
            Next
        Next
        ' sender is late-bound, so .name is resolved at run time to the clicked button's Name.
        PrintAll(sender.name = btnPreview.Name)

        lblInfo.ForeColor = System.Drawing.Color.Black
        lblInfo.Text = StripsToPrint() & " strips to print"
    End Sub
    ''' <summary>
    ''' Only on OK are the settings applied and the file replaced; cancelling leaves both the
    ''' document and the saved file unchanged.
    ''' </summary>
    Private Sub btnPrintDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintDefaults.Click
        Dim lastReturn As System.Windows.Forms.DialogResult

        lastReturn = PageSetupDialog1.ShowDialog()
        If (lastReturn = Windows.Forms.DialogResult.OK) Then
            mPrintDocument.DefaultPageSettings = PageSetupDialog1.PageSettings
            Dim sFileName As String = StripManager.sAppDataFolder & Path.DirectorySeparatorChar & "PrinterSettings.INI"
            If File.Exists(sFileName) Then File.Delete(sFileName)
            Using fs As Stream = File.Create(sFileName)
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.SurrogateSelector = New PrinterSettingsLeftOut}
                bf.Serialize(fs, PageSetupDialog1.PageSettings)
            End Using
        Else : Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Leaves the PrinterSettings out of the saved paper settings, as Mono's are not serializable
    ''' (their resolution and paper size collections): written as nothing, read back as the default
    ''' printer's.
    ''' </summary>
    Private Class PrinterSettingsLeftOut
        Inherits Runtime.Serialization.SurrogateSelector
        Implements Runtime.Serialization.ISerializationSurrogate
        ''' <summary>
        ''' Registers this object as the surrogate for PrinterSettings in every streaming context,
        ''' so the formatter calls it instead of serializing that member.
        ''' </summary>
        Public Sub New()
            AddSurrogate(GetType(PrinterSettings), New Runtime.Serialization.StreamingContext(Runtime.Serialization.StreamingContextStates.All), Me)
        End Sub
        ''' <summary>
        ''' Writes nothing, so no PrinterSettings data reaches the file.
        ''' </summary>
        Public Sub GetObjectData(ByVal obj As Object, ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializationSurrogate.GetObjectData
        End Sub
        ''' <summary>
        ''' Ignores obj and info and returns a new instance, which the formatter uses in place of
        ''' the object being rebuilt.
        ''' </summary>
        Public Function SetObjectData(ByVal obj As Object, ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext, ByVal selector As Runtime.Serialization.ISurrogateSelector) As Object Implements Runtime.Serialization.ISerializationSurrogate.SetObjectData
            Return New PrinterSettings
        End Function
    End Class
    ''' <summary>
    ''' Preview lets the preview dialog run the document. Print runs it only when the print dialog
    ''' returns OK, then reloads the tree so printed strips appear unchecked. The sizing options are
    ''' written to the ini file whatever the dialog result.
    ''' </summary>
    Private Sub PrintAll(Optional ByVal bPreview As Boolean = False)
        ' Mono's print dialog wraps the document's controller, and its preview keeps any wrapped one
        ' it finds, so each print or preview starts from a plain controller.
        mPrintDocument.PrintController = New StandardPrintController
        nLastStripPrinted = 0
        Dim lastReturn As System.Windows.Forms.DialogResult
        If bPreview Then
            PrintPreviewDialog1.Document = mPrintDocument
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            lastReturn = PrintPreviewDialog1.ShowDialog()
        Else
            PrintDialog1.Document = mPrintDocument
            PrintDialog1.UseEXDialog = True
            lastReturn = PrintDialog1.ShowDialog()
            If lastReturn = Windows.Forms.DialogResult.OK Then
                nLastStripPrinted = 0
                mPrintDocument.Print()
                LoadNodes(CStr(Me.Tag))
            End If
        End If
        nLastStripPrinted = 0
        StripManager.iniConfig.Write("Print", "ExactSize", IIf(optPrintExtactSize.Checked, 1, 0))
        StripManager.iniConfig.Write("Print", "Spacing", nrSpace.Value.ToString)
        StripManager.iniConfig.Write("Print", "ExactWidth", nrWidth.Value.ToString)
        StripManager.iniConfig.Write("Print", "ExactHeight", nrHeight.Value.ToString)

    End Sub


    ''' <summary>
    ''' The preview window's own Print button runs the document again after the preview has drawn
    ''' it, so every run starts from the checked strips.
    ''' </summary>
    Private Sub mPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles mPrintDocument.BeginPrint
        ' Clone makes a shallow copy, so removals in PrintPage leave ayCheckedStrips intact for
        ' the next run.
        ayPrintStrips = ayCheckedStrips.Clone()
    End Sub

    ''' <summary>
    ''' Called once per page. Each call walks every bay again, but strips already drawn have been
    ''' removed from ayPrintStrips, so drawing resumes with the next remaining call sign.
    ''' ActualTopMargin restarts at the margin top on every page. Matching is by call sign text, so
    ''' when call signs repeat, the first strip met with that call sign takes the entry.
    ''' </summary>
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, _
        ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
   Handles mPrintDocument.PrintPage
        Dim ActualAspect As Double = 0
        Dim ActualWidth As Single
        Dim ActualHeight As Single
        Dim ActualTopMargin As Integer
        With e.MarginBounds
            ' The area inside the margins, in hundredths of an inch: the printable width and height.
            ActualWidth = .Width
            ActualHeight = .Height
            ActualTopMargin = .Top
        End With

        If nLastStripPrinted < 0 Then nLastStripPrinted = 0
        For Each stp As myStripHolder In frmMan.Controls.OfType(Of myStripHolder)()
            With stp
                For II As Integer = 0 To .Controls.Count - 1
                    Dim strip As myFlightStrip =
                        CType(.Controls.Item(II), myFlightStrip)
                    If ayPrintStrips.IndexOf(strip.CallSign) >= 0 Then
                        ' Only a real print marks the strip as printed; a preview leaves it
                        ' unmarked.
                        If Not mPrintDocument.PrintController.IsPreview Then
                            strip.AlreadyPrinted = True
                        End If
                        Dim nCurrentTop As Integer
                        Dim dbpix As Single
                        Dim dbpiy As Single
                        dbpix = 0
                        dbpiy = 0
                        ' Loads the strip's image from its file on every page it is drawn.
                        Dim currentStripPrinted As Bitmap = Bitmap.FromFile(strip.IMGfile)

                        Dim StripAspect As Double = currentStripPrinted.Width / currentStripPrinted.Height
                        With mPrintDocument.DefaultPageSettings

                            ' The values come from a Graphics created on a new bitmap of the same
                            ' size, or 96 if that fails; they are not read from the loaded image.
                            GetImageDPI(currentStripPrinted, dbpix, dbpiy) ' get actual image DPIs
                            ' Draws short tick marks just outside the left and right margins at
                            ' the strip's top edge.
                            ActualAspect = (ActualWidth / ActualHeight)

                            e.Graphics.DrawLine(Pens.Black, .Margins.Left - 5,
            ActualTopMargin, .Margins.Left, ActualTopMargin)
                            e.Graphics.DrawLine(Pens.Black, .Margins.Left + ActualWidth, ActualTopMargin, .Margins.Left + ActualWidth + 5, ActualTopMargin)
                            'Make the strip image to scale to everything else

                            If optPrintFitMargins.Checked Then
                                Dim printBox As Bitmap
                                ' Scales by width when the strip is relatively wider than the
                                ' printable area, otherwise by height, so it fits inside the
                                ' margins. Example: margins 650 by 900 and an 800 by 100 pixel
                                ' image give aspect 8 > 0.72, so scale = 650/800 = 0.8125.
                                If StripAspect > ActualAspect Then
                                    printBox = ResizeImageForPrint(currentStripPrinted, ActualWidth / (currentStripPrinted.Width), dbpix, dbpiy)
                                Else
                                    printBox = ResizeImageForPrint(currentStripPrinted, ActualHeight / (currentStripPrinted.Height), dbpix, dbpiy)
                                End If
                                ' Drawn at the size it stands for on paper, pixels / dpi inches,
                                ' and the advance is that height plus 2.
                                e.Graphics.DrawImage(printBox, .Margins.Left, ActualTopMargin, printBox.Width * 100 / dbpix, printBox.Height * 100 / dbpiy)
                                nCurrentTop = printBox.Height * 100 / dbpiy + 2
                            Else
                                Dim eW As Integer
                                Dim eH As Integer
                                ' The box values are multiplied by 3.938 and stored as Integer:
                                ' width 203 gives 799.4, rounded to 799, and height 25 gives
                                ' 98.45, rounded to 98.
                                eW = Convert.ToDouble(nrWidth.Value) * 3.938
                                eH = Convert.ToDouble(nrHeight.Value) * 3.938
                                e.Graphics.DrawImage(currentStripPrinted, .Margins.Left, ActualTopMargin, eW, eH)
                                nCurrentTop = eH
                            End If

                            e.Graphics.DrawLine(Pens.Black, .Margins.Left - 5, ActualTopMargin + nCurrentTop, .Margins.Left, ActualTopMargin + nCurrentTop)
                            e.Graphics.DrawLine(Pens.Black, .Margins.Left + ActualWidth, ActualTopMargin + nCurrentTop, .Margins.Left + ActualWidth + 5, ActualTopMargin + nCurrentTop)

                            ' The spacing is scaled the same way and added to the strip height.
                            ' Example: 98 + 10 × 3.938 = 137.38, rounded to 137 in the Integer.
                            nCurrentTop += (Convert.ToDouble(nrSpace.Value) * 3.938)
                            nLastStripPrinted += 1
                            ayPrintStrips.Remove(strip.CallSign)
                            Debug.Print("Printed: " & strip.CallSign)
                            ' After advancing, the page ends if one more advance of the same size
                            ' would pass the margin bottom. Example: top 100, bottom 1000 and an
                            ' advance of 122 give 7 strips per page, since 954 + 122 > 1000.
                            ActualTopMargin += nCurrentTop
                            If (ActualTopMargin + nCurrentTop) > e.MarginBounds.Bottom Then
                                If ayPrintStrips.Count > 0 Then
                                    e.HasMorePages = True
                                Else
                                    e.HasMorePages = False
                                End If
                                Exit Sub
                            End If
                        End With

                    End If
                    ' Stops walking a bay, and then every bay, as soon as no call signs remain;
                    ' reaching the end without a page break ends the document.
                    If (ayPrintStrips.Count < 1) Then Exit For ' All strips Printed
                Next
            End With
            If (ayPrintStrips.Count < 1) Then Exit For ' All strips Printed
        Next
        e.HasMorePages = False
    End Sub


    'Standard conversion macro

    Private Function InchToPx(ByVal dpi As Single, ByVal inches As Single) As Single
        ' Multiplies inches by dots per inch to give pixels.
        Return inches * dpi
    End Function

    ''' <summary>
    ''' dpiX and dpiY are only set here, so callers must preset them; the fallback on any exception
    ''' is 96.
    ''' </summary>
    Private Sub GetImageDPI(ByVal bmp As Bitmap, ByRef dpiX As Single, ByRef dpiY As Single)
        Try
            Dim img As Image = bmp
            Dim newimg As New Bitmap(img.Width, img.Height)
            Dim gr As Graphics = Graphics.FromImage(newimg)
            dpiX = gr.DpiX
            dpiY = gr.DpiY
        Catch ex As System.Exception
            dpiX = 96
            dpiY = 96
        End Try

    End Sub

    ''' <summary>
    ''' The new bitmap is sized as pixels × scaleFactor × dpi / 100. PrintPage then draws it at
    ''' pixels × 100 / dpi, so its printed size equals the original size times scaleFactor. Returns
    ''' Nothing on any failure.
    ''' </summary>
    Private Function ResizeImageForPrint(ByRef img As Bitmap, ByVal scaleFactor As Double, ByVal dpiX As Single, ByVal dpiY As Single) As Bitmap
        Try


            Dim newImg As New Bitmap(CInt(img.Width * scaleFactor * dpiX / 100), CInt(img.Height * scaleFactor * dpiY / 100))

            Using g As Graphics = Graphics.FromImage(newImg)

                g.DrawImage(img, 0, 0, newImg.Width, newImg.Height)
            End Using

            Return newImg
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Stretches the image onto a new nX by nY bitmap with the page unit set to millimetres;
    ''' returns Nothing on any failure.
    ''' </summary>
    Private Function ResizeExactImageForPrint(ByRef img As Bitmap, ByVal nX As Integer, ByVal nY As Integer) As Bitmap
        Try

            Dim newImg As New Bitmap(nX, nY)

            Using g As Graphics = Graphics.FromImage(newImg)
                g.PageUnit = GraphicsUnit.Millimeter
                g.DrawImage(img, 0, 0, newImg.Width, newImg.Height)
            End Using

            Return newImg
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function

End Class
