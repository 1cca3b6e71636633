<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test a fresh, empty ApplicationData folder (Mono reads XDG_CONFIG_HOME) and runs
''' the program's own start-up in it.
''' </summary>
Public Module TestHelpers

    ''' <summary>
    ''' Presses the left button on a control and moves the mouse by dx, dy in two steps.
    ''' </summary>
    Public Sub DragBy(target As Control, dx As Integer, dy As Integer)
        Cursor.Position = New Point(500, 500)
        Raise(target, "MouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        For Each part As Integer In {1, 2}
            Cursor.Position = New Point(500 + dx * part \ 2, 500 + dy * part \ 2)
            Raise(target, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, 5, 5, 0))
        Next
    End Sub

    ''' <summary>
    ''' Types a file name into the open file dialog, as an answer to AnswerDialogs; its Open button
    ''' is then clicked.
    ''' </summary>
    Public Function FileName(file As String) As String
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().Last(Function(w) w.Modal)
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        Return "Open"
    End Function

    Public Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "fsm-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Runs a form's own Private Click handler, as a click on that button does.
    ''' </summary>
    Public Sub Click(form As Form, handler As String)
        form.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {form, EventArgs.Empty})
    End Sub

    Public Function StartInTempAppData() As String
        Dim home As String = NewTempFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", home)
        StripManager.StartUp()
        Return home
    End Function

    ''' <summary>
    ''' Writes a w x h PNG of one colour and returns its path.
    ''' </summary>
    Public Function NewImage(folder As String, name As String, w As Integer, h As Integer, colour As Color) As String
        Dim file As String = Path.Combine(folder, name)
        Using bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(colour)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Raises a control's event the way Windows Forms does, through its protected On[Event].
    ''' </summary>
    Public Sub Raise(c As Control, eventName As String, e As EventArgs)
        GetType(Control).GetMethod("On" & eventName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                   Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Function Bay(board As frmManager, tag As String) As myStripHolder
        Return board.Controls.OfType(Of myStripHolder)().Single(Function(h) h.Tag = tag)
    End Function

    Public Function CallSigns(holder As myStripHolder) As String()
        Return holder.Controls.OfType(Of myFlightStrip)().Select(Function(s) s.CallSign).ToArray()
    End Function

    ''' <summary>
    ''' Closes the board and the start window it brings back.
    ''' </summary>
    Public Sub CloseBoard(board As frmManager)
        board.Close()
        Application.OpenForms.OfType(Of frmStart)().ToList().ForEach(Sub(f) f.Dispose())
    End Sub

    Public Function RadioNamed(panel As Control, text As String) As RadioButton
        Return panel.Controls.OfType(Of RadioButton)().First(Function(b) b.Text = text)
    End Function

    Public Function RightClick(x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Right, 1, x, y, 0)
    End Function

    ''' <summary>
    ''' Drops a file on a control, as Explorer does: a file list in the FileDrop format.
    ''' </summary>
    Public Sub DropFile(target As Control, file As String)
        Raise(target, "DragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {file}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>
    ''' Answers, in turn, the modal dialogs that the next handler opens (InputBox, MessageBox, the colour
    ''' dialog): a String is typed into the dialog's text box and OK is clicked; "!Caption"
    ''' clicks that button instead; a Sub runs first (e.g. sets the colour) and OK is clicked, or
    ''' the button that a Function returns.
    ''' </summary>
    Public Sub AnswerDialogs(ParamArray answers() As Object)
        Dim pending As New Queue(Of Object)(answers)
        Dim done As New HashSet(Of Form)
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(
                    Function(f) f.Modal AndAlso Not done.Contains(f) AndAlso f.GetType().Assembly IsNot GetType(StripManager).Assembly)
                If dialog Is Nothing Then Exit Sub
                done.Add(dialog)
                Dim answer As Object = pending.Dequeue()
                If pending.Count = 0 Then ticker.Dispose()
                Dim caption As String = "OK"
                If TypeOf answer Is [Delegate] Then
                    caption = If(CType(answer, [Delegate]).DynamicInvoke(), caption)
                ElseIf CStr(answer).StartsWith("!") Then
                    caption = CStr(answer).Substring(1)
                Else
                    dialog.Controls.OfType(Of TextBox)().Single().Text = CStr(answer)
                End If
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
            End Sub
        ticker.Start()
    End Sub

End Module

''' <summary>
''' A test of the print window, which needs a printer set up (.ci/run sets up CUPS's PDF printer);
''' skipped where there is none. No test prints on paper.
''' </summary>
Public Class PrinterFactAttribute
    Inherits FactAttribute
    Public Sub New()
        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then Skip = "no printer is set up"
    End Sub
End Class
