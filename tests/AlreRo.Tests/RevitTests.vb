Imports Autodesk.Revit.DB
Imports AlreRo_2020.AlreRo_2020
Imports Revit_Central_2020

''' <summary>The Revit add-in's jobs through the runner, then Revit_Code_2020's rules in this process.</summary>
Public Class RevitTests

    Private Const Types As String = "TITLEBLOCK|AlreRo Title Block|Drawing Number|Drawing Title|Revision|Date|Drawn By"

    ''' <summary>
    ''' Callers pass the link as (name, path): link(0) and link(1) fill the project parameters, and
    ''' the drawing gets one sheet A101 with the block placed.
    ''' </summary>
    Private Shared Function Method2(ParamArray link As String()) As String
        Return Drawing("Drawing Sheet Name... Method 2.rvt", "PARAM|DC Project Name|" & link(0), "PARAM|DC Project Path|" & link(1), Types,
                       "SHEET|A101|0006-MEC-00-002", "PLACE|AlreRo Title Block")
    End Function

    ''' <summary>
    ''' Flattens the parameters of every placed title block into "name=value" strings, so a test can
    ''' compare a document before and after an update.
    ''' </summary>
    Private Shared Function Values(doc As Document) As String()
        Return New FilteredElementCollector(doc).OfCategory(BuiltInCategory.OST_TitleBlocks).WhereElementIsNotElementType() _
            .SelectMany(Function(e) e.Parameters.Cast(Of Parameter)().Select(Function(p) p.Definition.Name & "=" & p.AsString())).ToArray()
    End Function

    <Fact>
    Public Sub R1_the_command_opens_the_main_dialog_as_Revit()
        ' The runner is a child process and inherits the UserProfile and ProgramData variables set
        ' here, which is why the file check below looks under root.
        Dim root = Fresh()
        ' Empty name and path give a drawing that is not linked to any project.
        Dim shown = RunHost("Revit", "AlreRo" & vbLf & "close" & vbLf & "QUIT" & vbLf, Method2("", ""))
        Assert.Contains("[Main_Dialog]", shown)
        Assert.Contains("AlreRo: Succeeded", shown)
        Assert.True(File.Exists(Path.Combine(root, "ProgramData", "AlreRo", "en_AU", "82dcrf.dll")))
    End Sub

    <Fact>
    Public Sub R2_link_check_update_and_report_leave_the_title_blocks_unchanged()
        Fresh()
        Dim file = Method2("", "")
        ' The trailing empty item ends the script with a newline, so the runner reads QUIT as a
        ' whole line.
        Dim shown = RunHost("Revit", String.Join(vbLf, "AlreRo", "tab TabControl1 1", "right Project_List 0", "click Link_Drawing", "click Check_Drawing", "look",
                                                 "click Update_Sheets", "click Button1", "close", "close", "SAVE", "QUIT", ""), file)
        Assert.Contains("field TextBox3 = 0", shown)
        Assert.Contains("A101 | 0006-MEC-00-002 | Text Revisions Made = 5", shown)
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
        Dim saved = IO.File.ReadAllText(file)
        Assert.Contains("DC Project Name" & vbTab & "AlreRo Default.dcp", saved)
        ' Carriage returns are stripped so the tab-then-newline match holds whatever line ending
        ' the runner writes; the empty Drawing Title shows the refused update left the value
        ' blank.
        Assert.Contains("VALUE" & vbTab & "Drawing Title" & vbTab & vbLf, saved.Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub Keywords_read_as_not_linked_until_set()
        Fresh()
        ' A drawing with no project parameters must replace a stale keyword with the not-linked
        ' text.
        Revit_Code_2020.Rvt_Doc = ProjectFile.Read(Drawing("Bare.rvt", Types))
        My_Central_Code.Keyword = "stale.dcp"
        Revit_Code_2020.Get_Keyword_R()
        Assert.Equal("Not Linked to a Project", My_Central_Code.Keyword)
        Revit_Code_2020.Rvt_Doc = ProjectFile.Read(Method2("", ""))
        Revit_Code_2020.Get_Keyword_R()
        Assert.Equal({"Not Linked to a Project", "Not Linked to a Project"}, {My_Central_Code.Keyword, My_Central_Code.Keypath})
        Revit_Code_2020.Set_Keyword_R("Plant.dcp", "%UserProfile%\Jobs")
        Revit_Code_2020.Get_Keyword_R()
        Assert.Equal({"Plant.dcp", "%UserProfile%\Jobs"}, {My_Central_Code.Keyword, My_Central_Code.Keypath})
        ' "Other Block" is not among the types in Types, so Chk_Block must turn false.
        Revit_Code_2020.Check_Block_Exists_R("AlreRo Title Block")
        Assert.True(My_Central_Code.Chk_Block)
        Revit_Code_2020.Check_Block_Exists_R("Other Block")
        Assert.False(My_Central_Code.Chk_Block)
    End Sub

    <Fact>
    Public Sub Title_block_update_gives_each_sheet_its_action_and_rolls_back_unlicensed()
        ' Unlicensed library with Excel started, so the update must be refused and rolled back.
        Host("R")
        Dim link = Project(False)
        ' The four sheets cover each case: S1 has the block and a title, S2 has no block placed,
        ' S3 places a different block, and S4's number "Cover" is not a drawing number.
        Dim doc = ProjectFile.Read(Drawing("Drawing Sheet Name... Rules.rvt", "PARAM|DC Project Name|" & link(0), "PARAM|DC Project Path|" & link(1), Types,
            "TITLEBLOCK|Other Block|Drawing Number",
            "SHEET|S1|0006-MEC-00-002", "PLACE|AlreRo Title Block", "VALUE|Drawing Title|Pump Details",
            "SHEET|S2|0006-MEC-00-003",
            "SHEET|S3|0006-MEC-00-001", "PLACE|Other Block",
            "SHEET|S4|Cover", "PLACE|AlreRo Title Block"))
        Revit_Code_2020.Rvt_Doc = doc
        Dim before = Values(doc)
        ' The one answer goes to the first dialog the update opens; any later dialog is closed.
        Dim shown = UI.Run(Sub() My_Central_Code.Update_TitleBlock(False), "click Button1")
        Assert.Contains("4 Total", shown)
        Assert.Contains("S1 | 0006-MEC-00-002 | Text Revisions Made = 4" & vbLf &
                        "    1  S2 | 0006-MEC-00-003 | Title Block Not Recognised" & vbLf &
                        "    2  S3 | 0006-MEC-00-001 | Title Block Not Recognised" & vbLf &
                        "    3  S4 | Drawing Not Recognised | No Action has been Taken", shown.Replace(vbCr, ""))
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
        ' The refusal must leave every title block parameter as it was.
        Assert.Equal(before, Values(doc))
    End Sub

End Class
