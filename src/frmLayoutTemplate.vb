' Defines the designer half of a settings form. It declares the combo boxes, check boxes, numeric
' spinners, labels and buttons that make up the form, and the private state that goes with them:
' parallel per-bay arrays, per-holder counts, bay and strip selections kept as text, fonts and
' image lists. The constructor calls InitializeComponent, which must run before any of the control
' fields are used. Dispose releases the component container and then always hands off to the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLayoutTemplate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws. The container is disposed only when disposing is True, meaning an explicit
        ' Dispose call rather than finalization.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses. Friend
    ''' makes each control reachable from any code in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents cboInbound As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboOutbound As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkIvAcES As System.Windows.Forms.CheckBox
    Friend WithEvents cboStripsOther As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboOtherIO As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cboStripsOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cboStripsIn As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' These three window buttons are of the project's own myControlButton type rather than the
    ''' standard Button.
    ''' </summary>
    Friend WithEvents btnCtrlMinimize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlMaximize As FlightStripManager.myControlButton
    Friend WithEvents btnCtrlClose As FlightStripManager.myControlButton
    Friend WithEvents chkAutoShow As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSelect As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRemove As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoAddOnSelect As System.Windows.Forms.CheckBox
    Friend WithEvents chkIvACAutoAddInOut As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents nrAutoRemove As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrIVAOautoaddInOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents nrAutoSelect As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAutoAddInOut As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblAutoRemove As System.Windows.Forms.Label
    Friend WithEvents btnChangeStripDefaultFont As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblFont As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents btnChgFg As System.Windows.Forms.Button
    Friend WithEvents btnChgBg As System.Windows.Forms.Button
    Friend WithEvents lblRackExample As System.Windows.Forms.Label
    Friend WithEvents chkMagnify As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents pnlMagnifier As System.Windows.Forms.Panel
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents nrMagnifierOpacity As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents nrMagnifierSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMagnifySize As System.Windows.Forms.Label
    Friend WithEvents chkIvAcRemote As System.Windows.Forms.CheckBox

  ''' <summary>
  ''' These arrays are declared without bounds, so they stay Nothing until assigned. Reading Length
  ''' or indexing them before then throws.
  ''' </summary>
  Private aryManagers() As String
  Private aryStrips() As String

  ''' <summary>
  ''' This field is named Point, the same as its type. New Point starts it at (0, 0).
  ''' </summary>
  Private Point As Point = New Point

  Private nStep As Integer = 0

  Private U As Integer
  Private N As Integer

  Private thisFont As Font
  Private defFont As Font

  ''' <summary>
  ''' In VB the bound 100 is the highest index, so each of these five parallel arrays has 101 slots,
  ''' 0 through 100. One index refers to the same bay in all five arrays.
  ''' </summary>
  Private BayLabels(100) As String
  Private BayLabelsFont(100) As String
  Private BayLabelsForeColor(100) As Integer
  Private BayLabelsBackColor(100) As Integer
  Private BayMaxStrips(100) As Integer

  ''' <summary>
  ''' The bound 10 gives 11 slots, indices 0 through 10.
  ''' </summary>
  Private BaysPerHolders(10) As Integer

  ''' <summary>
  ''' These selections are stored as strings that start as "-1". Code that compares them or uses
  ''' them as numbers has to convert them first.
  ''' </summary>
  Private nBayInbound As String = "-1"
  Private nBayOutbound As String = "-1"
  Private nBayOther As String = "-1"
  Private nStripsIn As String = "-1"
  Private nStripsOut As String = "-1"
  Private nStripsOther As String = "-1"

  ''' <summary>
  ''' This starts as an empty string until a template name is assigned.
  ''' </summary>
  Private lastTemplate As String = ""

  ''' <summary>
  ''' Neither image list is created here, so both are Nothing until something assigns them.
  ''' </summary>
  Private iList As ImageList
  Private iListSmall As ImageList

  Public Sub New()
    InitializeComponent()
  End Sub

End Class
