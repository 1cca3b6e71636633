''' <summary>
''' Owner-drawn drop-down list of installed font family names, filled by ReloadFonts, with each row
''' showing its name in that font at 14 points. The selected row, and any family that cannot be
''' loaded, fall back to a bold 14-point font of the control's font. The edit area uses the
''' control's own font. OnMeasureItem makes every row 25 pixels high.
''' </summary>
Public Class myFontCombo

    Public Sub New()
        InitializeComponent()
        Me.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDownList
        Me.DropDownWidth = 300
        Me.MaxDropDownItems = 14
    End Sub

    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        If e.Index < 0 Then Exit Sub


        Dim FontName As String = MyBase.Items(e.Index).ToString
        Dim aFont As New System.Drawing.Font(e.Font.Name, 14, FontStyle.Bold)
        If (e.State And DrawItemState.ComboBoxEdit) Then
            aFont.Dispose()
            aFont = e.Font
        Else
            If (e.State And DrawItemState.Selected) = 0 Then
                Try
                    Using fam As New FontFamily(FontName)
                        ' Values 0 to 15 cover every combination of the four FontStyle flags, and
                        ' the first available style is used. A family with only Bold gets Bold.
                        For fs As FontStyle = 0 To 15
                            If fam.IsStyleAvailable(fs) Then
                                Dim styled As New Font(fam.Name, 14, fs)
                                aFont.Dispose()
                                aFont = styled
                                Exit For
                            End If
                        Next
                    End Using
                Catch ex As Exception

                End Try


            End If
        End If

        e.DrawBackground()
        e.DrawFocusRectangle()
        Using br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(FontName, aFont, br, e.Bounds.X, e.Bounds.Y)
        End Using
        If aFont IsNot e.Font Then aFont.Dispose()

    End Sub
    Protected Overrides Sub OnMeasureItem(ByVal e As MeasureItemEventArgs)

        e.ItemHeight = 25
    End Sub
    Public Sub ReloadFonts()
        MyBase.Items.Clear()
        Dim ff() As System.Drawing.FontFamily
        Dim x As Int32 = 0
        ff = System.Drawing.FontFamily.Families
        While x < ff.Length
            MyBase.Items.Add(ff(x).Name)
            x += 1
        End While
    End Sub
End Class
