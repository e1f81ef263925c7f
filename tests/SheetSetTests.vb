Imports System.Xml.Linq

Public Class SheetSetTests
    ''' <summary>
    ''' Each test instance gets a new folder under TempRoot; the last test relies on this folder
    ''' never being created.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(TempRoot, "drawings" & Guid.NewGuid().ToString("N"))

    ''' <summary>Writes a drawing in the AutoCAD stand-in's text form, its layouts after Model.</summary>
    Private Sub WriteDrawing(name As String, title As String, group As String, code As String, ParamArray layouts As String())
        ' The description is the file name plus " desc", so drawing a reads back as "a desc";
        ' Model comes first and gives no sheet, as the expected sheet lists show.
        File.WriteAllLines(Path.Combine(folder, name & ".dwg"),
            {"Title=" & title, "Description=" & name & " desc", "Drawing Group=" & group, "Drawing Code=" & code, "Layout=Model"}.
            Concat(layouts.Select(Function(l) "Layout=" & l)))
    End Sub

    ''' <summary>Runs 5DSHEETSET as AutoCAD does, answering its prompts; gives the message boxes' texts.</summary>
    Private Function RunCommand(setName As String, dwgFolder As String) As List(Of String)
        ' One input line answers both prompts: the set name, a space, then the folder.
        Console.SetIn(New StringReader(setName & " " & dwgFolder & vbLf))
        Return ClosingMessageBoxes(Sub() QUADETRA.Commands.C5dSheetSetCommand())
    End Function

    Private Function Sheets(parent As XElement) As String()
        Return parent.Elements("Sheet").Select(Function(s) s.@title & "|" & s.@layout).ToArray()
    End Function

    <Fact>
    Public Sub SheetSetHoldsSubsetsWithDrawingsAndSortedSheets()
        Directory.CreateDirectory(folder)
        ' The title's / and : come out as _ in the sheet name, and drawing b, with an empty title,
        ' takes its file name as its title.
        WriteDrawing("a", "Pump/Room:1", "Mechanical", "M1-0203", "Plan", "Sections")
        WriteDrawing("b", "", "Mechanical", "M1-0210", "Details")
        WriteDrawing("e", "Key", "Mechanical", "M1-0005", "Key plan")
        WriteDrawing("c", "Lighting", "Electrical", "E1-0001", "Ground floor")
        WriteDrawing("d", "Site", "Landscape", "L-01", "Site plan")
        File.WriteAllLines(Path.Combine(folder, "f.dwg"), {"Title=Notes", "Description=No group", "Layout=Model", "Layout=Notes"})

        Assert.Empty(RunCommand("Plant", folder))

        Dim dst As XElement = XElement.Load(Path.Combine(folder, "Plant.dst"))
        Assert.Equal("Plant", dst.@name)
        ' Landscape gets no subset: its drawing d shows up among the top-level sheets, together
        ' with f, whose file has no group or code.
        Assert.Equal({"Mechanical", "Electrical"}, dst.Elements("Subset").Select(Function(s) s.@name))
        Dim mechanical = dst.Elements("Subset").First()
        Assert.Equal("Mechanical Drawings", mechanical.@desc)
        ' New sheets go to the drawings folder, written with a trailing separator.
        Assert.Equal(folder & Path.DirectorySeparatorChar, mechanical.@newSheetLocation)
        ' "?1-" numbers sort with their digits 5-6 turned round, but for "?1-000".
        Assert.Equal({"Key|Key plan", "b|Details", "Pump_Room_1|Plan", "Pump_Room_1|Sections"}, Sheets(mechanical))
        Dim sheet = mechanical.Elements("Sheet").Last()
        Assert.Equal({"Pump_Room_1", "a desc", "M1-0203", Path.Combine(folder, "a.dwg")}, {sheet.@name, sheet.@desc, sheet.@number, sheet.@drawing})
        ' A drawing with no group or code is a top-level sheet with no number.
        Assert.Equal({"Notes|Notes", "Site|Site plan"}, Sheets(dst))
        Assert.Equal("", dst.Elements("Sheet").First().@number)
        Assert.Equal({folder}, dst.Elements("ResourceLocation").Select(Function(r) r.Value))

        ' The second run rebuilds Plant.dst from the folder as it is now, so d's Site sheet is
        ' gone instead of being kept from the first run.
        File.Delete(Path.Combine(folder, "d.dwg"))
        Assert.Empty(RunCommand("Plant", folder))
        Assert.Equal({"Notes|Notes"}, Sheets(XElement.Load(Path.Combine(folder, "Plant.dst"))))
    End Sub

    <Fact>
    Public Sub CancelledOrEmptyAnswerCreatesNothing()
        Directory.CreateDirectory(folder)
        WriteDrawing("a", "Plan", "Mechanical", "M1-0203", "Plan")
        Assert.Empty(RunCommand("", folder))
        ' ChrW(27), Escape, given as the folder answer cancels the command; neither run shows a
        ' box or writes a .dst file.
        Assert.Empty(RunCommand("Plant", ChrW(27)))
        Assert.Empty(Directory.GetFiles(folder, "*.dst"))
    End Sub

    <Fact>
    Public Sub MissingFolderShowsOneErrorAndWritesNothing()
        ' The folder is never created in this test, so the command shows exactly one error box and
        ' writes no set file.
        Assert.StartsWith(">> ERROR in aSheetSets18.CreateSheetSet", Assert.Single(RunCommand("Plant", folder)))
        Assert.False(File.Exists(Path.Combine(folder, "Plant.dst")))
    End Sub
End Class
