' Declares the designer half of a partial Windows Forms class: the WithEvents controls (menu
' items, custom buttons, a list view and its columns) plus private state for holders, bays,
' strips, timers, connection and auto-behaviour flags, and drag cursors. The constructor calls the
' base form constructor, then InitializeComponent. Dispose releases the components container
' before the base form's own cleanup runs, and does so only when disposing explicitly.
Imports System.Resources
Imports System.Threading
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmManager
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause naming them stays attached
    ''' when a new control instance is assigned to the field. VB unhooks the old instance and hooks
    ''' the new one automatically.
    ''' </summary>
    Friend WithEvents mnuIvAcAutoAddOnInOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChkIvAc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCtrlMinimize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlClose As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlMaximize As FlightStripManager.myControlButton
    Friend WithEvents btnIvAcES As FlightStripManager.myControlButton
    Friend WithEvents mnuRefreshStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuChkES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvwLines As System.Windows.Forms.ListView
    Friend WithEvents Ora As System.Windows.Forms.ColumnHeader
    Friend WithEvents Testo As System.Windows.Forms.ColumnHeader
    Friend WithEvents mnuRefreshData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuADDSTRIP_Typed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuADDSTRIP_Generic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeparatorEmpty As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeparatorAdd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSeparatorStrip As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTransformStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConnectMacroIvAc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToBeRemoved As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrinted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectIvAcInstance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectEuroScopeInstance As System.Windows.Forms.ToolStripMenuItem

    Const nBorderHighlightStripH As Int32 = 2

    Private infoIcon As NotifyIcon
    Private sManagerName As String
    Private nrHolders As Int32
    Private sStripsLayout As String

    Private nrHoldersSpacing As Int32
    Private nrStripSpacing As Int32
    Private nrHolderOpacity As Int32
    Private nrLblHeight As Int32
    Private lblBayBackColor As Color
    Private lblBayForeColor As Color
    Private lblBayFont As Font

    Private Airlines() As String

    Private myTimer As System.Windows.Forms.Timer
    Private TmrAutoRemove As System.Windows.Forms.Timer

    Private nrMacroIvAcPort As Integer


    Private nrPercent As Int32

    ''' <summary>
    ''' In VB the number in a declaration like (100) is the upper bound, not the count. These arrays
    ''' therefore hold 101 slots, indexed 0 to 100. BaysPerHolders(10) holds 11 slots.
    ''' </summary>
    Private BayLabels(100) As String
    Private BayMaxStrips(100) As Int32
    Private BayLabelsFont(100) As String
    Private BayLabelsForeColor(100) As Int32
    Private BayLabelsBackColor(100) As Int32
    Private BaysPerHolders(10) As Int32

    Private dragInitiator As myFlightStrip
    ''' <summary>
    ''' An ArrayList stores items as Object, so entries read back from these lists must be cast
    ''' before their members can be used.
    ''' </summary>
    Private ayAllStrips As ArrayList
    Private ayRemovedStrips As ArrayList

    Private sDownloadedContent As String = ""
    Private MouseIsDown As Boolean = False
    Private LastAutoSelectedStrip As String = ""

    Private chkIvAc As Boolean = False
    Private chkIvAcRemote As Boolean = True
    Private chkEuroScope As Boolean = False

    Private chkAutoSelect As Boolean = False
    Private chkAutoShow As Boolean = False
    Private chkAutoAddOnSelect As Boolean = False
    Private chkIvACAutoAddInOut As Boolean = False
    Private chkAutoRemove As Boolean = False
    Private chkMagnify As Boolean = False

    Private txtMacroIvAcServerName As String
    Private txtMacroIvAcAddress As String
    Private MagnifyOpacity As Integer = 70
    Private MagnifySize As Integer = 50

    Private nrIVAOautoaddInOut As Int32 = 20
    Private nrAutoRemove As Int32 = 600
    Private nrAutoSelect As Int32 = 1000
    Private nrIvAcDelay As Int32 = 100

    ''' <summary>
    ''' These fields are typed String but initialised with the integer -1. That assignment compiles
    ''' only with Option Strict Off, where the value is converted implicitly and each field starts
    ''' as the text "-1".
    ''' </summary>
    Private nBayInbound As String = -1
    Private nBayOutbound As String = -1
    Private nBayOther As String = -1

    Private nStripsIn As String = -1
    Private nStripsOut As String = -1
    Private nStripsOther As String = -1

    Private myTimerStatus As Boolean = False

    Private xFlpInbound As String
    Private xFlpOutbound As String
    Private xFlpOther As String
    Private StartUpTime As Date
    Private xSourceFlp As FlowLayoutPanel

    Public IvAc As InterfaceIvAc
    Public ES As InterfaceEuroScope

    ''' <summary>
    ''' Field initialisers like this one run after MyBase.New returns and before
    ''' InitializeComponent. The worker list therefore already exists when the constructor body
    ''' starts.
    ''' </summary>
    Private m_WorkerList As New List(Of BackgroundWorker)

    Private moveCursor As Cursor
    Private nodropCursor As Cursor
    Private copyCursor As Cursor

    ''' <summary>
    ''' The background image starts as Nothing, so code that reads it must allow for no image having
    ''' been assigned.
    ''' </summary>
    Private lvwBackground As Image = Nothing
    Private hiddenFlp As myStripHolder

    Private StartPoint As System.Drawing.Point
    Private U As Integer
    Private N As Integer
    Private Point As System.Drawing.Point

    Public Sub New()

        ' MyBase.New must come first so the Form base is built before this class's field
        ' initialisers and control setup run.
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees that MyBase.Dispose still runs even if disposing the components
        ' container throws.
        Try
            ' disposing is True only on an explicit Dispose call, not during finalization, so the
            ' managed components are released only on that path. The IsNot Nothing check covers
            ' the case where the container was never assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
