' Program-wide shared state and helper routines for the strip manager. StartUp builds the
' application-data folder tree under the user's roaming AppData, creates any missing folders,
' opens the INI configuration, unpacks first-run content and trims old logs. It must run before
' Logfile, CleanUpLog or any code that reads iniConfig or the folder paths, because those stay
' unset until then. The public fields (strip sizes, bay and strip indices, paths, data source) are
' read and written by the rest of the program. The remaining routines are independent helpers for
' file names, window geometry kept in INI files, image scaling and averaging, word wrapping and
' font strings, plus a small item class for combo boxes.
Imports Ionic.Zip
Imports System.IO
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Module StripManager


    ''' <summary>
    ''' Win32 call that frees an icon handle, such as one returned by Bitmap.GetHicon, which the
    ''' garbage collector does not release.
    ''' </summary>
    Public Declare Auto Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Integer


    Public sApplicationName As String
    Public StdW As Integer
    'Standard widh
    Public StdH As Integer
    'Standard Height
    Public xColNums As Integer
    Public xGapW As Integer
    'Gap Width
    Public xGapH As Integer
    'Gap above strip
    Public xTextH As Integer
    'text height property
    Public xTotalGapH As Integer
    'Gap Height

    Public sStripsDir As String
    ' Current Strips Images

    Public nBayCnt As Integer
    ' total number of bays
    Public nCurrentBay As Integer
    ' current strip bay number
    Public OldBay As Integer
    ' previuos bay number
    Public OldStrip As Integer
    ' previuos strip number
    Public nCurrentStrip As Integer
    ' current strip numbrer
    Public nCurrentEditingStrip As Integer 'if edit = true this variable is the strip index number in vector

    Public maxImageWidth As Single
    Public maxImageHeight As Single
    ''' <summary>
    ''' Smallest allowed image size, in pixels.
    ''' </summary>
    Public Const minImageWidth As Integer = 16
    Public Const minImageheight As Integer = 16
    ''' <summary>
    ''' Pixel size of one strip, set by SetStripSize from the first strip image scaled by a
    ''' percentage, or 100 by 30 when there is none.
    ''' </summary>
    Public stripH As Integer
    Public stripW As Integer

    Public CurrentOnlineNetwork As OnlineNetworkInterface

    Public sMainFunction As String

    Public sManagerConfigIni As String

    Public nManagerDataSource As StripDataSource
    'Source data from VATSIM or IVAO
    Public ApplicationConfigFilename As String

    Public bReloadAptList As Boolean

    'IV ac handle
    Public handleIvAc As Long

    Public KeyTrigger As Long

    Public gsCurrentSession As String = ""
    Public gsSessionName As String
    Public sSessionPath As String
    Public sStripsSourcePath As String
    Public NetworkWhazzupfile As String

    Public sImageFormat As String
    Public imgFmt As ImageFormat


    Public iniConfig As Org.Mentalis.Files.IniReader
    Public FontConverter As TypeConverter

    ' Set only for the IVAO and VATSIM sources; the other file source parses with none.
    Public sRatings As String = ""


    Public Processing As Boolean
    Public clearedFL As String

    Public sAppDataFolder As String

    Public sSessionsFolder As String
    Public sTemplateFolder As String
    Public sLogFolder As String
    Public sImgFolder As String

    Public sRunningDataFolder As String

    Public sStripTemplateFolder As String
    'Active Strip Layout

    Public sLayoutTemplateFolder As String
    'Active Windows Layout Working folder

    Public sProgramFolder As String
    'program folder

    Public sWhazzupFile As String


    Public bGDebug As Boolean

    ''' <summary>
    ''' Numbering starts at 1, so the members run from 1 to 8 (FileVATSIM is 7) and a field left at
    ''' 0 matches no member.
    ''' </summary>
    Public Enum StripDataSource

        SourceNONE = 1
        SourceIVAO
        LinkIVAO
        FileIVAO
        SourceVATSIM
        LinkVATSIM
        FileVATSIM
        SourceOTHER

    End Enum


    Public Sub StartUp()

        sProgramFolder = My.Application.Info.DirectoryPath
        sApplicationName = My.Application.Info.Title
        ' Strips and images are saved as PNG.
        sImageFormat = "png"
        imgFmt = ImageFormat.Png

        'Set default AppData Folder
        sAppDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & System.IO.Path.DirectorySeparatorChar & "FlightStripManager"

        ' Runtime data (sessions and logs) goes under Data, while templates for strips, layouts
        ' and object images go under Template.
        sRunningDataFolder = sAppDataFolder & System.IO.Path.DirectorySeparatorChar & "Data"


        sSessionsFolder = sRunningDataFolder & System.IO.Path.DirectorySeparatorChar & "Sessions"
        sLogFolder = sRunningDataFolder & System.IO.Path.DirectorySeparatorChar & "log"

        sTemplateFolder = sAppDataFolder & System.IO.Path.DirectorySeparatorChar & "Template"
        sStripTemplateFolder = sTemplateFolder & System.IO.Path.DirectorySeparatorChar & "Strips"
        sLayoutTemplateFolder = sTemplateFolder & System.IO.Path.DirectorySeparatorChar & "Layouts"
        sImgFolder = sTemplateFolder & System.IO.Path.DirectorySeparatorChar & "objects"

        ApplicationConfigFilename = sAppDataFolder & System.IO.Path.DirectorySeparatorChar & "Config.INI"

        ' Directory.CreateDirectory also creates missing parents, so each check only skips work
        ' for folders that already exist.
        If Not System.IO.Directory.Exists(sAppDataFolder) Then
            System.IO.Directory.CreateDirectory(sAppDataFolder)
        End If
        If Not System.IO.Directory.Exists(sRunningDataFolder) Then
            System.IO.Directory.CreateDirectory(sRunningDataFolder)
        End If
        If Not System.IO.Directory.Exists(sSessionsFolder) Then
            System.IO.Directory.CreateDirectory(sSessionsFolder)
        End If
        If Not System.IO.Directory.Exists(sLogFolder) Then
            System.IO.Directory.CreateDirectory(sLogFolder)
        End If
        If Not System.IO.Directory.Exists(sTemplateFolder) Then
            System.IO.Directory.CreateDirectory(sTemplateFolder)
        End If
        If Not System.IO.Directory.Exists(sStripTemplateFolder) Then
            System.IO.Directory.CreateDirectory(sStripTemplateFolder)
        End If
        If Not System.IO.Directory.Exists(sLayoutTemplateFolder) Then
            System.IO.Directory.CreateDirectory(sLayoutTemplateFolder)
        End If


        If Not System.IO.Directory.Exists(sImgFolder) Then
            System.IO.Directory.CreateDirectory(sImgFolder)
        End If
        ' The reader must exist before CheckLogs, which reads the log limit from it.
        iniConfig = New Org.Mentalis.Files.IniReader(ApplicationConfigFilename)
        FontConverter = TypeDescriptor.GetConverter(GetType(Font))

        ' First-run content is unpacked before log cleanup, so it can place files into the folders
        ' just created.
        Check1stTimeRun()
        CheckLogs()
    End Sub
    ''' <summary>
    ''' FileInfo.Exists is False for a folder, so a directory path returns False here; FolderExists
    ''' is the counterpart for folders.
    ''' </summary>
    Function FileExists(ByVal FileFullPath As String) As Boolean
        Dim StripFile As System.IO.FileInfo
        StripFile = New FileInfo(FileFullPath)
        Return StripFile.Exists
    End Function
    Function FolderExists(ByVal FolderPath As String) As Boolean
        Dim myFolder As System.IO.DirectoryInfo
        myFolder = New DirectoryInfo(FolderPath)
        Return myFolder.Exists
    End Function
    ''' <summary>
    ''' Names are kept upper-cased (strip types, sets, symbols), so a path built from them is
    ''' matched to the file or folder on disk without regard to case. A path that exists, or has no
    ''' match, comes back as given.
    ''' </summary>
    Function NameOnDisk(ByVal sPath As String) As String
        If File.Exists(sPath) Or Directory.Exists(sPath) Then Return sPath
        Dim sParent As String = Path.GetDirectoryName(sPath)
        If String.IsNullOrEmpty(sParent) Then Return sPath
        ' Resolving the parent first fixes the case level by level. For example,
        ' "...\Sets\ABC\X.PNG" with disk entries "sets", "abc" and "x.png" becomes
        ' "...\sets\abc\x.png". The recursion stops at the root, where GetDirectoryName gives
        ' Nothing.
        sParent = NameOnDisk(sParent)
        If Directory.Exists(sParent) Then
            For Each sEntry As String In Directory.GetFileSystemEntries(sParent)
                If String.Equals(Path.GetFileName(sEntry), Path.GetFileName(sPath), StringComparison.OrdinalIgnoreCase) Then Return sEntry
            Next
        End If
        ' When no entry matches, the parent keeps its on-disk spelling and the last name is kept
        ' as given, so the path can still be used to create a new file.
        Return Path.Combine(sParent, Path.GetFileName(sPath))
    End Function
    ''' <summary>
    ''' A marker file, 1stTime.dat, in the AppData folder shows that the bundled 1stTime.zip has
    ''' already been unpacked. Without the zip nothing happens and no marker is written, so the
    ''' check runs again at the next start.
    ''' </summary>
    Private Sub Check1stTimeRun()
        Dim zipfilemain As String
        Dim zipfiledestination As String
        zipfilemain = sProgramFolder & System.IO.Path.DirectorySeparatorChar & "1stTime.zip"
        zipfiledestination = sAppDataFolder & System.IO.Path.DirectorySeparatorChar
        If System.IO.File.Exists(zipfiledestination & "1stTime.dat") Then
        Else
            If Not System.IO.File.Exists(zipfilemain) Then
                Exit Sub
            End If

            Using zip1 As ZipFile = ZipFile.Read(zipfilemain)
                Dim e As ZipEntry
                For Each e In zip1
                    ' Existing files in AppData are overwritten by the zip's copies.
                    e.Extract(zipfiledestination, ExtractExistingFileAction.OverwriteSilently)
                Next
            End Using

            ' The marker is copied only after every entry has been extracted, so a failure during
            ' extraction leaves no marker and extraction is retried at the next start.
            System.IO.File.Copy(zipfilemain, zipfiledestination & "1stTime.dat")

        End If
    End Sub

    Private Sub CheckLogs()

        Dim iMaxLogs As Integer
        ' The limit comes from key MaxLogfile in section Default, defaulting to 30 log files.
        iMaxLogs = iniConfig.ReadInteger("Default", "MaxLogfile", 30)
        CleanUpLog(iMaxLogs)

    End Sub
    ''' <summary>
    ''' Appends one line to a per-day file named by the current date as yyyyMMdd.LOG. Each line
    ''' starts with the executable name and the time, for example "App 14:05:09 message".
    ''' </summary>
    Public Sub Logfile(ByVal Messaggio As String)
        Dim sLogFile As String
        Dim sLogPath As String

        sLogPath = sLogFolder
        ' genera il nome del file
        If Not FolderExists(sLogPath) Then
            System.IO.Directory.CreateDirectory(sLogPath)
        End If
        sLogFile = sLogPath & System.IO.Path.DirectorySeparatorChar & Format(Now, "yyyyMMdd") & ".LOG"

        ' The colons are escaped so they appear literally, instead of being replaced by the
        ' culture's time separator.
        System.IO.File.AppendAllText(sLogFile, System.IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) + " " + Format(Now, "HH\:mm\:ss") + " " + Messaggio + Environment.NewLine)
    End Sub
    ''' <summary>
    ''' Keeps only the newest maxLogs log files. Names in yyyyMMdd form sort alphabetically in date
    ''' order, so after sorting the oldest files come first.
    ''' </summary>
    Public Sub CleanUpLog(ByVal maxLogs As Integer)
        Dim sLogFile As String
        Dim sLogPath As String

        sLogPath = sLogFolder
        If Not FolderExists(sLogPath) Then
            System.IO.Directory.CreateDirectory(sLogPath)
        End If
        Dim anArray As String()
        anArray = Directory.GetFiles(sLogPath, "*.LOG")

        ' Sort the array of string using the default comparer. 
        Array.Sort(Of String)(anArray)

        sLogFile = "" & sLogPath & System.IO.Path.DirectorySeparatorChar & Format(Now, "yyyyMMdd") & ".LOG"
        Dim I As Long
        For I = 0 To UBound(anArray, 1) - maxLogs
            System.IO.File.AppendAllText(sLogFile, Format(Now, "HH\:mm\:ss") + " remove log " _
                                        & System.IO.Path.GetFileName(anArray(I)) + Environment.NewLine)
            System.IO.File.Delete(anArray(I))
        Next

    End Sub

    ''' <summary>
    ''' Path methods that throw on a malformed path turn that into False, and each part is then
    ''' checked against its own set of invalid characters.
    ''' </summary>
    Function FilenameIsOK(ByVal fileNameAndPath As String) As Boolean
        ' get the filename
        Dim fileName As String
        Try
            fileName = Path.GetFileName(fileNameAndPath)
        Catch ex As Exception
            Return False
        End Try
        Dim pathName As String
        pathName = ""
        Try
            pathName = Path.GetDirectoryName(fileNameAndPath)
        Catch ex As Exception
            Return False
        End Try

        If pathName Is Nothing Then : pathName = "" : End If
        ' Only a wholly empty value fails here. A folder-only value such as "C:\Logs\" has an
        ' empty file name but a non-empty path, so it passes.
        If (fileName = "") And (pathName = "") Then
            Return False
        End If
        ' Test if file name contains any invalid chars
        For Each invalidChar As Char In Path.GetInvalidFileNameChars()
            If fileName.Contains(invalidChar) Then
                Return False
            End If
        Next
        ' Test if path name contains any invalid chars
        For Each invalidChar As Char In Path.GetInvalidPathChars()
            If pathName.Contains(invalidChar) Then
                Return False
            End If
        Next
        Return True ' file name and path both seem to be OK
    End Function

    ''' <summary>
    ''' Checks against file-name characters only, so any directory separator makes this False;
    ''' Nothing gives False and an empty string gives True.
    ''' </summary>
    Public Function IsValidFileName(ByVal name As String) As Boolean
        If name Is Nothing Then
            Return False
        End If

        For Each badChar As Char In Path.GetInvalidFileNameChars()

            ' Debug.Print only runs in debug builds.
            Debug.Print(badChar)

            If InStr(name, badChar) > 0 Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' app_name is the INI file path given to the reader, and values go to section
    ''' "Geometry.&lt;frm_name&gt;". On Error Resume Next lets a failed write skip ahead to the next
    ''' one. For a maximized or minimized form, RestoreBounds is stored so the normal size comes
    ''' back later.
    ''' </summary>
    Sub SavePosition(ByVal frm As Form, ByVal app_name As String, ByVal frm_name As String)
        On Error Resume Next
        Dim ini As Org.Mentalis.Files.IniReader

        ini = New Org.Mentalis.Files.IniReader(app_name)
        ini.Write("Geometry." & frm_name, "WindowState", CInt(frm.WindowState))
        If frm.WindowState = FormWindowState.Normal Then
            ' If the window is normal, save its geometry.
            ini.Write("Geometry." & frm_name, "Left", frm.Left)
            ini.Write("Geometry." & frm_name, "Top", frm.Top)
            ini.Write("Geometry." & frm_name, "Width", frm.Width)
            ini.Write("Geometry." & frm_name, "Height", frm.Height)
        Else
            ' Save the restore bounds.
            ini.Write("Geometry." & frm_name, "Left", frm.RestoreBounds.Left)
            ini.Write("Geometry." & frm_name, "Top", frm.RestoreBounds.Top)
            ini.Write("Geometry." & frm_name, "Width", frm.RestoreBounds.Width)
            ini.Write("Geometry." & frm_name, "Height", frm.RestoreBounds.Height)
        End If
        ini = Nothing
    End Sub
    ''' <summary>
    ''' Each value defaults to the form's current RestoreBounds, so missing keys leave the form
    ''' where it is. Size is applied only when bSize is True. WindowState is set last, so the bounds
    ''' are applied to the normal window first.
    ''' </summary>
    Sub RestorePosition(ByVal frm As Form, ByVal app_name As String, ByVal frm_name As String, Optional ByVal bSize As Boolean = False)
        On Error Resume Next
        Dim ini As Org.Mentalis.Files.IniReader
        ini = New Org.Mentalis.Files.IniReader(app_name)
        ' Set the bounds.
        If bSize Then
            frm.SetBounds(ini.ReadInteger("Geometry." & frm_name, "Left", frm.RestoreBounds.Left), _
            ini.ReadInteger("Geometry." & frm_name, "Top", frm.RestoreBounds.Top), _
            ini.ReadInteger("Geometry." & frm_name, "Width", frm.RestoreBounds.Width), _
            ini.ReadInteger("Geometry." & frm_name, "Height", frm.RestoreBounds.Height))
        Else
            ' Set the location.
            frm.Location = New Point( _
            ini.ReadInteger("Geometry." & frm_name, "Left", frm.RestoreBounds.Left), _
            ini.ReadInteger("Geometry." & frm_name, "Top", frm.RestoreBounds.Top))
        End If
        ' Restore the window state.
        frm.WindowState = CType(ini.ReadInteger("Geometry." & frm_name, "WindowState", CInt(frm.WindowState)), FormWindowState)
    End Sub


    ''' <summary>
    ''' With preserveAspectRatio, the smaller of the two scale factors is used (heightRatio holds
    ''' whichever it is), so the result fits inside size. For example, 200x100 into 50x50 gives
    ''' factors 0.25 and 0.5, so 0.25 is used and the result is 50x25. The source image is left
    ''' untouched and the caller owns the new bitmap.
    ''' </summary>
    Public Function ResizeImage(ByVal image As Image, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Int32
        Dim newHeight As Int32

        If preserveAspectRatio Then
            Dim originalWidth As Int32 = image.Width
            Dim originalHeight As Int32 = image.Height
            Dim heightRatio As Single
            Dim percentHeight As Single
            Dim percentWidth As Single

            percentWidth = CSng(size.Width) / CSng(originalWidth)
            percentHeight = CSng(size.Height) / CSng(originalHeight)
            If percentHeight < percentWidth Then
                heightRatio = percentHeight
            Else
                heightRatio = percentWidth
            End If
            newWidth = CInt(originalWidth * heightRatio)
            newHeight = CInt(originalHeight * heightRatio)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        ' A computed width or height of 0 makes the Bitmap constructor throw.
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using graphicsHandle As Graphics = Graphics.FromImage(newImage)
            graphicsHandle.InterpolationMode = InterpolationMode.HighQualityBicubic
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using

        Return newImage
    End Function

    ''' <summary>
    ''' Finds the encoder by an exact, case-sensitive MIME type such as "image/png", or returns
    ''' Nothing. The result suits Image.Save overloads that take a codec.
    ''' </summary>
    Public Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo

        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j

        Return Nothing
    End Function
    Public Function GetStripType(ByVal sSource As String) As String
        Dim Splitter() As String


        Dim StripFile As String
        ' Drops the last four characters, assuming a dot and a three-letter extension. "strip.png"
        ' maps to "strip.INI", the name myFlightStrip gives a strip's own settings. A source shorter
        ' than four characters throws.
        StripFile = sSource.Substring(0, sSource.Length - 4) & ".INI"
        If FileExists(StripFile) Then
            Dim contents As String = System.IO.File.ReadAllText(StripFile)
            ' Splitting on CR and LF separately puts an empty entry between lines, but element 0
            ' is still the first line. A first line "#dep" gives "DEP".
            Splitter = contents.Split(vbCrLf.ToCharArray)
            Return Splitter(0).Replace("#", "").ToUpper
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Breaks text into lines at the last space within each window of maxLineLength characters. For
    ''' "ab cd ef" with 4, the first space at or before index 4 is at 2, giving "ab"; the next is at
    ''' 5, giving "cd"; the rest is "ef". Empty text yields one empty line.
    ''' </summary>
    Public Function WordWrap(ByVal text As String, ByVal maxLineLength As Integer) As List(Of String)
        Dim list = New List(Of String)()
        Dim currentIndex = 0


        Do
            Dim nextIndex As Integer
            If currentIndex + maxLineLength > text.Length Then
                nextIndex = text.Length
            Else
                nextIndex = text.LastIndexOf(" ", Math.Min(text.Length - 1, currentIndex + maxLineLength)) + 1
            End If
            ' When there is no space to break at, the line is cut hard at maxLineLength
            ' characters.
            If nextIndex <= currentIndex Then
                nextIndex = Math.Min(currentIndex + maxLineLength, text.Length)
            End If
            list.Add(text.Substring(currentIndex, nextIndex - currentIndex).Trim(New [Char]() {" "c}))
            currentIndex = nextIndex
        Loop While currentIndex < text.Length

        Return list
    End Function
    ''' <summary>
    ''' Collects whole words from the end until the text is at least maxLineLength long, so the
    ''' result can run longer than the limit. For "one two three", a limit of 6 gives "three"
    ''' (exactly 6 with its space), while 7 gives "two three". A single word is returned whole.
    ''' </summary>
    Public Function GetEndOfString(ByVal text As String, ByVal maxLineLength As Integer) As String
        Dim i As Integer
        Dim words As String()
        words = text.Split(New [Char]() {" "c})
        Dim list As String

        list = ""
        If words.Count = 1 Then
            Return words(0)

        End If
        i = words.Count - 1
        Do While list.Length < maxLineLength
            list = words(i) & " " & list
            i = i - 1
            If i < 0 Then
                Exit Do
            End If
        Loop
        list = list.Trim
        Return list
    End Function


    ''' <summary>
    ''' xHandle must be the handle of a Form in this process, because Control.FromHandle only finds
    ''' controls owned by this process.
    ''' </summary>
    Public Sub MakeTopMost(ByVal xHandle As IntPtr, ByVal TopMost As Boolean)
        ' The form's own TopMost places it above or out of the topmost band; only the z-order
        ' changes.
        CType(Control.FromHandle(xHandle), Form).TopMost = TopMost
    End Sub

    ''' <summary>
    ''' The parameter hides the module field of the same name. The size is taken from the first
    ''' image returned by GetFiles. For example, 400x60 at 50 percent gives 200x30, and the Double
    ''' result is rounded when stored into the Integer fields.
    ''' </summary>
    Public Sub SetStripSize(ByVal sStripsSourcePath As String, ByVal nPercent As Integer)
        Dim stripFiles() As String
        stripFiles = Directory.GetFiles(sStripsSourcePath, "*." & sImageFormat)
        If stripFiles.Count > 0 Then
            Dim ImageSizePicture As PictureBox
            Dim sStripFile As String
            sStripFile = stripFiles(0)
            ImageSizePicture = New PictureBox
            With ImageSizePicture
                .Image = New Bitmap(sStripFile)
                stripW = (.Image.Width * (nPercent / 100))
                stripH = (.Image.Height * (nPercent / 100))
            End With
            ImageSizePicture = Nothing
        Else
            ' With no strip images, this default size is used.
            stripH = 30
            stripW = 100
        End If
    End Sub

    ''' <summary>
    ''' The invariant culture makes the string read back the same way through StringToFont on any
    ''' locale.
    ''' </summary>
    Public Function FontToString(ByVal font As Font) As String
        Dim str As String
        Dim t As TypeConverter = TypeDescriptor.GetConverter(GetType(Font))
        str = t.ConvertToInvariantString(font)
        t = Nothing
        Return str
    End Function

    Public Function StringToFont(ByVal str As String) As Font

        Dim f As Font
        Try
            Dim t As TypeConverter = TypeDescriptor.GetConverter(GetType(Font))
            f = CType(t.ConvertFromInvariantString(str), Font)
            t = Nothing
        Catch ex As Exception
            ' Any string the converter cannot parse gives Tahoma at 10 points.
            f = New Font("Tahoma", 10)
        End Try
        Return f
    End Function

    ''' <summary>
    ''' Meant to be called from a Paint handler. It draws a black border and clips the control to a
    ''' rounded rectangle. Each corner arc sits in a radius-by-radius box, so it has a true radius
    ''' of radius/2; the default 8 gives 4-pixel corners.
    ''' </summary>
    Public Sub MakeRound(ByVal vObject As Control, ByVal e As System.Windows.Forms.PaintEventArgs, Optional ByVal radius As Integer = 8)
        Dim path As New Drawing2D.GraphicsPath
        path.AddArc(New Rectangle(0, 0, radius, radius), 180, 90)
        path.AddArc(New Rectangle(vObject.Width - radius, 0, radius, radius), _
        -90, 90)
        path.AddArc(New Rectangle(vObject.Width - radius, _
        vObject.Height - radius, radius, radius), 0, 90)
        path.AddArc(New Rectangle(0, vObject.Height - radius, radius, radius), 90, 90)
        path.CloseFigure()
        e.Graphics.DrawPath(New Pen(Color.Black, 2), path)
        vObject.Region = New Region(path)
    End Sub

    ''' <summary>
    ''' Averages R, G and B over every pixel with integer division, and ignores alpha, so the result
    ''' is opaque. For example, two pixels with red 10 and 11 give a red of 21\2 = 10.
    ''' </summary>
    Public Function getAverageColor(ByVal bmp As Bitmap) As Color
        Dim totR As Integer = 0
        Dim totG As Integer = 0
        Dim totB As Integer = 0
        Dim x As Integer
        Dim y As Integer
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                Dim clr As Color = bmp.GetPixel(x, y)
                totR += clr.R
                totG += clr.G
                totB += clr.B
            Next
        Next
        Dim count As Integer = bmp.Height * bmp.Width
        Return Color.FromArgb(totR \ count, totG \ count, _
                                 totB \ count)
    End Function

End Module
''' <summary>
''' Pairs display text with a hidden value string. Both can be changed after the item is
''' constructed.
''' </summary>
Public Class cboItems
    ' stores the string description to be displayed on the combo box.
    Dim StringDesc As String
    ' stores the corresponding value of the item on the combo box
    ' This is not visible to the user but is used to store the
    ' corresponding ID to the combo box string
    Dim ValueID As String

    Public Sub New(ByVal desc As String, ByVal value As String)
        StringDesc = desc
        ValueID = value
    End Sub

    Public Property Description() As String
        Get
            Return StringDesc
        End Get
        Set(ByVal Value As String)
            StringDesc = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return ValueID
        End Get
        Set(ByVal Value As String)
            ValueID = Value
        End Set
    End Property
End Class
