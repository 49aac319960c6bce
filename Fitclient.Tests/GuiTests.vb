Imports System.Reflection
Imports Quadaren.FIT.Fitclient.Gui

''' <summary>
''' The windows as the program joins them: a sign-in against the stand-ins, the hand-ins of the
''' program's start, then the main window, driven through its buttons.
''' </summary>
Public Class GuiTests
    Implements IDisposable

    ''' <summary>
    ''' One FormMain per test instance. The constructor builds it only after the sign-in and the
    ''' shared settings it reads.
    ''' </summary>
    Private ReadOnly m_Main As FormMain

    Public Sub New()
        TestStore.Reset()
        ' The privileges row makes employee '01234' an admin. The category, sub-category and
        ' form_description rows fill the pick-lists and the screen 2 text that later tests check.
        TestStore.Execute("INSERT INTO privileges (employee_id, is_admin) VALUES ('01234', true);" &
                          "INSERT INTO category (description) VALUES ('IT'); INSERT INTO sub_category (description, category_id) VALUES ('Laptops', 1);" &
                          "INSERT INTO form_description (form_name, description) VALUES ('FormProjectScreen2', 'Why the project is needed')")
        ' The sign-in window is shown and accepted through its own button, so login.UserName is
        ' the id the rest of the program then uses.
        TestStore.UseSignInStandIn()
        Dim login As New Quadaren.CustomControls.CheckLogin("Fitclient", "1.0.0.0", "FIT", False, "1234")
        login.Show()
        DirectCast(login.Controls.Find("TextBoxPassword", True)(0), TextBox).Text = "fit-demo"
        login.ButtonAccept.PerformClick()
        ' TaskInformation and Repository are shared, and FormMain reads them when it is built. The
        ' title and version label checked later come from these values, so they must be set first.
        TaskInformation.Instance.UserId = login.UserName
        TaskInformation.Instance.ApplicationName = "Fitclient"
        TaskInformation.Instance.ApplicationVersion = "1.0.0.0"
        TaskInformation.Instance.IsDevelopment = False
        Repository.WordFactory = Quadaren.FIT.Fitclient.Word2007.WordFactory.Instance
        m_Main = New FormMain()
        m_Main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window is hidden, not disposed. Its presenter's handlers are unhooked below.
        m_Main.Hide()
        ' The program has one main window: each test's leaves the shared dispatchers when it ends.
        For Each field As FieldInfo In DispatcherEvents()
            ' A Shared event's backing field holds one multicast delegate. The If(..., {}) covers
            ' a field that is Nothing, which has no invocation list.
            Dim handlers As [Delegate] = DirectCast(field.GetValue(Nothing), [Delegate])
            ' Only handlers whose Target is a PresenterFormMain are taken out. Handlers of other
            ' presenters stay, so a leak from an editor still shows up in DispatcherHandlers.
            For Each handler As [Delegate] In If(handlers?.GetInvocationList(), {}).Where(Function(candidate) TypeOf candidate.Target Is PresenterFormMain)
                handlers = [Delegate].Remove(handlers, handler)
            Next
            ' Delegate.Remove returns Nothing once the last handler is gone, and that Nothing is
            ' written back as an empty event.
            field.SetValue(Nothing, handlers)
        Next
    End Sub

    Private Function Find(Of T As Control)(ByVal name As String) As T
        ' Find with searchAllChildren returns every control of that name in the window. The first
        ' visible one is taken, so a hidden copy is skipped.
        Return DirectCast(m_Main.Controls.Find(name, True).First(Function(control) control.Visible), T)
    End Function

    ''' <summary>
    ''' Clicks the button of that name on the tool strip where the user sees it.
    ''' </summary>
    Private Sub Click(ByVal name As String)
        ' A key may exist on several strips. The first visible strip that holds it is the one the
        ' user would click.
        ToolStrips(m_Main).First(Function(strip) strip.Visible AndAlso strip.Items.ContainsKey(name)).Items(name).PerformClick()
    End Sub

    Private Shared Function ToolStrips(ByVal parent As Control) As IEnumerable(Of ToolStrip)
        ' The window's strips and those of every nested control, found recursively, parent before
        ' child.
        Return parent.Controls.OfType(Of ToolStrip)().Concat(parent.Controls.Cast(Of Control)().SelectMany(Function(child) ToolStrips(child)))
    End Function

    ''' <summary>
    ''' The events of the presenters' shared dispatchers.
    ''' </summary>
    Private Shared Function DispatcherEvents() As IEnumerable(Of FieldInfo)
        ' Scans the assembly that holds IChildView for types whose name starts with "Dispatcher".
        ' It returns their non-public static delegate fields, which are the backing fields of
        ' Shared events.
        Return GetType(IChildView).Assembly.GetTypes().Where(Function(type) type.Name.StartsWith("Dispatcher")) _
            .SelectMany(Function(type) type.GetFields(BindingFlags.NonPublic Or BindingFlags.Static)) _
            .Where(Function(field) GetType([Delegate]).IsAssignableFrom(field.FieldType))
    End Function

    Private Shared Function DispatcherHandlers() As Integer
        ' The total number of attached handlers, counting Nothing as 0. Tests compare it before
        ' and after opening a view to detect handlers left behind.
        Return DispatcherEvents().Sum(Function(field) If(DirectCast(field.GetValue(Nothing), [Delegate])?.GetInvocationList().Length, 0))
    End Function

    Private Function Texts(ByVal listView As String) As List(Of String)
        ' VirtualModeCache holds the items the virtual list shows, so their texts are what the
        ' user sees, in that order.
        Return Find(Of ExtendedListView)(listView).VirtualModeCache.ConvertAll(Function(item) item.Text)
    End Function

    ''' <summary>
    ''' Picks an item of a pick-list as the user does: the list opens (a list without a DropDown
    ''' handler is filled beforehand), then one of its items is chosen.
    ''' </summary>
    Private Sub Pick(ByVal comboName As String, ByVal text As String)
        Pick(Find(Of ListViewComboBox)(comboName), text)
    End Sub

    Private Shared Sub Pick(ByVal combo As ListViewComboBox, ByVal text As String)
        ' The DropDown event's backing field is read by reflection and raised as opening the list
        ' would. When it is Nothing, the list must already be filled.
        Dim dropDown As [Delegate] = DirectCast(GetType(ListViewComboBox).GetField("DropDown", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(combo), [Delegate])
        If dropDown IsNot Nothing Then dropDown.DynamicInvoke(combo, EventArgs.Empty)
        ' Each index up to VirtualListSize is read through Items. First throws if no item has the
        ' text, which fails the test.
        Dim item As ListViewItem = Enumerable.Range(0, combo.ListView.VirtualListSize).Select(Function(index) combo.ListView.Items(index)).First(Function(candidate) candidate.Text = text)
        ' Setting SelectedListViewitem is how the choice is made, as the user's pick does.
        GetType(ListViewComboBox).GetProperty("SelectedListViewitem").SetValue(combo, item)
    End Sub

    ''' <summary>
    ''' Fills the fields that screen 1 requires and saves. The editor stays open, so callers click
    ''' Close themselves.
    ''' </summary>
    Private Sub SaveNewProposal(ByVal name As String, Optional ByVal auditor As String = TestStore.BOB, Optional ByVal status As String = "Draft")
        Click("ToolStripButtonNew")
        Find(Of TextBox)("TextBoxProjectName").Text = name
        Pick("ListViewComboBoxCategory", "IT")
        Pick("ListViewComboBoxSubCategory", "Laptops")
        Pick("ListViewComboBoxAuditor", auditor)
        Pick("ListViewComboBoxRevisionStatus", status)
        Click("ToolStripButtonSave")
    End Sub

    ''' <summary>
    ''' A click on the first name of the overview, then a double click on its first revision.
    ''' </summary>
    Private Sub OpenFirstRevision()
        ' Each array gives a list name and then the protected handlers called on it in order. The
        ' name list gets a mouse down and a click; the revision list gets a mouse down and a
        ' double click.
        For Each target As String() In {New String() {"ListViewName", "OnMouseDown", "OnMouseClick"}, New String() {"ListViewRevision", "OnMouseDown", "OnDoubleClick"}}
            Dim list As ExtendedListView = Find(Of ExtendedListView)(target(0))
            Dim bounds As Rectangle = list.GetItemRect(0)
            ' The point lies 2 pixels inside the first item's rectangle, so it falls on item 0.
            Dim mouse As New MouseEventArgs(MouseButtons.Left, 1, bounds.X + 2, bounds.Y + 2, 0)
            For Each handler As String In target.Skip(1)
                ' OnDoubleClick takes plain EventArgs; the mouse handlers take the MouseEventArgs.
                GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {If(handler = "OnDoubleClick", EventArgs.Empty, mouse)})
            Next
        Next
    End Sub

    <Fact>
    Public Sub SavingANewProposalStoresIt()
        SaveNewProposal("Intranet")
        Click("ToolStripButtonClose")

        ' The title names the current view, so "[Overview]" shows the editor has closed.
        Assert.Equal("Fitclient [Overview]", m_Main.Text)
        Assert.Equal({"Intranet"}, Texts("ListViewName"))
        ' The first name's Tag is its project name id, and exactly one revision is expected for
        ' it.
        Dim stored As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetAllRevisionsForProjectPrososalNameId(CInt(Find(Of ExtendedListView)("ListViewName").VirtualModeCache(0).Tag), Nothing).Single()
        Assert.Equal("Bob Auditor", stored.Auditor.EmployeeName)
        Assert.Equal("Laptops", stored.SubCategory.Description)
    End Sub

    <Fact>
    Public Sub TheOverviewListsTheRevisionsOfTheChosenName()
        SaveNewProposal("Intranet")
        Click("ToolStripButtonClose")

        OpenFirstRevision()
        Click("ToolStripButtonClose")

        Assert.Equal({"1.0.0"}, Texts("ListViewRevision"))
        Assert.Equal("Draft", Find(Of ExtendedListView)("ListViewRevision").VirtualModeCache(0).SubItems(1).Text)
    End Sub

    <Fact>
    Public Sub TheAuditorReleasesARevisionUnderReview()
        SaveNewProposal("Intranet", TestStore.ANN, "Review")
        Click("ToolStripButtonClose")
        OpenFirstRevision()
        ' Six Next clicks from page 1 reach 7\7. A revision in review with TestStore.ANN as
        ' auditor has one page more than the six of a new proposal, and that page holds the
        ' auditor's pick-list and text.
        For screen As Integer = 2 To 7
            Click("ToolStripButtonNext")
        Next
        Assert.Equal("7\7", Find(Of Label)("LabelCurrentPage").Text)

        Pick("ListViewComboBoxAuditorRevisionStatus", "Released")
        Find(Of TextBox)("TextBoxAuditorDescription").Text = "Go ahead"
        Click("ToolStripButtonSave")

        ' Saving the release turns 1.0.0 into 1.0.1. The saved selection carries the status, the
        ' auditor's text and who revised it.
        Dim saved As ProjectProposalRevision = TaskProjectProposalRevision.Instance.GetSelection()
        Assert.Equal("1.0.1 Released Go ahead Ann Creator", String.Join(" ", saved.RevisionInformation.RevisionNumber, saved.RevisionInformation.RevisionStatus.Name, saved.RevisionInformation.Description, saved.RevisionInformation.RevisedBy))
    End Sub

    <Fact>
    Public Sub TheEditorPagesThroughEveryScreen()
        Click("ToolStripButtonNew")
        Dim page As Label = Find(Of Label)("LabelCurrentPage")
        ' The page label reads current\total.
        Assert.Equal("1\6", page.Text)
        Assert.Equal("Fitclient [Screen 1]", m_Main.Text)

        Click("ToolStripButtonNext")
        Assert.Equal("2\6", page.Text)
        Assert.Equal("Why the project is needed", Find(Of TextBox)("TextBoxDescription").Text)
        For screen As Integer = 3 To 6
            Click("ToolStripButtonNext")
            Assert.Equal(screen & "\6", page.Text)
        Next
        ' Next on the last page keeps it at 6\6.
        Click("ToolStripButtonNext")
        Assert.Equal("6\6", page.Text)
        Click("ToolStripButtonPrevious")
        Assert.Equal("5\6", page.Text)

        Click("ToolStripButtonCancel")
        Assert.Equal("Fitclient [Overview]", m_Main.Text)

        ' A closed editor and its screens leave the shared dispatchers.
        Dim handlers As Integer = DispatcherHandlers()
        Click("ToolStripButtonNew")
        Click("ToolStripButtonCancel")
        Assert.Equal(handlers, DispatcherHandlers())
    End Sub

    <Fact>
    Public Sub TheTeamMemberEditorAppliesOnlyWithAMember()
        TestStore.Execute("INSERT INTO role (name) VALUES ('Developer')")
        ' Using disposes the editor even when an assertion fails.
        Using editor As New FormTeamMemberEditor()
            Pick(DirectCast(editor.Controls.Find("ListViewComboBoxRole", True)(0), ListViewComboBox), "Developer")
            ' Only a role has been picked and no member, so Apply stays disabled.
            Assert.False(ToolStrips(editor).Single().Items("ToolStripButtonApply").Enabled)
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub TheMainWindowShowsTitleVersionAndTheAdminButtonsOnlyToAnAdmin(ByVal isAdmin As Boolean)
        ' The Boolean is formatted as True or False, which PostgreSQL takes as boolean literals.
        ' Every privileges row is updated.
        TestStore.Execute(String.Format("UPDATE privileges SET is_admin = {0}", isAdmin))
        TaskInformation.Instance.IsDevelopment = True
        ' A second window is built after IsDevelopment is set to True, so its title gains " -
        ' DEBUG MODE". The constructor's window is left as it was.
        Dim main As New FormMain()
        main.Show()

        Assert.Equal("Fitclient [Overview] - DEBUG MODE", main.Text)
        Dim strip As ToolStrip = DirectCast(main.Controls("ToolStripMain"), ToolStrip)
        ' Available reflects whether the item itself is set to show, which depends on is_admin.
        Assert.Equal(isAdmin, strip.Items("ToolStripButtonCategories").Available)
        Assert.Equal("1.0.0.0", DirectCast(main.Controls("StatusStripMain"), StatusStrip).Items("ToolStripStatusLabelVersion").Text)
    End Sub

    <Theory>
    <InlineData("ToolStripButtonCategories", "Category Overview")>
    <InlineData("ToolStripButtonPartDescription", "Form Description Overview")>
    <InlineData("ToolStripButtonRoles", "Role Overview")>
    Public Sub EachAdminViewOpensAndCloses(ByVal button As String, ByVal title As String)
        ' Opening and closing each admin view must leave the shared dispatchers with the same
        ' number of handlers.
        Dim handlers As Integer = DispatcherHandlers()
        Click(button)
        Assert.Equal("Fitclient [" & title & "]", m_Main.Text)
        Click("ToolStripButtonClose")
        Assert.Equal("Fitclient [Overview]", m_Main.Text)
        Assert.Equal(handlers, DispatcherHandlers())
    End Sub

End Class
