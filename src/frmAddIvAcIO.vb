''' <summary>
''' A pick-list dialog that shows pilot records from a hashtable as checkable rows grouped into
''' Inbound, Outbound and Transit, then hands the checked rows back as InterfaceIvAc.InOutData
''' values keyed by callsign. Load creates the result list, the caller fills the view with
''' PopulateListView, and the OK button (clicked directly or from a double-click) copies checked
''' rows into ItemsToAdd. Load must run before OK, because the result list is created there.
''' </summary>
Public Class frmAddIvAcIO
    ''' <summary>
    ''' Stays Nothing until the Load handler runs, so ItemsToAdd returns Nothing before the form
    ''' loads.
    ''' </summary>
    Dim _SelItems As SortedList
    Public ReadOnly Property ItemsToAdd() As SortedList
        Get
            Return _SelItems
        End Get
    End Property
    Public Sub PopulateListView(ByVal Pilots As Hashtable)
        ' The key is InOut followed by Callsign, e.g. "I" and "ABC12" give "IABC12", so rows are
        ' ordered by direction, then callsign. A repeated key makes Add throw.
        Dim PLSorted As New SortedList ' key = io + callsign sort
        For Each p As Object In Pilots.Values
            PLSorted.Add(p.InOut & p.Callsign, p)
        Next
        Dim lvgI As New ListViewGroup("Inbound")
        Dim lvgO As New ListViewGroup("Outbound")
        Dim lvgT As New ListViewGroup("Transit")
        With lvwIO
            .View = View.Details
            ' With Ascending sorting, the ListView orders rows by their item text, which is the
            ' callsign.
            .Sorting = SortOrder.Ascending
            .Groups.Add(lvgI)
            .Groups.Add(lvgO)
            .Groups.Add(lvgT)
            .CheckBoxes = True
            .Activation = ItemActivation.TwoClick
            ' The subitem order set by these columns must match the indexes 0 to 6 that
            ' btnOK_Click reads back.
            .Columns.Add("CSign", 90, HorizontalAlignment.Left)
            .Columns.Add("?", 30, HorizontalAlignment.Center)
            .Columns.Add("Apt", 60, HorizontalAlignment.Left)
            .Columns.Add("Hrs", 60, HorizontalAlignment.Left)
            .Columns.Add("Acft", 60, HorizontalAlignment.Left)
            .Columns.Add("FL", 60, HorizontalAlignment.Left)
            .Columns.Add("Waypnt", 100, HorizontalAlignment.Left)
            .Items.Clear()
            For Each inObj In PLSorted.Values
                Dim newLVI As New ListViewItem({inObj.Callsign, inObj.InOut, inObj.Airport, inObj.Time, inObj.Plane, inObj.FlightLevel, inObj.Waypoint})
                newLVI.Tag = inObj.Callsign
                ' Any value other than "I" or "O", including an empty one, goes to Transit.
                Select Case inObj.InOut
                    Case "I"
                        newLVI.Group = lvgI
                    Case "O"
                        newLVI.Group = lvgO
                    Case Else
                        newLVI.Group = lvgT
                End Select
                ' If adding the row fails, that row is silently skipped.
                Try
                    lvwIO.Items.Add(newLVI)
                Catch ex As Exception
                End Try
            Next
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        End With
        PLSorted = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        _SelItems.Clear()
        If Not lvwIO.CheckedItems.Count = 0 Then
            For i As Integer = 0 To lvwIO.Items.Count - 1
                If lvwIO.Items(i).Checked = True Then
                    Dim tis As ListViewItem = lvwIO.Items(i)
                    Dim myio As InterfaceIvAc.InOutData
                    myio.Callsign = tis.SubItems(0).Text
                    myio.InOut = tis.SubItems(1).Text
                    myio.Airport = tis.SubItems(2).Text
                    myio.Time = tis.SubItems(3).Text
                    myio.Plane = tis.SubItems(4).Text
                    myio.FlightLevel = tis.SubItems(5).Text
                    myio.Waypoint = tis.SubItems(6).Text

                    ' The result is keyed and sorted by callsign. A second checked row with the
                    ' same callsign makes Add throw.
                    _SelItems.Add(myio.Callsign, myio)
                End If
            Next
        End If
    End Sub

    Private Sub lvwIO_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwIO.DoubleClick
        ' Works only when nothing is checked, as a quick pick of the row under the cursor. OK is
        ' still clicked when no row is hit, which leaves ItemsToAdd empty.
        If lvwIO.CheckedItems.Count < 1 Then
            Dim lp As Point = lvwIO.PointToClient(Cursor.Position)
            Dim lvi As ListViewItem = lvwIO.GetItemAt(lp.X, lp.Y)
            If Not IsNothing(lvi) Then
                lvi.Checked = True
            End If
            btnOK.PerformClick()
        End If
    End Sub

    Private Sub frmAddIvAcIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        _SelItems = New SortedList
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        With lvwIO
            For i As Integer = 0 To .Items.Count - 1
                ' Every row takes the master box's state, overwriting any individual checks.
                .Items(i).Checked = Me.chkAll.Checked
            Next
        End With
    End Sub
End Class
