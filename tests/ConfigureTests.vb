Imports System.Diagnostics

''' <summary>
''' xUnit builds a new instance for each test, so the constructor below prepares every test alike;
''' tests run one at a time because Helpers turns parallelization off, and they all share one
''' registry.
''' </summary>
Public Class ConfigureTests
    ''' <summary>
    ''' Holds both the per-user and the machine-wide data folders; the tests expect the program to
    ''' delete both when no release stays configured and to keep them otherwise.
    ''' </summary>
    Private ReadOnly userData As String()

    Public Sub New()
        ' Releases from earlier tests stay in the registry with an empty ProductName, so the list
        ' must show only the releases this test adds.
        ResetRegistry()
        userData = {
        Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "daldeRo", "5D.Tools for AutoCAD"),
        Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "daldeRo", "5D.Tools for AutoCAD")}
        For Each d In userData
            Directory.CreateDirectory(d)
        Next
    End Sub

    ''' <summary>Opens the window as the program does: its default instance, filled on Load.</summary>
    Private Function OpenWindow() As QUADETRA.ConfigForm
        Dim frm As QUADETRA.ConfigForm = QUADETRA.My.MyProject.Forms.ConfigForm
        frm.Show()
        Return frm
    End Function

    Private Function Items(frm As QUADETRA.ConfigForm) As Dictionary(Of String, Boolean)
        Return frm.AppList.Items.Cast(Of Windows.Forms.ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.Checked)
    End Function

    Private Sub Tick(frm As QUADETRA.ConfigForm, ticked As String())
        For Each i As Windows.Forms.ListViewItem In frm.AppList.Items
            i.Checked = ticked.Contains(i.Text)
        Next
    End Sub

    <Fact>
    Public Sub ListShowsReleasesFromR18WithProductNameTickedWhereConfigured()
        AddRelease("R17.2", "AutoCAD 2009", True)
        AddRelease("R18.0", "AutoCAD 2010", True)
        AddRelease("R19.0", "AutoCAD 2013")
        AddRelease("R19.1", Nothing)
        Dim frm = OpenWindow()
        Dim shown = Items(frm)
        ' Disposing the default instance makes the next OpenWindow get a new form, which fills its
        ' list again on Load.
        frm.Dispose()
        ' Only two items: R17.2 is older than R18, R19.1 has no ProductName, and releases from
        ' earlier tests have an empty one, so none of these is listed.
        Assert.Equal(2, shown.Count)
        Assert.True(shown("AutoCAD 2010"))
        Assert.False(shown("AutoCAD 2013"))
    End Sub

    <Fact>
    Public Sub OkRegistersTickedAndUnregistersUnticked()
        Dim r18 = AddRelease("R18.0", "AutoCAD 2010", True)
        Dim r19 = AddRelease("R19.0", "AutoCAD 2013")
        ' With no Applications key, the program cannot register this release and reports it under
        ' "Could not configure".
        AddRelease("R20.0", "AutoCAD 2015", applications:=False)
        Dim frm = OpenWindow()
        Tick(frm, {"AutoCAD 2013", "AutoCAD 2015"})
        ' OK shows a modal message box; unless ClosingMessageBoxes closes it, PerformClick would
        ' not return.
        Dim boxes = ClosingMessageBoxes(Sub() frm.OK.PerformClick())

        ' There is one box with three sections: each heading ends in vbCr, each product is
        ' indented by two spaces and ends in vbCr, and an empty line splits the sections.
        Assert.Equal({"Configured 5D.Tools for " & vbCr & "  AutoCAD 2013" & vbCr & vbCr &
                      "Unconfigured 5D.Tools for " & vbCr & "  AutoCAD 2010" & vbCr & vbCr &
                      "Could not configure 5D.Tools for " & vbCr & "  AutoCAD 2015" & vbCr}, boxes)
        Assert.True(frm.IsDisposed)
        Dim apps = r19 & "\\Applications"
        Assert.Equal("5D.Tools for AutoCAD - Command Module", ReadValue("DESCRIPTION", apps, "5DTools"))
        ' The loader path joins the Location value set by ResetRegistry, the Bin folder and the
        ' release's major number, so R19.0 gives 5DToolsAutoCAD19.dll.
        Assert.Equal("/opt/5D.Tools/Bin/5DToolsAutoCAD19.dll", ReadValue("LOADER", apps, "5DTools"))
        Assert.Equal("5D.Tools for AutoCAD - SheetSet Command Module", ReadValue("DESCRIPTION", apps, "5DToolsSheetSet"))
        Assert.Equal("/opt/5D.Tools/Bin/5DSheetSet19.dll", ReadValue("LOADER", apps, "5DToolsSheetSet"))
        ' These are compared with Integer values, so both must be stored as numbers, not strings.
        Assert.Equal(2, ReadValue("LOADCTRLS", apps, "5DToolsSheetSet"))
        Assert.Equal(1, ReadValue("MANAGED", apps, "5DToolsSheetSet"))
        Assert.Equal("5DSHEETSET", ReadValue("5DSHEETSET", apps, "5DToolsSheetSet", "Commands"))
        Assert.Equal("-5DLOAD", ReadValue("-5DLOAD", apps, "5DTools", "Commands"))
        Assert.False(KeyExists(r18 & "\\Applications", "5DTools"))
        ' One release stays configured, so the user data folders are kept.
        Assert.True(userData.All(AddressOf Directory.Exists))
    End Sub

    <Fact>
    Public Sub OkWithNothingTickedAlsoRemovesUserData()
        Dim r18 = AddRelease("R18.0", "AutoCAD 2010", True)
        Dim frm = OpenWindow()
        Tick(frm, {})
        ClosingMessageBoxes(Sub() frm.OK.PerformClick())

        Assert.False(KeyExists(r18 & "\\Applications", "5DTools"))
        Assert.False(userData.Any(AddressOf Directory.Exists))
    End Sub

    <Fact>
    Public Sub CancelClosesAndChangesNothing()
        Dim r18 = AddRelease("R18.0", "AutoCAD 2010", True)
        Dim r19 = AddRelease("R19.0", "AutoCAD 2013")
        Dim frm = OpenWindow()
        Tick(frm, {"AutoCAD 2013"})
        frm.Cancel.PerformClick()

        Assert.True(frm.IsDisposed)
        Assert.True(KeyExists(r18 & "\\Applications", "5DTools"))
        Assert.False(KeyExists(r19 & "\\Applications", "5DTools"))
        Assert.True(userData.All(AddressOf Directory.Exists))
    End Sub

    ''' <summary>Runs the built program with one argument; /c and /u end the process.</summary>
    Private Sub RunProgram(argument As String)
        ' The child process inherits MONO_REGISTRY_PATH and XDG_CONFIG_HOME from this process, so
        ' it reads and writes the same test registry and data folders.
        Dim info As New ProcessStartInfo("mono", "QUADETRA.exe " & argument) With {
            .UseShellExecute = False, .WorkingDirectory = BinDir}
        Using p = Process.Start(info)
            ' The program must finish within 60 seconds and exit with code 0.
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub SlashCRegistersEveryReleaseWithoutWindow()
        Dim r17 = AddRelease("R17.2", "AutoCAD 2009")
        Dim r18 = AddRelease("R18.0", "AutoCAD 2010")
        Dim r19 = AddRelease("R19.0", "AutoCAD 2013")
        RunProgram("/c")

        Assert.Equal("/opt/5D.Tools/Bin/5DToolsAutoCAD18.dll", ReadValue("LOADER", r18 & "\\Applications", "5DTools"))
        Assert.Equal("/opt/5D.Tools/Bin/5DSheetSet19.dll", ReadValue("LOADER", r19 & "\\Applications", "5DToolsSheetSet"))
        ' R17.2 is below R18, so it gets no registration even with /c.
        Assert.False(KeyExists(r17 & "\\Applications", "5DTools"))
    End Sub

    <Fact>
    Public Sub SlashURemovesEveryRegistrationAndUserData()
        Dim r18 = AddRelease("R18.0", "AutoCAD 2010", True)
        RunProgram("/u")

        Assert.False(KeyExists(r18 & "\\Applications", "5DTools"))
        Assert.False(userData.Any(AddressOf Directory.Exists))
    End Sub
End Class
