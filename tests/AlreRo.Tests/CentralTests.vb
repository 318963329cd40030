Imports AlreRo_2020
Imports AlreRo_2020.AlreRo_2020

''' <summary>
''' Exercises the central library's routines directly, with the register, project files and dialogs
''' on this machine.
''' </summary>
Public Class CentralTests

    <Fact>
    Public Sub Main_dialog_first_run_creates_project_list_default_project_and_register()
        Dim root = Fresh()
        My_Central_Code.Current_App = "B"
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog())
        Dim list = Path.Combine(root, "ProgramData", "AlreRo", "AlreRo Project.list")
        ' The project list holds name and path lines in pairs, starting with the default project.
        Assert.Equal({"AlreRo Default.dcp", "%UserProfile%\AlreRo"}, File.ReadAllLines(list))
        ' The seven project file lines are read back by Chk_Config as folder, register file,
        ' Xcl_Sheet, Title_Blk, an Auto_Load flag, Mod_Pth and a Mod_Clk flag.
        Assert.Equal({"%UserProfile%\AlreRo", "AlreRo Register.xlsm", "AlreRo Data Entry", "AlreRo Title Block", "False", "UserProfile", "True"},
                     File.ReadAllLines(Path.Combine(root, "User", "AlreRo", "AlreRo Default.dcp")))
        Assert.True(File.Exists(Path.Combine(root, "User", "AlreRo", "AlreRo Register.xlsm")))
        Assert.Contains("AlreRo Default.dcp | %UserProfile%\AlreRo", shown)
    End Sub

    <Fact>
    Public Sub Register_rules_read_headings_drawings_and_the_matched_row()
        My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
        My_Central_Code.Excel_Pth = Path.Combine(Examples, "_DC Register Template.xlsm")
        ' Chk_Sheet must drop to False for an unknown sheet, then rise to True for a real one.
        My_Central_Code.Check_Sheet_Exists("No Such Sheet")
        Assert.False(My_Central_Code.Chk_Sheet)
        My_Central_Code.Check_Sheet_Exists("AlreRo Data Entry")
        Assert.True(My_Central_Code.Chk_Sheet)
        My_Central_Code.Set_Up_Lists_For_Excel_Drawing_Check()
        Assert.Equal({"Drawing Number", "Drawing Title", "Revision", "Date", "Drawn By"}, My_Central_Code.Head_Lst)
        Assert.Equal(6, My_Central_Code.Dwg_List.Count)
        ' The file name does not match, so the row is found through the sheet name. The expected
        ' Data_Lst is that row's cells in heading order.
        My_Central_Code.Check_Drawing_Exists("Drawing Sheet Name... AutoCad Example - Method 2.dwg", "0006-MEC-00-002")
        Assert.Equal(3, My_Central_Code.Dwg_Row)
        Assert.Equal({"0006-MEC-00-002", "Pump Details", "B", "09/11/2026", "AR"}, My_Central_Code.Data_Lst)
        ' File name, then file name and sheet, then sheet alone; ":" and "..." end a sheet name.
        Dim rows = {({"0006-MEC-00-001...... Method 1.dwg", "Layout1"}, 2), ({"0006-MEC-00-001-01... Method 3.dwg", "-2"}, 6),
                    ({"0006-MEC-00-001... Both.dwg", "-01-1"}, 2), ({"Sheets.idw", "0006-MEC-00-002:1"}, 3),
                    ({"Sheets.dwg", "0006-MEC-00-003... Supports"}, 4), ({"Unknown.dwg", "Sheet"}, 0)}
        ' Each case is a file name, a sheet name and the expected one-based row, where 0 means no
        ' match. Chk_Title must be True exactly when a row is found.
        For Each r In rows
            My_Central_Code.Check_Drawing_Exists(r.Item1(0), r.Item1(1))
            Assert.Equal(r.Item2, My_Central_Code.Dwg_Row)
            Assert.Equal(r.Item2 <> 0, My_Central_Code.Chk_Title)
        Next
        ' The last case matched nothing, so the values from the previous match must have been
        ' cleared.
        Assert.Empty(My_Central_Code.Data_Lst)
        My_Central_Code.Close_Reg_User()
    End Sub

    <Fact>
    Public Sub Project_names_are_padded_cleaned_and_given_the_dcp_extension()
        Dim names As New List(Of String)
        Dim shown = UI.Run(Sub()
                               ' "Plant" and "Plant.DCP" both become "Plant.dcp" without a
                               ' message. "ab///" is cleaned to "ab.dcp" with only the
                               ' illegal-character message, while "ab" is padded with "-" to
                               ' "ab---" and gets the length message. The empty name and the one
                               ' with a leading space are both replaced by the example name.
                               For Each n In {"Plant", "Plant.DCP", "Pl/an/t1.", "ab///", "ab", "", " Plant"}
                                   names.Add(My_Central_Code.IsProjNameValid(n))
                               Next
                           End Sub)
        Assert.Equal({"Plant.dcp", "Plant.dcp", "Plant1.dcp", "ab.dcp", "ab---", "Test Project.dcp", "Test Project.dcp"}, names)
        Assert.Equal({"All illegal Characters will be Removed from Name", "All illegal Characters will be Removed from Name",
                      "Project Name must be at least five characters long",
                      "Invalid Project Name. Try similar to below example", "Invalid Project Name. Try similar to below example"},
                     Messages(shown))
    End Sub

    <Fact>
    Public Sub Project_paths_keep_a_prefix_and_lose_doubled_edge_and_illegal_characters()
        Fresh()
        Dim paths As New List(Of String)
        Dim shown = UI.Run(Sub()
                               ' Traces: a doubled or trailing "\" is dropped with a message, "|"
                               ' and "?" are removed, and "Q:\Jobs" is kept but draws a drive
                               ' warning. An empty path becomes the example built from
                               ' UserProfile, so five inputs produce four messages.
                               For Each p In {"%UserProfile%\Jobs\A1", "%UserProfile%\Jobs\\A1\", "%UserProfile%\Jo|bs?", "Q:\Jobs", ""}
                                   paths.Add(My_Central_Code.IsPathNameValid(p))
                               Next
                           End Sub)
        Assert.Equal({"%UserProfile%\Jobs\A1", "%UserProfile%\Jobs\A1", "%UserProfile%\Jobs", "Q:\Jobs",
                      Environment.GetEnvironmentVariable("UserProfile") & "\Client\Project\Drawings"}, paths)
        Assert.Equal({"All illegal Characters will be Removed from Path", "All illegal Characters will be Removed from Path",
                      "There is an error with the Drive part of this Path", "Invalid Project Path. Try similar to below example"},
                     Messages(shown))
    End Sub

    <Fact>
    Public Sub Prefixed_paths_expand_only_through_a_set_variable()
        Dim user = Path.Combine(Fresh(), "User")
        Dim expanded As New List(Of String)
        Dim shown = UI.Run(Sub()
                               ' %UserProfile% expands to the user folder. An unset variable is
                               ' returned unchanged with one message, and a path without a prefix
                               ' passes through silently.
                               For Each p In {"%UserProfile%\Jobs", "%NoSuchVariable%\Jobs", "Jobs"}
                                   expanded.Add(My_Central_Code.Chk_Path(p))
                               Next
                           End Sub)
        Assert.Equal({user & "\Jobs", "%NoSuchVariable%\Jobs", "Jobs"}, expanded)
        Assert.Equal({"The 'Prefix' is NOT a True 'Enviroment Variable'"}, Messages(shown))
    End Sub

    <Fact>
    Public Sub Project_files_set_flags_only_on_True()
        Dim root = Fresh()
        Dim cfg = Path.Combine(root, "p.dcp")
        ' The Auto_Load line holds "true" in lowercase, which leaves Auto_Load False; only the
        ' exact text "True" sets a flag.
        File.WriteAllLines(cfg, {"%UserProfile%\Jobs", "R.xlsm", "Sheet", "Block", "true", "UserProfile", "True"})
        My_Central_Code.Chk_Config(cfg)
        Assert.True(My_Central_Code.Chk_Pointer)
        Assert.False(My_Central_Code.Auto_Load)
        Assert.True(My_Central_Code.Mod_Clk)
        Assert.Equal({"Sheet", "Block", "UserProfile"}, {My_Central_Code.Xcl_Sheet, My_Central_Code.Title_Blk, My_Central_Code.Mod_Pth})
        ' Excel_Pth joins the expanded folder and the register file name with "\".
        Assert.Equal(Path.Combine(root, "User") & "\Jobs\R.xlsm", My_Central_Code.Excel_Pth)
        ' A project file that cannot be found clears Chk_Pointer.
        My_Central_Code.Chk_Config(Path.Combine(root, "missing.dcp"))
        Assert.False(My_Central_Code.Chk_Pointer)
    End Sub

    <Fact>
    Public Sub A_file_counts_as_opened_when_missing_or_held()
        Dim file = Path.Combine(Fresh(), "r.xlsm")
        ' A missing file counts as opened. A free file does not, and one held with FileShare.None
        ' does.
        Assert.True(My_Central_Code.Chk_Opened(file))
        IO.File.WriteAllText(file, "x")
        Assert.False(My_Central_Code.Chk_Opened(file))
        Using IO.File.Open(file, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.True(My_Central_Code.Chk_Opened(file))
        End Using
    End Sub

    <Fact>
    Public Sub Error_levels_name_what_stops_an_update()
        Fresh()
        My_Central_Code.Current_App = "R"
        My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
        Dim link = Project(False)
        Dim jobs = Path.Combine(Environment.GetEnvironmentVariable("UserProfile"), "Jobs")
        Dim cfg = Path.Combine(jobs, "Test Project.dcp")
        Revit_Central_2020.Revit_Code_2020.Rvt_Doc = Autodesk.Revit.DB.ProjectFile.Read(Drawing("p.rvt", "TITLEBLOCK|AlreRo Title Block"))
        ' Each call resets the link, rereads the project file, forces Chk_Pointer, runs the
        ' checks, then closes the register so the next call starts clean.
        Dim level = Function(keyword As String, pointer As Boolean) As Integer
                        My_Central_Code.Keyword = keyword
                        My_Central_Code.Keypath = link(1)
                        My_Central_Code.Chk_Config(cfg)
                        My_Central_Code.Chk_Pointer = pointer
                        My_Central_Code.Chk_Errors()
                        My_Central_Code.Close_Reg_User()
                        Return My_Central_Code.Err_Lvl
                    End Function
        Assert.Equal(0, level(link(0), True))
        Assert.Equal(Help("Textfile0"), My_Central_Code.HelpTxt)
        Assert.Equal(7, level("Not Linked to a Project", True))
        Assert.Equal(6, level(link(0), False))
        ' Line index 2 of the project file is the sheet name. Changing it gives level 2 while the
        ' register is present.
        File.WriteAllLines(cfg, File.ReadAllLines(cfg).Select(Function(l, i) If(i = 2, "Other Sheet", l)).ToArray())
        Assert.Equal(2, level(link(0), True))
        ' Holding the register open with no sharing gives level 3.
        Using IO.File.Open(Path.Combine(jobs, "Register.xlsm"), FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.Equal(3, level(link(0), True))
        End Using
        IO.File.Delete(Path.Combine(jobs, "Register.xlsm"))
        Assert.Equal(4, level(link(0), True))
        Assert.Equal(Help("textfile4"), My_Central_Code.HelpTxt)
        ' The edits pile up. By this point the sheet name is wrong, the register is deleted and
        ' line index 3, the title block name, no longer matches the project's only block type, and
        ' the level is 5.
        File.WriteAllLines(cfg, File.ReadAllLines(cfg).Select(Function(l, i) If(i = 3, "Other Block", l)).ToArray())
        Assert.Equal(5, level(link(0), True))
    End Sub

    <Fact>
    Public Sub Registration_is_a_trial_on_first_use_and_reads_back_what_Save_Rego_writes()
        Dim root = Fresh()
        My_Central_Code.Current_App = "A"
        ' On first use, with nothing saved, the trial registration values are returned and ExpDays
        ' is 0.
        My_Central_Code.Get_Reg_Set("A")
        Assert.Equal({"Compliments Of AlreRo", "30 Day FREE Trial Registration", "00000000000000000000000000000"},
                     {My_Central_Code.Usr_Cont, My_Central_Code.Usr_Name, My_Central_Code.Usr_Code})
        Assert.Equal(0, My_Central_Code.ExpDays)
        My_Central_Code.Usr_Cont = "Jo Citizen"
        My_Central_Code.Usr_Code = "000000000000990000990000000000000000000"
        My_Central_Code.Save_Rego()
        ' For app "A", Save_Rego writes only the AutoCAD licence file, not the Inventor one.
        Assert.True(File.Exists(Path.Combine(root, "ProgramData", "AlreRo", "AlreRo License.aut")))
        Assert.False(File.Exists(Path.Combine(root, "ProgramData", "AlreRo", "AlreRo License.inv")))
        My_Central_Code.Usr_Cont = ""
        My_Central_Code.Get_Reg_Set("A")
        ' Reading back gives the saved contact, while the name stays the trial text.
        Assert.Equal({"Jo Citizen", "30 Day FREE Trial Registration"}, {My_Central_Code.Usr_Cont, My_Central_Code.Usr_Name})
        Assert.Equal(739999 - (Date.Now.Year * 365 + Date.Now.DayOfYear), My_Central_Code.ExpDays)
    End Sub

    <Fact>
    Public Sub Activation_codes_are_refused_for_length_and_mismatch()
        My_Central_Code.Current_App = "A"
        My_Central_Code.Foot_Print()
        ' The codes are empty, 38 characters long, and 39 characters that do not match. Err_Lvl is
        ' reset before each one so that every refusal can be shown to leave it at 0.
        For Each code In {"", New String("0"c, 38), "0000" & "20" & New String("0"c, 33)}
            My_Central_Code.Err_Lvl = 0
            My_Central_Code.Chk_Usr("Jo Citizen", "jo@example.com", "Jo's Office", code)
            Assert.False(My_Central_Code.Chk_License)
            Assert.Equal(0, My_Central_Code.Err_Lvl)
        Next
    End Sub

    <Fact>
    Public Sub Hardware_id_ends_with_the_masked_processor_id_from_WMI()
        My_Central_Code.Foot_Print()
        ' Recomputes the expected suffix by applying the same XOR masking to each processor id
        ' character and writing the result in hex.
        Dim masked = String.Concat(My_Central_Code.GetCPU_ID().Select(Function(c) Hex(Asc(c) Xor 23 Xor 14)))
        Assert.NotEmpty(My_Central_Code.HardwareID)
        Assert.EndsWith(masked, My_Central_Code.HardwareID)
        Dim mac = My_Central_Code.GetMacAddress()
        ' Either no MAC address is returned, or six upper-case hex pairs joined by colons.
        Assert.True(mac = "" OrElse Text.RegularExpressions.Regex.IsMatch(mac, "^([0-9A-F]{2}:){5}[0-9A-F]{2}$"), mac)
    End Sub

    <Fact>
    Public Sub Save_and_path_checks_report_failure_as_False()
        Dim root = Fresh()
        ' SaveIsValid creates a missing folder. It returns False when a file sits where a folder
        ' is needed, as with "f\g".
        Assert.True(Main_Dialog.SaveIsValid(Path.Combine(root, "New")))
        Assert.True(Directory.Exists(Path.Combine(root, "New")))
        IO.File.WriteAllText(Path.Combine(root, "f"), "")
        Assert.False(Main_Dialog.SaveIsValid(Path.Combine(root, "f", "g")))
        Assert.True(Main_Dialog.PathIsValid(Path.Combine(root, "x")))
        ' A NUL character makes PathIsValid return False instead of throwing.
        Assert.False(Main_Dialog.PathIsValid("a" & ChrW(0) & "b"))
    End Sub

    <Fact>
    Public Sub Requests_return_the_body_of_the_answer()
        Dim listener As New System.Net.HttpListener()
        ' A random port on the loopback address makes a clash with another listener unlikely. The
        ' listener answers exactly one request with a fixed body.
        Dim port = New Random().Next(20000, 40000)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim serve = listener.GetContextAsync().ContinueWith(Sub(t)
                                                                Dim body = Text.Encoding.UTF8.GetBytes("You-Are-Up-to-Date")
                                                                t.Result.Response.OutputStream.Write(body, 0, body.Length)
                                                                t.Result.Response.Close()
                                                            End Sub)
        Dim dialog As Main_Dialog = Nothing
        ' The dialog is built inside UI.Run, and its request is then awaited on a pool thread
        ' through .Result.
        UI.Run(Sub() dialog = New Main_Dialog())
        Dim answer = Threading.Tasks.Task.Run(Function() dialog.MakeRequestAsync("http://127.0.0.1:" & port & "/chk")).Result
        listener.Stop()
        Assert.Equal("You-Are-Up-to-Date", answer)
    End Sub

    ''' <summary>The texts of the message boxes a step showed, in order.</summary>
    Private Shared Function Messages(shown As String) As String()
        ' The output is split into blocks at blank lines, and only "[Error_Report]" blocks are
        ' kept. From each one, the trimmed second line is returned as the message text.
        Return shown.Replace(vbCr, "").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries) _
            .Select(Function(d) d.Trim(vbLf(0))).Where(Function(d) d.StartsWith("[Error_Report]")).Select(Function(d) d.Split(vbLf(0))(1).Trim()).ToArray()
    End Function

    Private Shared Function Help(name As String) As String
        ' Reads the named string from the library's own resources, to compare with HelpTxt.
        Return New Resources.ResourceManager("AlreRo_2020.Resources", GetType(Main_Dialog).Assembly).GetString(name)
    End Function

End Class
