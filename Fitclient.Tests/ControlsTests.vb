''' <summary>
''' Rules of the C# controls that every list of the program rests on.
''' </summary>
Public Class ControlsTests

    <Fact>
    Public Sub FourStateItemKeepsStateAndImageIndexInStep()
        Dim item As New FourStateListViewItem("a")
        ' A new item starts in CheckStates.None.
        Assert.Equal(FourStateListViewItem.CheckStates.None, item.Checked)

        ' Setting Checked moves ImageIndex with it: Undetermined gives image 2.
        item.Checked = FourStateListViewItem.CheckStates.Undetermined
        Assert.Equal(2, item.ImageIndex)

        ' The mapping also runs the other way: setting ImageIndex 1 gives Check.
        item.ImageIndex = 1
        Assert.Equal(FourStateListViewItem.CheckStates.Check, item.Checked)

        ' An index outside -1..2 leaves the state as it was.
        item.ImageIndex = 3
        Assert.Equal(FourStateListViewItem.CheckStates.Check, item.Checked)
    End Sub

    ''' <summary>
    ''' The subclass only exposes the protected OnColumnClick, so a header click can be raised
    ''' without a window or a mouse.
    ''' </summary>
    Private Class ClickableListView
        Inherits ExtendedListView

        Public Sub ClickColumn(ByVal column As Integer)
            OnColumnClick(New ColumnClickEventArgs(column))
        End Sub
    End Class

    <Fact>
    Public Sub VirtualListViewAsksItsOwnerToSortAndFlipsOrderOnSecondClick()
        Dim listView As New ClickableListView()
        listView.Columns.Add("Name")
        listView.Columns.Add("Description")
        ' With VirtualMode on, the list raises SortVirtualExtendedListview for its owner. The
        ' handler records each request's column and order.
        listView.VirtualMode = True
        Dim requests As New List(Of SortVirtualExtendedListviewEventArgs)
        AddHandler listView.SortVirtualExtendedListview, Sub(sender, args) requests.Add(args)

        ' Column 1 is clicked twice and then column 0. The expected requests are Ascending,
        ' Descending, then Ascending again for the new column.
        listView.ClickColumn(1)
        listView.ClickColumn(1)
        listView.ClickColumn(0)

        Assert.Equal(3, requests.Count)
        Assert.Equal(SortOrder.Ascending, requests(0).Order)
        Assert.Equal(1, requests(0).ColumnIndex)
        Assert.Equal(SortOrder.Descending, requests(1).Order)
        ' Another column starts again in ascending order.
        Assert.Equal(SortOrder.Ascending, requests(2).Order)
        Assert.Equal(0, requests(2).ColumnIndex)
    End Sub

    <Fact>
    Public Sub AHeaderPageWhoseCloseButtonIsTurnedOffIsNotClosedFromItsOldPlace()
        Dim page As New HeaderTabPage()
        ' Turning the close button on and then off must also stop its click area from closing the
        ' page. A closed page would show as disposed.
        page.ShowClose = True
        page.ShowClose = False
        Dim header As Control = page.Controls("labelHeader")

        ' Just left of the pin, where the close button stood.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(header, {New MouseEventArgs(MouseButtons.Left, 1, header.Width - 21, 4, 0)})

        Assert.False(page.IsDisposed)
    End Sub

    <Fact>
    Public Sub ListViewLoadsItsStateImages()
        Dim listView As New ExtendedListView()
        ' The constructor alone fills the small image list, with four images.
        Assert.Equal(4, listView.SmallImageList.Images.Count)
    End Sub

    <Fact>
    Public Sub APickListKeepsItsDropDownButtonClearWhenItsFormScales()
        Dim form As New Form()
        ' Layout is suspended while the scaling settings are applied. ResumeLayout and Show then
        ' scale the combo from the 4x10 font base to the form's real font, which makes it wider
        ' than 121.
        form.SuspendLayout()
        Dim combo As New ListViewComboBox()
        combo.Size = New Size(121, 21)
        form.Controls.Add(combo)
        form.AutoScaleDimensions = New SizeF(4.0!, 10.0!)
        form.AutoScaleMode = AutoScaleMode.Font
        form.ResumeLayout(False)
        form.Show()

        Assert.True(combo.Width > 121)
        ' The label inside the pick-list leaves the button at its right free for the click.
        Assert.True(combo.Controls(0).Right < combo.Width - 10)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub APickListOpensWithItsListSizedToThePopup()
        Dim form As New Form()
        Dim combo As New ListViewComboBox()
        ' The list is sized taller than the popup window. The protected OnClick, raised by
        ' reflection, opens the popup, and the list must shrink to the window's height of 60.
        combo.DropDownWindowSize = New Size(121, 60)
        combo.ListView.Size = New Size(121, 200)
        form.Controls.Add(combo)
        form.Show()

        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})

        Assert.Equal(60, combo.ListView.Height)
        form.Dispose()
    End Sub

End Class
