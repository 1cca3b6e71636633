<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEditStrip
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls below exist only after InitializeComponent returns. Any code that touches them
    ''' must run after this call, not before it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally keeps the base Dispose running whatever happens while the components are
        ' released.
        Try
            ' disposing is False when the call comes from the finalizer; other managed objects may
            ' already be finalized then, so the container is touched only on an explicit Dispose.
            ' The Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still releases its handle and child controls
            ' even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuImgAttrCircle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImgAttrCheckmark As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImgAttrStrikeout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImgAttrDiagonal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImgAttrCross As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImgAttrRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRefreshData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrChecked As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrCircle As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrDiagonal As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrCross As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrRemoveStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDeleteStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIvAcClearToFIX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIvAcClearToFL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewIvAcWaypoint As System.Windows.Forms.ToolStripMenuItem

#Region "Variabili"
    Private knownColorsHashtable As Hashtable
    'Sfondo e colore testo
    Private StripBackColor As Color
    ''' <summary>
    ''' Color is a structure, so until assigned these hold Color.Empty rather than Nothing.
    ''' </summary>
    Private StripForeColor As Color

    Private iniManager As Org.Mentalis.Files.IniReader 'Manage Strip Settings
#Region "Controls Private Vars"
    'Font & Color to Use
    Private StripFont As Font
    Private StripDefaultFont As Font
    ''' <summary>
    ''' Also starts as Color.Empty until it is set.
    ''' </summary>
    Private StripDefaultColor As Color

    Private m_MouseIsDown As Boolean = False
    ''' <summary>
    ''' Nothing means no control is being dragged.
    ''' </summary>
    Private DragOggetto As Control = Nothing
    Private Dragged As Boolean = False
    Private nrStripOpacity As Integer 'Opacita' di default
    ''' <summary>
    ''' Created together with the form, so this list is never Nothing before the first drag.
    ''' </summary>
    Private _TypesOggettiDragging As New List(Of Type)
    Private LastPos As Point


    'Mouse pos cache
    Private clickPos As Point

    Private bEditing As Boolean 'True si e' in editing sul testo
    Private bInsertingNewText As Boolean 'True se si sta cominciando a scrivere un'aggiunta. 
    Private cboColor As myFontColorPickerCombo
    Private cboFont As myFontCombo
    Private cboFontSize As ComboBox
#End Region

    'Picture Box dove si sta buttando giu' la strip
    Private pbStrip As PictureBox
    'True se non fa vedere il menu' in trasparenza, a blocchi
    Private bCuttedForm As Boolean = True
    Private pbstripDelta As Integer
    'Selected Controls
    Private SelectedLabel As myDragLabel
    Private SelectedImage As myDragResizePictureBox

    'Se TRUE si può salvare la strip ... (viene messo a FALSE se non passa approvata la funzione che effettua le chiamate in automatico
    'Es: Aggiunta automatica dell'orario o del livello di volo
    Private bStripToSave As Boolean = False

    Private mapStrip As Bitmap
    Private ManagerStrip As myFlightStrip
    Private MouseIsDown As Boolean = False
    ''' <summary>
    ''' Assigning Nothing to a structure gives its default, so this starts as (0, 0). That is a real
    ''' coordinate, so it cannot tell "no point yet" apart from the top-left corner.
    ''' </summary>
    Private Point As Point = Nothing
    Private U As Integer
    Private N As Integer
    ''' <summary>
    ''' Starts as an empty string instead of Nothing.
    ''' </summary>
    Private _CurrentStrip As String = ""

#End Region

End Class
