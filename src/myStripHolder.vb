''' <summary>
''' FlowLayoutPanel that holds flight strips and carries a linked label, label text, base directory
''' and a hidden flag for other code to read. OnDragOver refuses every drop when the panel is hidden
''' and already holds controls. Otherwise, a dragged myFlightStrip allows all effects, bitmap data
''' allows Move, and anything else allows none.
''' </summary>
Public Class myStripHolder
    Inherits FlowLayoutPanel

    Private _TopLabelText As String
    Private _Hidden As Boolean
    Private _BaseDir As String
    Private _HolderLabel As Control
    Public Property Hidden() As Boolean
        Get
            Return _Hidden
        End Get
        Set(ByVal value As Boolean)
            _Hidden = value
        End Set
    End Property
    Public Property HolderLabel() As Control
        Get
            Return _HolderLabel
        End Get
        Set(ByVal value As Control)
            _HolderLabel = value
        End Set
    End Property
    Public Property LabelText() As String
        Get
            Return _TopLabelText
        End Get
        Set(ByVal value As String)
            _TopLabelText = value
        End Set
    End Property
    Public Property BaseDir() As String
        Get
            Return _BaseDir
        End Get
        Set(ByVal value As String)
            _BaseDir = value
        End Set
    End Property

    Protected Overrides Sub OnDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        ' A hidden holder with no controls still accepts drops. MyBase.OnDragOver runs only on the
        ' accepting branch, so DragOver handlers are not raised for a refused holder.
        If Controls.Count > 0 And _Hidden Then
            e.Effect = DragDropEffects.None
        Else
            If Not (e.Data.GetData(GetType(myFlightStrip)) Is Nothing) Then
                e.Effect = DragDropEffects.All
            ElseIf Not (e.Data.GetData(DataFormats.Bitmap) Is Nothing) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
            MyBase.OnDragOver(e)
        End If
    End Sub
End Class
