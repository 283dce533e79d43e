Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Xunit

''' <summary>
''' The sample program as a user works it: each test opens the main window, clicks through it and
''' answers the dialogs that it opens.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ' The sample catalog is copied beside the program, and so beside these tests.
    Private ReadOnly mSample As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' xUnit builds a new test class instance for each test, so each test gets a fresh form, shown
    ''' by the constructor and disposed by Dispose.
    ''' </summary>
    Private ReadOnly mForm As New WindowsApplication1.Form1

    Public Sub New()
        mForm.Show()
        ' Handles the messages queued by Show before a test starts reading or clicking controls.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

    ''' <summary>
    ''' Searches nested controls too and takes the first match by name. A name with no match throws
    ''' on the index, and a control of another type throws on the cast.
    ''' </summary>
    Private Function Find(Of T As Control)(ByVal name As String) As T
        Return CType(mForm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Menu items are not in Controls, so they are looked up under the File menu. Only the File
    ''' item itself and its direct drop-down items can be found this way.
    ''' </summary>
    Private Function MenuItem(ByVal name As String) As ToolStripMenuItem
        Dim file = CType(mForm.MainMenuStrip.Items("FileToolStripMenuItem"), ToolStripMenuItem)
        Return If(name = file.Name, file, CType(file.DropDownItems(name), ToolStripMenuItem))
    End Function

    ''' <summary>
    ''' Clicks the button or menu item and answers the dialogs that it opens; returns what they showed.
    ''' </summary>
    Private Function Click(ByVal buttonOrItem As Object, ByVal ParamArray answers() As String) As List(Of String)
        ' The driver's timer starts before the click. PerformClick returns only after each modal
        ' dialog it opened has closed, because the timer keeps ticking inside each dialog's
        ' message loop. So Seen is complete when it is returned, and the list outlives the
        ' driver's disposal.
        Using driver As New DialogDriver(answers)
            buttonOrItem.PerformClick()
            Return driver.Seen
        End Using
    End Function

    Private Sub OpenCatalog(ByVal folder As String, ByVal item As String)
        ' The single answer is typed as the full path of the catalog file into the dialog that
        ' Open shows.
        Click(MenuItem("OpenToolStripMenuItem"), Path.Combine(folder, "cfzrItms.xml"))
        Dim combo = Find(Of ComboBox)("itemsCombo")
        ' FindStringExact gives -1 for a missing item, which leaves nothing selected.
        combo.SelectedIndex = combo.FindStringExact(item)
    End Sub

    Private Function Output() As DataTable
        ' Returns Nothing when the grid has no DataSet, which is how the tests check that a run
        ' left no output.
        Return CType(Find(Of DataGrid)("DataGrid1").DataSource, DataSet)?.Tables("Item")
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowWithGoDisabled()
        Assert.Equal("Configurizer Sample", mForm.Text)
        Assert.Equal({"&Open", "Open from &Web", "E&xit"}, MenuItem("FileToolStripMenuItem").DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
        Assert.NotNull(MenuItem("OpenToolStripMenuItem").Image)
        Assert.False(Find(Of Button)("goButton").Enabled)
        Assert.True(Find(Of SplitContainer)("SplitContainer1").Panel1Collapsed)
    End Sub

    <Fact>
    Public Sub BatchInputsShowsAndHidesTheInputGridAndExitCloses()
        Dim batch = Find(Of CheckBox)("batchInputsCheckBox")
        batch.Checked = True
        Assert.False(Find(Of SplitContainer)("SplitContainer1").Panel1Collapsed)
        batch.Checked = False
        Assert.True(Find(Of SplitContainer)("SplitContainer1").Panel1Collapsed)
        MenuItem("ExitToolStripMenuItem").PerformClick()
        Assert.True(mForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub OpenListsTheCatalogItemsAndEnablesGo()
        OpenCatalog(mSample, "Desk")
        Dim combo = Find(Of ComboBox)("itemsCombo")
        Assert.Equal({"Chair", "Desk"}, combo.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("Item_Name"))))
        Assert.Equal("Desk.xml", combo.SelectedValue)
        Assert.True(Find(Of Button)("goButton").Enabled)
    End Sub

    <Fact>
    Public Sub OpenFromWebReadsTheCatalogOverHttp()
        Using server As New FolderServer(mSample)
            ' The URL is the only answer, typed into the one InputBox that the menu item opens.
            Click(MenuItem("OpenFromWebToolStripMenuItem"), server.Url)
        End Using
        Assert.Equal(2, Find(Of ComboBox)("itemsCombo").Items.Count)
        Assert.True(Find(Of Button)("goButton").Enabled)
    End Sub

    <Fact>
    Public Sub OpenFromWebWithoutCatalogShowsWhereItLooked()
        Dim seen As List(Of String)
        Using server As New FolderServer(Path.GetTempPath())
            seen = Click(MenuItem("OpenFromWebToolStripMenuItem"), server.Url & "none/")
            Assert.Contains(server.Url & "none/cfzrItms.xml", seen.Last())
        End Using
        Assert.False(Find(Of Button)("goButton").Enabled)
        Assert.True(Find(Of ComboBox)("itemsCombo").Enabled)
    End Sub

    <Fact>
    Public Sub GoAsksEachInputAgainUntilRightThenShowsTheOutput()
        OpenCatalog(mSample, "Desk")
        ' Traced answers: "Pine" is rejected (seen 1) and Finish is asked again, where "Oak" is
        ' taken. "True" answers Drawers (seen 3). "70" for Depth is rejected (seen 5) and "50" is
        ' taken. That makes seven dialogs, and Width is never asked.
        Dim seen = Click(Find(Of Button)("goButton"), "Pine", "Oak", "True", "70", "50")
        Assert.Equal(7, seen.Count)
        Assert.Equal("Text Input: Desk[DSK-100].Finish" & vbCrLf & vbCrLf & "Finish" & vbCrLf & vbCrLf & "Valid Values:  Oak, Walnut", seen(0))
        Assert.Equal("Finish: 'Pine' is not one of: Oak, Walnut.", seen(1))
        Assert.StartsWith("Boolean Input: Desk[DSK-100].Drawers", seen(3))
        Assert.Equal("Depth: At most half the width.", seen(5))
        Assert.Equal({"Width=120", "Finish=Oak", "Drawers=True", "Depth=50"}, Output().Rows.Cast(Of DataRow).Select(Function(r) r("Attribute") & "=" & CStr(r("Value"))))
        Assert.True(Find(Of Button)("goButton").Enabled)

        ' A second run clears the output grid, which then takes and leaves the focus as before.
        Click(Find(Of Button)("goButton"), New String() {Nothing})
        Assert.Null(Output())
        Find(Of DataGrid)("DataGrid1").Focus()
        Find(Of Button)("goButton").Focus()
    End Sub

    <Fact>
    Public Sub CancelInAnInputBoxEndsTheRun()
        OpenCatalog(mSample, "Chair")
        ' "Fabric" answers the first prompt, and Nothing cancels the second, a Date/Time prompt,
        ' so only two dialogs appear.
        Dim seen = Click(Find(Of Button)("goButton"), "Fabric", Nothing)
        Assert.Equal(2, seen.Count)
        Assert.StartsWith("Optional Date/Time Input: Chair[CHR-200].Delivery", seen(1))
        Assert.Null(Output())
        Assert.True(Find(Of Button)("goButton").Enabled)
        Assert.True(Find(Of ComboBox)("itemsCombo").Enabled)
    End Sub

    <Fact>
    Public Sub GoWithTheItemFileMissingSaysSoAndLeavesTheControlsOn()
        ' A folder named without a "/" is a local one, here relative to the current folder.
        Dim current = Directory.GetCurrentDirectory()
        ' A random name keeps runs apart. The folder is made under the temp folder, which is the
        ' current folder here, so the relative name resolves there.
        Dim folder = Path.GetRandomFileName()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Try
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "cfzrItms.xml"), "<Catalog><Item Item_Name='Lamp' Filename='Lamp.xml' /></Catalog>")
            Click(MenuItem("OpenFromWebToolStripMenuItem"), folder)
            ' The catalog lists Lamp.xml, which is never written. Single fails unless Go shows
            ' exactly one dialog.
            Assert.StartsWith("WindowsApplication1: Could not find file:", Click(Find(Of Button)("goButton")).Single())
        Finally
            ' Restored in Finally because the current folder is shared by every later test in the
            ' process.
            Directory.SetCurrentDirectory(current)
        End Try
        Assert.True(Find(Of Button)("goButton").Enabled)
        Assert.True(Find(Of ComboBox)("itemsCombo").Enabled)
        Assert.True(Find(Of CheckBox)("batchInputsCheckBox").Enabled)
    End Sub

    <Fact>
    Public Sub BatchApplyTakesTheRowsAndAddsNewlyNeededOnes()
        ' Checked before opening, so Go fills the input grid instead of opening InputBoxes, and no
        ' answers are needed.
        Find(Of CheckBox)("batchInputsCheckBox").Checked = True
        OpenCatalog(mSample, "Desk")
        Click(Find(Of Button)("goButton"))
        Dim grid = Find(Of DataGridView)("DataGridView1")
        Assert.Equal({"Finish", "Drawers"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.IsType(Of DataGridViewComboBoxCell)(grid.Rows(0).Cells(3))
        grid.Rows(0).Cells(3).Value = "Oak"
        grid.Rows(1).Cells(3).Value = "True"

        Click(Find(Of Button)("applyInputsBtn"))
        ' After the first apply, the answered Drawers row is locked. A row for the newly needed
        ' DrawerUnit depth is added with 70.0 as its value.
        Assert.True(grid.Rows(1).ReadOnly)
        Assert.Equal("Desk[DSK-100].DrawerUnit[DRW-1]", grid.Rows(2).Cells(0).Value)
        Assert.Equal(70.0, grid.Rows(2).Cells(3).Value)

        ' The second apply rejects 70 with a single message and selects the failing row.
        Assert.Equal({"Input Invalid: At most half the width."}, Click(Find(Of Button)("applyInputsBtn")))
        Assert.True(grid.Rows(2).Selected)
        grid.Rows(2).Cells(3).Value = "50"
        Click(Find(Of Button)("applyInputsBtn"))
        ' The third apply, with 50, gives four output rows, as in the dialog run.
        Assert.Equal(4, Output().Rows.Count)
        Assert.False(Find(Of Button)("applyInputsBtn").Visible)
    End Sub

    <Fact>
    Public Sub BatchCancelClearsTheInputGrid()
        Find(Of CheckBox)("batchInputsCheckBox").Checked = True
        OpenCatalog(mSample, "Desk")
        Click(Find(Of Button)("goButton"))
        Click(Find(Of Button)("cancelBtn"))
        Assert.Equal(0, Find(Of DataGridView)("DataGridView1").Rows.Count)
        Assert.True(Find(Of Button)("goButton").Enabled)
    End Sub

    <Fact>
    Public Sub AConditionThatCannotBeEvaluatedShowsInTheErrorPane()
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "cfzrItms.xml"), "<Catalog><Item Item_Name='Lamp' Filename='Lamp.xml' /></Catalog>")
        ' The condition names Colour while the attribute is Color, so the condition cannot be
        ' evaluated.
        File.WriteAllText(Path.Combine(folder, "Lamp.xml"), "<Item Name='Lamp'><Attribute Name='Color' Default='Red' /><Part Name='Shade' Condition=""Colour = 'Red'"" /></Item>")
        OpenCatalog(folder, "Lamp")
        Click(Find(Of Button)("goButton"))
        Dim errors = Find(Of TextBox)("TextBox1").Text
        ' Splitting on the marker gives one more piece than it has occurrences, so this counts
        ' exactly one error block.
        Assert.Equal(1, errors.Split({"*** Error ***"}, StringSplitOptions.None).Length - 1)
        Assert.Contains("Source: Lamp.Shade", errors)
        Assert.Contains("Description: Colour = 'Red'", errors)
        Assert.False(Find(Of SplitContainer)("SplitContainer2").Panel2Collapsed)
        ' The failed condition still leaves the one Color row in the output.
        Assert.Equal(1, Output().Rows.Count)
    End Sub

End Class

''' <summary>
''' Serves the files of a folder over HTTP on 127.0.0.1 while a test runs.
''' </summary>
Friend Class FolderServer
    Implements IDisposable

    Public ReadOnly Url As String
    Private ReadOnly mListener As New HttpListener

    Public Sub New(ByVal folder As String)
        ' Port 0 lets the system choose a free port. The probe only reads that port and is stopped
        ' before the HttpListener takes it.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/catalog/"
        probe.Stop()
        mListener.Prefixes.Add(Url)
        mListener.Start()
        ' A background thread does not keep the process alive. It handles requests one at a time.
        Dim serving As New Thread(Sub() Serve(folder)) With {.IsBackground = True}
        serving.Start()
    End Sub

    Private Sub Serve(ByVal folder As String)
        Try
            Do
                Dim context = mListener.GetContext()
                ' GetFileName drops every folder from the request. The check below then requires
                ' the path to be exactly /catalog/<name>, so deeper paths get 404 even when a file
                ' of that name exists.
                Dim file = Path.Combine(folder, Path.GetFileName(context.Request.Url.LocalPath))
                If IO.File.Exists(file) AndAlso context.Request.Url.LocalPath = "/catalog/" & Path.GetFileName(file) Then
                    Dim data = IO.File.ReadAllBytes(file)
                    context.Response.OutputStream.Write(data, 0, data.Length)
                Else
                    context.Response.StatusCode = 404
                End If
                ' Closing sends the response, with no body for a 404.
                context.Response.Close()
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping makes the waiting GetContext throw, which ends the serving loop through its
        ' Catch.
        mListener.Stop()
    End Sub

End Class
