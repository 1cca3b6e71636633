''' <summary>
''' Drop-down list of the named KnownColor values, each drawn as a colour swatch followed by its
''' name, with the chosen colour exposed as PickedColor. The constructor collects every non-system,
''' non-transparent name into m_colornames. Items stay empty until OrderByHSB is set, because only
''' its setter sorts that list and copies it into Items. Picking an item sets PickedColor, which
''' raises OnPickedColorChanged. Setting PickedColor in code selects the item whose text matches the
''' colour's known name.
''' </summary>
Public Class myFontColorPickerCombo
    Inherits ComboBox
    Dim m_colornames As New List(Of String)
    Private Class ColorComparer
        Implements IComparer(Of String)

        ''' <summary>
        ''' Sorts by hue, breaks ties by saturation, then by brightness. Red (hue 0) therefore comes
        ''' before Orange (hue about 39).
        ''' </summary>
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Dim xColor As Color = Color.FromName(x)
            Dim yColor As Color = Color.FromName(y)

            If (xColor.GetHue() = yColor.GetHue()) Then
                If (xColor.GetSaturation() = yColor.GetSaturation()) Then
                    Return (xColor.GetBrightness().CompareTo(yColor.GetBrightness()))
                Else
                    Return (xColor.GetSaturation().CompareTo(yColor.GetSaturation()))
                End If
            Else
                Return (xColor.GetHue().CompareTo(yColor.GetHue()))
            End If
        End Function
    End Class
    Public Property OrderByHSB() As Boolean
        Get
            Return m_orderbyhsb

        End Get
        Set(ByVal value As Boolean)
            m_orderbyhsb = value
            ' Rebuilds the items from the sorted names and selects the first one. Through
            ' OnSelectedIndexChanged, that selection also updates PickedColor.
            MyBase.Items.Clear()
            If m_orderbyhsb Then
                m_colornames.Sort(New ColorComparer)
            Else
                m_colornames.Sort()
            End If
            MyBase.Items.AddRange(m_colornames.ToArray)
            If MyBase.Items.Count > 0 Then MyBase.SelectedIndex = 0

        End Set
    End Property
    Dim m_orderbyhsb As Boolean
    Public Property PickedColor() As Color
        Get
            Return m_pickedcolor
        End Get
        Set(ByVal value As Color)
            m_pickedcolor = value
            MyBase.SelectedItem = m_pickedcolor.ToKnownColor.ToString
            RaiseEvent OnPickedColorChanged()
        End Set
    End Property
    Dim m_pickedcolor As Color
    Public Event OnPickedColorChanged()
    Public Sub New()
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawFixed
        Me.DropDownStyle = ComboBoxStyle.DropDownList

        Me.MaxDropDownItems = 14
        For Each i As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim col As Color = Color.FromKnownColor(i)
            If Not col.IsSystemColor And Not col = Color.Transparent Then
                m_colornames.Add(col.ToKnownColor.ToString())
            End If
        Next

    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If (e.Index < 0) Then Exit Sub
        Dim sb As New SolidBrush(Color.FromName(Items(e.Index)))
        e.DrawBackground()
        Dim g As Graphics = e.Graphics
        Dim itmsize As SizeF = g.MeasureString(Items(e.Index), Font)
        Dim rectheight As Integer = itmsize.Height
        ' The swatch is three text heights wide and one high, and the name is drawn just to the
        ' right of it.
        g.FillRectangle(sb, e.Bounds.X, e.Bounds.Y, rectheight * 3, rectheight)
        sb.Dispose()
        If e.State And DrawItemState.Selected Then
            g.DrawString(Items(e.Index).ToString, Font, Brushes.White, New RectangleF(e.Bounds.X + rectheight * 3, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        ElseIf e.State = DrawItemState.HotLight Then
            g.DrawString(Items(e.Index).ToString, Font, Brushes.Navy, New RectangleF(e.Bounds.X + rectheight * 3, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
        Else
            g.DrawString(Items(e.Index).ToString, Font, Brushes.Black, New RectangleF(e.Bounds.X + rectheight * 3, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))

        End If
        g = Nothing
        e.DrawFocusRectangle()
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        ' Turns the selected name back into a Color and sets it through PickedColor, so user
        ' selections also raise OnPickedColorChanged.
        PickedColor = Color.FromName(MyBase.SelectedItem)
    End Sub
End Class
