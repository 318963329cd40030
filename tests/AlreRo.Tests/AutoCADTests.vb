Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports AlreRo_2020.AlreRo_2020
Imports AutoCAD_Central_2020.AutoCAD_Central_2020

''' <summary>The AutoCAD plug-in's jobs through the runner, then its rules in this process.</summary>
Public Class AutoCADTests

    ''' <summary>
    ''' The shared constructor runs once, before the class is first used, so an AutoCAD application
    ''' object is registered under that name before any test runs.
    ''' </summary>
    Shared Sub New()
        Com.RunningObjects.Register("AutoCAD.Application", New Autodesk.AutoCAD.Interop.AcadApplication())
    End Sub

    ''' <summary>
    ''' Builds a drawing whose two link properties come from link(0), the project name, and link(1),
    ''' its path. The drawing also gets layer 0, the title block definition and any extra
    ''' pipe-separated records.
    ''' </summary>
    Private Shared Function Linked(name As String, link As String(), ParamArray more As String()) As String
        Return Drawing(name, {"PROPERTY|DC Project Name|" & link(0), "PROPERTY|DC Project Path|" & link(1), "LAYER|0"}.Concat(TitleBlock).Concat(more).ToArray())
    End Function

    ''' <summary>
    ''' Creates one model space and one layout whose name is a register drawing number, with the
    ''' standard title block insert placed on that layout.
    ''' </summary>
    Private Shared Function Method2(link As String()) As String
        Return Linked("Drawing Sheet Name... Method 2.dwg", link, {"LAYOUT|Model|0", "LAYOUT|0006-MEC-00-002|1"}.Concat(Insert()).ToArray())
    End Function

    ''' <summary>"layout tag=text" for every attribute in the document's layouts.</summary>
    Private Shared Function Attributes(doc As Document) As List(Of String)
        ' Each entry has the form "layout tag=text", so lists taken before and after a run can be
        ' compared directly.
        Dim found As New List(Of String)
        ' The transaction is only read through and never committed, so disposing it leaves the
        ' database as it was.
        Using tr = doc.Database.TransactionManager.StartTransaction()
            For Each id As ObjectId In CType(tr.GetObject(doc.Database.BlockTableId, OpenMode.ForRead), BlockTable)
                Dim record = CType(tr.GetObject(id, OpenMode.ForRead), BlockTableRecord)
                ' Skipping non-layout records keeps attributes inside block definitions out of the
                ' list.
                If Not record.IsLayout Then Continue For
                Dim name = CType(tr.GetObject(record.LayoutId, OpenMode.ForRead), Layout).LayoutName
                For Each eid As ObjectId In record
                    Dim ref = TryCast(tr.GetObject(eid, OpenMode.ForRead), BlockReference)
                    If ref Is Nothing Then Continue For
                    For Each aid As ObjectId In ref.AttributeCollection
                        Dim att = CType(tr.GetObject(aid, OpenMode.ForRead), AttributeReference)
                        found.Add(name & " " & att.Tag & "=" & att.TextString)
                    Next
                Next
            Next
        End Using
        Return found
    End Function

    ' ---- jobs, through the runner ----

    <Fact>
    Public Sub A1_A4_loading_hooks_drawing_open_and_updates_a_linked_auto_load_drawing()
        Fresh()
        Dim file = Method2(Project(True))
        ' The script lines are fed to the acad host one at a time, and everything it prints comes
        ' back as a single string.
        Dim shown = RunHost("acad", "OPEN " & file & vbLf & "click Button1" & vbLf & "close" & vbLf & "QUIT" & vbLf)
        Assert.Contains("NETLOAD AutoCADCentral2020AutoCADCentral", shown)
        ' The row reads tab order, layout name, then outcome. Its five revisions are still
        ' refused, as the next assertion shows.
        Assert.Contains("1 | 0006-MEC-00-002 | Text Revisions Made = 5", shown)
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
    End Sub

    <Fact>
    Public Sub A2_ALRERO_opens_the_main_dialog_after_writing_the_trial_registration()
        Dim root = Fresh()
        Dim shown = RunHost("acad", "ALRERO" & vbLf & "close" & vbLf & "QUIT" & vbLf)
        Assert.Contains("[Main_Dialog]", shown)
        Assert.Contains("'Go Activate' to claim your 30 day FREE User Registration", shown)
        ' The trial text must be the third line of the registration file written on first use.
        Assert.Equal("30 Day FREE Trial Registration", File.ReadAllLines(Path.Combine(root, "ProgramData", "AlreRo", "en_AU", "65dcrf.dll"))(2))
    End Sub

    <Fact>
    Public Sub A3_AUTOCAD_CENTRAL_reports_and_aborts_leaving_the_drawing_unchanged()
        Fresh()
        Dim file = Method2(Project(True))
        Dim before = IO.File.ReadAllText(file)
        ' The file is saved after an unlicensed update, so its contents should match the original.
        Dim shown = RunHost("acad", "AUTOCAD_CENTRAL" & vbLf & "click Button1" & vbLf & "close" & vbLf & "SAVE" & vbLf & "QUIT" & vbLf, file)
        Assert.Contains("5 Total", shown)
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
        ' Tabs, line breaks and the header comment that saving adds are stripped from both texts,
        ' so only real record changes would make them differ.
        Assert.Equal(before.Replace(vbTab, "").Replace(vbLf, "").Replace(vbCr, ""), IO.File.ReadAllText(file).Replace(vbTab, "").Replace(vbLf, "").Replace(vbCr, "").Replace("# AutoCAD stand-in drawing", ""))
    End Sub

    <Fact>
    Public Sub A6_A8_A9_ribbon_button_pick_first_session_command_and_lisp_function()
        Fresh()
        ' The empty line after MYPICKFIRST answers its "Select objects:" prompt.
        Dim shown = RunHost("acad", "RIBBON" & vbLf & "close" & vbLf & "MYPICKFIRST" & vbLf & vbLf & "MYSESSIONCMD" & vbLf & "(MyLispFunction 7)" & vbLf & "QUIT" & vbLf)
        Assert.Contains("[Main_Dialog]", shown)
        Assert.Contains("Select objects:", shown)
        Assert.Contains("(MyLispFunction 7)" & vbLf & "1" & vbLf, shown.Replace(vbCr, ""))
        Assert.DoesNotContain("error", shown)
    End Sub

    <Fact>
    Public Sub A10_link_update_and_report_from_the_main_dialog()
        Fresh()
        ' This drawing has no link properties, so the dialog script has to link it before the
        ' update can match it.
        Dim file = Drawing("Drawing Sheet Name... Method 2.dwg", {"LAYER|0"}.Concat(TitleBlock).Concat({"LAYOUT|Model|0", "LAYOUT|0006-MEC-00-002|1"}).Concat(Insert()).ToArray())
        Dim shown = RunHost("acad", String.Join(vbLf, "ALRERO", "tab TabControl1 1", "right Project_List 0", "click Link_Drawing", "click Update_Sheets",
                                                "click Button1", "close", "close", "SAVE", "QUIT", ""), file)
        ' The project list is expected to show the default project row after linking.
        Assert.Contains("0* ✔ | AlreRo Default.dcp", shown)
        Assert.Contains("1 | 0006-MEC-00-002 | Text Revisions Made = 5", shown)
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
        Dim saved = IO.File.ReadAllText(file)
        Assert.Contains("PROPERTY" & vbTab & "DC Project Name" & vbTab & "AlreRo Default.dcp", saved)
        ' The link written through the dialog survives the save. DWGNO stays empty because the
        ' unlicensed update was rolled back.
        Assert.Contains("ATTRIB" & vbTab & "DWGNO" & vbTab & vbLf, saved.Replace(vbCr, ""))
    End Sub

    ' ---- rules, in this process ----

    <Fact>
    Public Sub A7_DOCRIBCMD_creates_the_tab_once_then_activates_it()
        Dim commands As New MyCommands()
        ' The second call, made after the tab was deactivated, must reactivate the existing tab
        ' rather than add another.
        commands.DOCRIBCMD()
        Autodesk.Windows.ComponentManager.Ribbon.FindTab("DOCTAB").IsActive = False
        commands.DOCRIBCMD()
        Assert.Single(Autodesk.Windows.ComponentManager.Ribbon.Tabs.Where(Function(t) t.Id = "DOCTAB"))
        Assert.True(Autodesk.Windows.ComponentManager.Ribbon.FindTab("DOCTAB").IsActive)
    End Sub

    <Fact>
    Public Sub Keywords_are_added_when_missing_and_overwritten_when_set()
        Fresh()
        Dim doc = Core.Application.DocumentManager.Open(Drawing("k.dwg", "LAYER|0", "LAYOUT|Model|0"))
        ' Keyword is preset to a stale value to prove that Get_Keyword_A replaces it.
        My_Central_Code.Keyword = "stale.dcp"
        My_AutoCAD_Code.Get_Keyword_A()
        Assert.Equal("Not Linked to a Project", My_Central_Code.Keyword)
        Dim custom = New DatabaseSummaryInfoBuilder(doc.Database.SummaryInfo).CustomPropertyTable
        ' An unlinked drawing gets the missing custom property added with the unlinked text.
        Assert.Equal("Not Linked to a Project", custom("DC Project Path"))
        My_AutoCAD_Code.Set_Keyword_A("Plant.dcp", "%UserProfile%\Jobs")
        ' The second write must overwrite the first, not add a second pair of properties.
        My_AutoCAD_Code.Set_Keyword_A("Mill.dcp", "%UserProfile%\Mill")
        My_AutoCAD_Code.Get_Keyword_A()
        Assert.Equal({"Mill.dcp", "%UserProfile%\Mill"}, {My_Central_Code.Keyword, My_Central_Code.Keypath})
    End Sub

    <Fact>
    Public Sub Block_check_finds_the_title_block_and_warns_of_an_Inventor_drawing_unless_silenced()
        Fresh()
        ' The "*IDW_BlockReferenceLayer" layer is what makes this count as an Inventor drawing and
        ' triggers the warning.
        Core.Application.DocumentManager.Open(Drawing("b.dwg", {"LAYER|0", "LAYER|*IDW_BlockReferenceLayer"}.Concat(TitleBlock).ToArray()))
        My_Central_Code.Current_App = "A"
        My_Central_Code.Temp_Msg_A = ""
        ' The user ticks CheckBox1 and answers No_2, which leaves Temp_Msg_A as "Stop Msg".
        Dim shown = UI.Run(Sub() My_AutoCAD_Code.Check_Block_Exists_A("AlreRo Title Block"), "click CheckBox1", "click No_2")
        Assert.True(My_Central_Code.Chk_Block)
        Assert.Contains("AlreRo for AutoCAD cannot use Inventor.dwg", shown)
        Assert.Equal("Stop Msg", My_Central_Code.Temp_Msg_A)
        ' The second call finds no block of that name and shows nothing.
        shown = UI.Run(Sub() My_AutoCAD_Code.Check_Block_Exists_A("Other Block"))
        Assert.False(My_Central_Code.Chk_Block)
        Assert.Equal("", shown)
    End Sub

    <Fact>
    Public Sub Title_block_update_lists_each_layout_in_tab_order_and_aborts_unlicensed()
        Host("A")
        Dim link = Project(False)
        ' The layouts are declared out of tab order. Tab 1 (002) has a title block with only an
        ' OTHER attribute, tab 2 (001) has none, tab 3 (003) matches and takes 4 values, and tab 4
        ' (Cover) has no register row. The report lists them by tab and skips Model, giving 4
        ' Total.
        Dim doc = Core.Application.DocumentManager.Open(Linked("Drawing Sheet Name... Rules.dwg", link,
            {"LAYOUT|Model|0"}.Concat(Insert()) _
            .Concat({"LAYOUT|0006-MEC-00-003|3"}).Concat(Insert("", "Pipe Supports")) _
            .Concat({"LAYOUT|0006-MEC-00-002|1", "INSERT|AlreRo Title Block", "ATTRIB|OTHER|x"}) _
            .Concat({"LAYOUT|0006-MEC-00-001|2", "LAYOUT|Cover|4"}).Concat(Insert()).ToArray()))
        Dim before = Attributes(doc)
        Dim shown = UI.Run(Sub() My_Central_Code.Update_TitleBlock(False), "click Button1")
        Assert.Contains("4 Total", shown)
        Assert.Contains("0  1 | 0006-MEC-00-002 | No Matching Attributes !" & vbLf &
                        "    1  2 | 0006-MEC-00-001 | Title Block Not Recognised" & vbLf &
                        "    2  3 | 0006-MEC-00-003 | Text Revisions Made = 4" & vbLf &
                        "    3  4 | Drawing Not Recognised | No Action has been Taken", shown.Replace(vbCr, ""))
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown)
        Assert.Equal(before, Attributes(doc))
        ' The model space insert keeps an empty DWGNO, which shows that Model was never updated.
        Assert.Contains("Model DWGNO=", before)
    End Sub

    <Fact>
    Public Sub Opening_updates_only_linked_auto_load_drawings_that_are_not_Inventor_drawings()
        Host("A")
        Core.Application.DocumentManager.Open(Linked("Drawing Sheet Name... Idw.dwg", Project(True), {"LAYER|*IDW_BlockReferenceLayer", "LAYOUT|Model|0", "LAYOUT|0006-MEC-00-002|1"}.Concat(Insert()).ToArray()))
        ' Inventor drawings are ignored on open even when linked with auto-load.
        Assert.Equal("", UI.Run(Sub() My_AutoCAD_Code.OpenDrawingEvent(Nothing, EventArgs.Empty)))
        Core.Application.DocumentManager.Open(Method2(Project(False)))
        ' A linked drawing whose project has auto-load off is also left alone.
        Assert.Equal("", UI.Run(Sub() My_AutoCAD_Code.OpenDrawingEvent(Nothing, EventArgs.Empty)))
        Core.Application.DocumentManager.Open(Method2(Project(True)))
        Assert.Contains("Text Revisions Made = 5", UI.Run(Sub() My_AutoCAD_Code.OpenDrawingEvent(Nothing, EventArgs.Empty), "click No_1"))
    End Sub

    <Fact>
    Public Sub Quitting_closes_the_register_and_quits_Excel()
        Host("A")
        Dim excel = CType(My_Central_Code.Excel_Obj, ExcelStandIn.ExcelApplication)
        My_Central_Code.Excel_Pth = Path.Combine(Examples, "_DC Register Template.xlsm")
        ' Checking a sheet opens the register workbook, which On_Quit must then close.
        My_Central_Code.Check_Sheet_Exists("AlreRo Data Entry")
        Assert.Equal(1, excel.Workbooks.Count)
        My_Central_Code.On_Quit()
        Assert.Equal(0, excel.Workbooks.Count)
        Assert.False(excel.Running)
        Assert.Null(My_Central_Code.Excel_Obj)
    End Sub

End Class
