' Manages the user's list of AlreRo project configuration files and links the current drawing to
' one of them, with My_Central_Code holding the shared settings and doing the file and Excel work.
' The list is read from "AlreRo Project.list" under ProgramData as name/path line pairs and shown
' in Project_List, where column 0 carries the ✔ marker and subitems 1 and 2 carry name and path.
' Clicking a row runs Open_Config_File, which loads that configuration through Chk_Config and
' copies it into the text boxes. The add, save, reorder and delete handlers then change the rows
' and rewrite the list file through Save_List_File. Keyword and Keypath are only trusted after
' Get_Keys, and Excel_Pth is only trusted after Chk_Config. The public Temp_* fields are scratch
' values shared between methods: Chk_Existing_List reports its result through Temp_Txt and leaves
' Temp_Idx changed.
Imports System.IO
Imports System.Net.Http
Imports AlreRo_2020.AlreRo_2020

Public Class Main_Dialog

    ''' <summary>
    ''' Shared scratch strings. Temp_Txt holds whatever path the current handler is building, and
    ''' after Chk_Existing_List it holds either "Already Exists" or "".
    ''' </summary>
    Public Usr_C, REG_Path, CFG_Path, USR_Env, Temp_Txt As String
    ''' <summary>
    ''' Used by CheckPath_Click. Prfx_ENV is the value of the environment variable named in
    ''' TextBox2, and Prfx_TXT is the same name written as "%NAME%". Cutx_ENV and Cutx_TXT are the
    ''' leading slices of a path of those two lengths, which are compared against the prefixes.
    ''' </summary>
    Public Prfx_TXT, Prfx_ENV, Cutx_TXT, Cutx_ENV, Pth_Txt, Drv_Txt, Temp_Pth, Temp_Reg As String
    Public Temp_Item As ListViewItem

    ''' <summary>
    ''' Temp_Idx serves as a loop counter, a selected-row index and the new-row index in turn. Any
    ''' call to Chk_Existing_List leaves it equal to Proj_List.Count.
    ''' </summary>
    Public Temp_Idx, Mod_Cnt, Temp_Line As Integer

    ''' <summary>
    ''' New_Lst is set when Up/Down reorders rows and cleared by Save_List_File. In_List records
    ''' whether Save_Config_Click found its name/path pair already in the list.
    ''' </summary>
    Public USR, In_List, New_Lst As Boolean

    Public Chg_Sheet As List(Of String) = New List(Of String)
    Public Chg_Name As List(Of String) = New List(Of String)
    Public Chg_Action As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Filled by Save_Config_Click with the five required configuration fields, so that one
    ''' Contains("") check detects any blank field.
    ''' </summary>
    Public Temp_List As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Path_List, Proj_List and the rows of Project_List are kept parallel: index i in each refers
    ''' to the same project, until Up/Down moves a row. Several handlers use Proj_List.Count as the
    ''' index of the next row to be added.
    ''' </summary>
    Public Path_List As List(Of String) = New List(Of String)
    Public Proj_List As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Loads the project list, creating seed files on first run, then finds the row matching the
    ''' drawing's saved keys and builds the ListView with a ✔ on that row.
    ''' </summary>
    Public Sub Form_Main_Dialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ProgramData\AlreRo holds the machine-wide project list file.
        Temp_Pth = Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo"
        Temp_Txt = Temp_Pth + "\AlreRo Project.list"

        New_Lst = False

        If FileIO.FileSystem.FileExists(Temp_Txt) Then

            Path_List.Clear
            Proj_List.Clear

            Dim sr As System.IO.StreamReader
            Dim line As String

            sr = FileIO.FileSystem.OpenTextFileReader(Temp_Txt)

            ' Each pass reads a name line and then a path line. For a file containing "A.dcp" and
            ' "C:\Jobs", this gives Proj_List ["A.dcp"] and Path_List ["C:\Jobs"]. The loop stops
            ' once ReadLine returns Nothing.
            Do
                line = sr.ReadLine()

                ' In VB, Nothing compares equal to "", so this test fails both on a blank line and
                ' at end of file, and nothing is added in either case.
                If line <> "" Then

                    Proj_List.Add(line)

                    line = sr.ReadLine()

                    If line <> "" Then

                        Path_List.Add(line)

                    End If

                End If

            Loop Until line Is Nothing

            sr.Close()
            sr = Nothing

        Else

            If FileIO.FileSystem.DirectoryExists(Temp_Pth) = False Then

                FileIO.FileSystem.CreateDirectory(Temp_Pth)

            End If

            ' This seeds the file with the default project, but Proj_List stays empty on this
            ' branch and is filled in memory further down.
            Dim sw As New System.IO.StreamWriter(Temp_Txt)

            sw.WriteLine("AlreRo Default.dcp")
            sw.WriteLine("%UserProfile%\AlreRo")
            sw.Close

        End If

        ' Temp_Pth is reused, now pointing at the per-user AlreRo folder that holds the default
        ' configuration and register.
        Temp_Pth = Environment.GetEnvironmentVariable("UserProfile") + "\AlreRo"
        Temp_Txt = Temp_Pth + "\AlreRo Default.dcp"

        If FileIO.FileSystem.FileExists(Temp_Txt) = False Then

            If FileIO.FileSystem.DirectoryExists(Temp_Pth) = False Then

                FileIO.FileSystem.CreateDirectory(Temp_Pth)

            End If

            ' The seven lines follow the same order Save_Data writes: register path, register
            ' name, sheet, title block, auto-load flag, prefix variable and multi-user flag.
            Dim sw As New System.IO.StreamWriter(Temp_Txt)

            sw.WriteLine("%UserProfile%\AlreRo")
            sw.WriteLine("AlreRo Register.xlsm")
            sw.WriteLine("AlreRo Data Entry")
            sw.WriteLine("AlreRo Title Block")
            sw.WriteLine("False")
            sw.WriteLine("UserProfile")
            sw.WriteLine("True")
            sw.Close

            Temp_Pth += "\AlreRo Register.xlsm"

            ' The template register is located relative to the application folder and copied only
            ' when no register exists yet, so a user's own file is never replaced.
            Temp_Txt = My.Application.Info.DirectoryPath + "\..\Examples\_DC Register Template.xlsm"
            If FileIO.FileSystem.FileExists(Temp_Pth) = False Then FileIO.FileSystem.CopyFile(Temp_Txt, Temp_Pth)

        End If

        ' Keeps the in-memory lists in step with a freshly seeded list file.
        If Proj_List.Count = 0 Then

            Proj_List.Add("AlreRo Default.dcp")
            Path_List.Add("%UserProfile%\AlreRo")

        End If

        ' Get_Keys has to run before Keyword and Keypath are read.
        My_Central_Code.Get_Keys

        ' Proj_Def of -1 means no row matches the linked keys. The comparison here is
        ' case-sensitive, and if several rows match, the last one wins.
        My_Central_Code.Proj_Def = -1 : Temp_Idx = 0

        For Each Item In Proj_List

            If Item = My_Central_Code.Keyword And Path_List(Temp_Idx) = My_Central_Code.Keypath Then

                My_Central_Code.Proj_Def = Temp_Idx

            End If

            Temp_Idx += 1

        Next

        Temp_Idx = 0

        ' Row i takes its name and path from index i of the parallel lists. The other handlers
        ' read SubItems.Item(1) as the name and SubItems.Item(2) as the path.
        For Each Item In Proj_List

            If Temp_Idx = My_Central_Code.Proj_Def Then

                Project_List.Items.Add("✔")
                Project_List.Items(Temp_Idx).SubItems.Add(Proj_List(Temp_Idx))
                Project_List.Items(Temp_Idx).SubItems.Add(Path_List(Temp_Idx))

            Else

                Project_List.Items.Add(" ")
                Project_List.Items(Temp_Idx).SubItems.Add(Proj_List(Temp_Idx))
                Project_List.Items(Temp_Idx).SubItems.Add(Path_List(Temp_Idx))

            End If

            Temp_Idx += 1

        Next

        Label21.Text = ""

        TextBox3.Text = ""
        Label23.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""

        Project_List.ContextMenuStrip = ContextMenuStrip1

        ' Label4's colour doubles as the link state: Saveto_List_Click tests for Red to refuse
        ' saving an unlinked drawing.
        If My_Central_Code.Keyword = "Not Linked to a Project" Then

            Label4.ForeColor = Drawing.Color.Red
            Label4.Text = ("✖")

        Else

            Label4.ForeColor = Drawing.Color.Lime
            Label4.Text = ("✔")

        End If

        PictureBox1.Image = My.Resources.AlreRo_inter_link_00
        Label3.Text = "AlreRo"

        Label20.Text = ""

        If My_Central_Code.Usr_Code = "00000000000000000000000000000" Then

            Label20.Text = "Select 'HELP' then 'Go Activate' to claim your 30 day FREE User Registration"

            Exit Sub

        End If

        ' Shows the reminder when fewer than 7 days remain. For example, ExpDays of 6 gives "...
        ' Reminder: 6".
        If My_Central_Code.ExpDays < 7 Then Label20.Text = "Select 'HELP' then 'Go Register' for fully operational software. Reminder: " + My_Central_Code.ExpDays.ToString

    End Sub

    ''' <summary>
    ''' Copies the configuration loaded by Chk_Config from My_Central_Code into the form. A row must
    ''' be selected, because the project name and path come from SelectedIndices(0). When the
    ''' multi-user flag is on, the prefix box is locked read-only.
    ''' </summary>
    Private Sub Pop_Main_Dialog()

        If My_Central_Code.Auto_Load Then
            CheckBox1.CheckState = CheckState.Checked
        Else
            CheckBox1.CheckState = CheckState.Unchecked
        End If
        If My_Central_Code.Mod_Clk Then
            CheckBox2.CheckState = CheckState.Checked
            TextBox2.ReadOnly = True
        Else
            CheckBox2.CheckState = CheckState.Unchecked
            TextBox2.ReadOnly = False
        End If

        TextBox1.Text = My_Central_Code.Xcl_Path
        TextBox2.Text = My_Central_Code.Mod_Pth
        TextBox4.Text = My_Central_Code.Xcl_Name
        TextBox5.Text = My_Central_Code.Title_Blk
        TextBox9.Text = My_Central_Code.Xcl_Sheet

        TextBox12.Text = Project_List.Items(Project_List.SelectedIndices(0)).SubItems.Item(2).Text
        TextBox13.Text = Project_List.Items(Project_List.SelectedIndices(0)).SubItems.Item(1).Text
        TextBox3.Text = My_Central_Code.Err_Lvl.ToString
        Label23.Text = My_Central_Code.HelpTxt
        TextBox7.Text = My_Central_Code.Xcl_Path
        TextBox7.ReadOnly = False
        TextBox8.Text = My_Central_Code.Xcl_Name
        TextBox8.ReadOnly = False
        Label21.Text = ""

    End Sub

    ''' <summary>
    ''' Blanks the configuration fields and also clears Auto_Load and Mod_Clk in My_Central_Code, so
    ''' a later save writes False unless the boxes are ticked again.
    ''' </summary>
    Private Sub Clr_cfg_text()

        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        Label23.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""

        TextBox12.Text = ""
        TextBox13.Text = ""
        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox2.CheckState = CheckState.Unchecked
        My_Central_Code.Auto_Load = False
        My_Central_Code.Mod_Clk = False

    End Sub

    ''' <summary>
    ''' Loads the selected row's configuration file, built as Chk_Path(path column) + "\" + name,
    ''' into the form, and runs the register error check when Excel is available.
    ''' </summary>
    Private Sub Open_Config_File()

        My_Central_Code.Get_Keys
        Temp_Idx = Project_List.SelectedIndices(0)

        Temp_Txt = My_Central_Code.Chk_Path(Project_List.Items(Temp_Idx).SubItems.Item(2).Text) + "\" + Project_List.Items(Temp_Idx).SubItems.Item(1).Text

        If System.IO.File.Exists(Temp_Txt) Then

            ' Excel_Pth is cleared before Chk_Config because the other handlers treat an empty
            ' Excel_Pth after the call as "configuration not found".
            My_Central_Code.Excel_Pth = ""
            My_Central_Code.Chk_Config(Temp_Txt)
            Pop_Main_Dialog()
            ' The keys are taken from the row just shown, so later Chk_Errors and Check_Drawing
            ' work against this project.
            My_Central_Code.Keyword = TextBox13.Text
            My_Central_Code.Keypath = TextBox12.Text
            My_Central_Code.Excel_Pth = TextBox1.Text + "\" + TextBox4.Text
            ' Without an Excel object the error check is skipped, but the name and path boxes are
            ' still filled below.
            If My_Central_Code.Excel_Obj Is Nothing Then
                My_Central_Code.Error_Msg("AlreRo needs Office ® Excel ® to be installed.")
            Else
                My_Central_Code.Chk_Errors
                My_Central_Code.Close_Reg_User
                TextBox3.Text = My_Central_Code.Err_Lvl.ToString
                Label23.Text = My_Central_Code.HelpTxt

            End If

            TextBox7.Text = My_Central_Code.Keypath
            TextBox8.Text = My_Central_Code.Keyword

        Else

            ' For a missing file, the error level is set to 6 with its help text, and the row's
            ' name and path are kept with a default prefix so the user can save a new file there.
            ' The selection is dropped so that a click on the same row reloads it.
            My_Central_Code.Error_Msg("Project Configuration File Not Found on this Path")
            My_Central_Code.Err_Lvl = 6
            My_Central_Code.HelpTxt = My.Resources.TextFile6
            Clr_cfg_text()
            TextBox13.Text = Project_List.Items(Temp_Idx).SubItems.Item(1).Text
            TextBox12.Text = Project_List.Items(Temp_Idx).SubItems.Item(2).Text
            TextBox2.Text = "UserProfile"
            Project_List.SelectedItems.Clear()
            Project_List.FocusedItem.Focused = False

        End If

    End Sub

    ''' <summary>
    ''' Writes the list from the ListView rather than from Proj_List, so any Up/Down order is what
    ''' gets persisted. The two-lines-per-row format matches what the Load handler reads.
    ''' </summary>
    Private Sub Save_List_File()

        Dim line As ListViewItem

        Dim sw As New System.IO.StreamWriter(Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo\AlreRo Project.list")

        For Each line In Project_List.Items
            sw.WriteLine(line.SubItems.Item(1).Text)
            sw.WriteLine(line.SubItems.Item(2).Text)
        Next

        sw.Close
        New_Lst = False

    End Sub

    ''' <summary>
    ''' Lets the user pick a register file and splits it into name, folder and extension. In
    ''' multi-user mode it rewrites the folder with a %VAR% prefix.
    ''' </summary>
    Private Sub New_Register_Click(sender As Object, e As EventArgs) Handles New_Register.Click

        ' Read before the dialog opens, from whatever variable name is currently in the prefix
        ' box.
        Dim Env_Value As String = Environment.GetEnvironmentVariable(TextBox2.Text)

        Temp_Txt = My_Central_Code.Chk_Path(TextBox1.Text)
        OpenFileDialog1.Title = "Select a Drawing Register (Excel Spreadsheet) to Link with the Current Drawing"
        OpenFileDialog1.Filter = "Excel Files|*.xl*;*.csv;*.txt"
        OpenFileDialog1.InitialDirectory = Temp_Txt
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        My_Central_Code.Dialog_Response = OpenFileDialog1.FileName

        ' Cancelling the dialog leaves FileName empty, so nothing is changed.
        If My_Central_Code.Dialog_Response = "" Then Exit Sub

        Temp_Txt = My_Central_Code.Dialog_Response

        My_Central_Code.Xcl_Name = Path.GetFileName(Temp_Txt)
        My_Central_Code.Xcl_Path = Path.GetDirectoryName(Temp_Txt)
        My_Central_Code.Xcl_Type = Path.GetExtension(Temp_Txt)

        If CheckBox2.CheckState = CheckState.Checked And Env_Value <> "" Then

            ' This prefix match is a case-sensitive comparison of leading characters. With
            ' UserProfile = C:\Users\Ann, picking C:\Users\Ann\Reg\R.xlsm gives Xcl_Path
            ' "%UserProfile%\Reg". Mid with length 999 takes the rest of the path.
            If Env_Value = Mid(My_Central_Code.Xcl_Path, 1, Env_Value.Length) Then

                My_Central_Code.Xcl_Path = "%" + TextBox2.Text + "%" + Mid(My_Central_Code.Xcl_Path, Env_Value.Length + 1, 999)

            Else

                ' A folder outside the variable's location switches multi-user off, and the
                ' existing paths are expanded back to plain form.
                My_Central_Code.Error_Msg("Register path prefix is NOT suitable for Multi-Users")
                CheckBox2.CheckState = CheckState.Unchecked
                TextBox2.ReadOnly = False
                My_Central_Code.Mod_Clk = False
                TextBox1.Text = My_Central_Code.Chk_Path(TextBox1.Text)
                TextBox12.Text = My_Central_Code.Chk_Path(TextBox12.Text)

            End If

        End If

        TextBox4.Text = My_Central_Code.Xcl_Name
        TextBox1.Text = My_Central_Code.Xcl_Path
        If TextBox2.Text = "" Then TextBox2.Text = "UserProfile"

        ' A .csv or .txt register has no sheets, so its base name is used instead. For example,
        ' "Reg.csv" gives "Reg".
        If My_Central_Code.Xcl_Type = ".csv" Or My_Central_Code.Xcl_Type = ".txt" Then TextBox9.Text = Path.GetFileNameWithoutExtension(Temp_Txt)

    End Sub

    ''' <summary>
    ''' Auto-load can only be switched on once both the project path and the project name are filled
    ''' in. Unticking does not change Auto_Load here; Save_Config_Click copies the box state when it
    ''' saves.
    ''' </summary>
    Private Sub CheckAuto_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click

        If CheckBox1.CheckState = CheckState.Checked Then

            If TextBox12.Text <> "" And TextBox13.Text <> "" Then

                My_Central_Code.Auto_Load = True

            Else

                My_Central_Code.Auto_Load = False
                CheckBox1.CheckState = CheckState.Unchecked

            End If

        End If

    End Sub

    ''' <summary>
    ''' The Click event fires after the box has already toggled, so the code reads the new state.
    ''' Once all users confirm, ticking rewrites both the project path and the register path into
    ''' %VAR% form, and unticking expands them back through Chk_Path. A declined confirmation or an
    ''' empty prefix restores the previous tick state.
    ''' </summary>
    Private Sub CheckPath_Click(sender As Object, e As EventArgs) Handles CheckBox2.Click

        If TextBox2.Text <> "" Then

            Prfx_ENV = Environment.GetEnvironmentVariable(TextBox2.Text)

            If Prfx_ENV <> "" Then

                ' Cleared first so that only an explicit yes in the Save_Config dialog, which
                ' comes back through Write_Config, lets the change go ahead.
                My_Central_Code.Write_Config = False
                Dim Write_Config_Dialog As New Save_Config

                My_Central_Code.Error_Msg("Prefix = " + Prfx_ENV)
                My_Central_Code.txt = "Do All Multi-Users Agree to this Action ?"
                Write_Config_Dialog.ShowDialog()

                If My_Central_Code.Write_Config Then

                    REG_Path = TextBox1.Text
                    CFG_Path = TextBox12.Text
                    Prfx_TXT = "%" + TextBox2.Text + "%"

                    If CheckBox2.CheckState = CheckState.Checked Then

                        My_Central_Code.Mod_Clk = True
                        TextBox2.ReadOnly = True
                        ' Both leading slices are compared to tell an already-prefixed path from a
                        ' plain one. For example, "%UserProfile%\Jobs" matches Prfx_TXT and is
                        ' left unchanged.
                        Cutx_ENV = Mid(CFG_Path, 1, Prfx_ENV.Length)
                        Cutx_TXT = Mid(CFG_Path, 1, Prfx_TXT.Length)

                        If Cutx_TXT <> Prfx_TXT Then

                            If Cutx_ENV = Prfx_ENV Then

                                Temp_Txt = Mid(CFG_Path, Prfx_ENV.Length + 1, 999)
                                TextBox12.Text = Prfx_TXT + Temp_Txt

                            Else

                                My_Central_Code.Error_Msg("Project path prefix is NOT suitable for Multi-Users")
                                ' A project path outside the variable's location is replaced by a
                                ' placeholder folder under that location.
                                TextBox12.Text = Prfx_ENV + "\Client\Project\Drawings"

                            End If

                            If My_Central_Code.Mod_Clk = False Then TextBox12.Text = My_Central_Code.Chk_Path(TextBox12.Text)

                        End If

                        ' The same conversion is applied to the register path. A mismatch here
                        ' does switch multi-user off, and the next line then expands the register
                        ' path back.
                        Cutx_ENV = Mid(REG_Path, 1, Prfx_ENV.Length)
                        Cutx_TXT = Mid(REG_Path, 1, Prfx_TXT.Length)

                        If Cutx_TXT <> Prfx_TXT Then

                            If Cutx_ENV = Prfx_ENV Then

                                Temp_Txt = Mid(REG_Path, Prfx_ENV.Length + 1, 999)
                                TextBox1.Text = Prfx_TXT + Temp_Txt

                            Else

                                My_Central_Code.Error_Msg("Register path prefix is NOT suitable for Multi-Users")
                                CheckBox2.CheckState = CheckState.Unchecked
                                TextBox1.Select()
                                My_Central_Code.Mod_Clk = False
                                TextBox2.ReadOnly = False

                            End If

                            If My_Central_Code.Mod_Clk = False Then TextBox1.Text = My_Central_Code.Chk_Path(TextBox1.Text)

                        End If

                    Else

                        My_Central_Code.Mod_Clk = False
                        TextBox2.ReadOnly = False

                        TextBox12.Text = My_Central_Code.Chk_Path(CFG_Path)
                        TextBox1.Text = My_Central_Code.Chk_Path(REG_Path)

                    End If

                Else

                    ' Declined: the box is put back to its state before the click.
                    If CheckBox2.CheckState = CheckState.Checked Then

                        CheckBox2.CheckState = CheckState.Unchecked

                    Else

                        CheckBox2.CheckState = CheckState.Checked

                    End If

                End If

            Else

                My_Central_Code.Error_Msg("The 'Prefix' is NOT a True 'Enviroment Variable'")
                CheckBox2.CheckState = CheckState.Unchecked

            End If

        Else

            ' With no variable name the option cannot apply, so the click is undone.
            If CheckBox2.CheckState = CheckState.Checked Then

                CheckBox2.CheckState = CheckState.Unchecked

            Else

                CheckBox2.CheckState = CheckState.Checked

            End If

        End If

    End Sub

    ''' <summary>
    ''' Free_Sample only runs after Chk_Usr has refreshed the user fields and Chk_License has
    ''' passed.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        My_Central_Code.Chk_Usr(My_Central_Code.Usr_Cont, My_Central_Code.Usr_Mail, My_Central_Code.Usr_Name, My_Central_Code.Usr_Code)

        If My_Central_Code.Chk_License Then

            My_Central_Code.Free_Sample

        Else

            My_Central_Code.Error_Msg(" Sorry, Only Registered Users can make Changes")

        End If

    End Sub

    ''' <summary>
    ''' Tests writability by actually creating the directory with MkDir, so a True result leaves the
    ''' folder in place. Any exception gives False.
    ''' </summary>
    Public Shared Function SaveIsValid(inputPath As String) As Boolean

        Try

            MkDir(inputPath)

        Catch Ex As Exception

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Only checks that GetFullPath accepts the string; the path does not have to exist.
    ''' </summary>
    Public Shared Function PathIsValid(inputPath As String) As Boolean

        Try

            System.IO.Path.GetFullPath(inputPath)

        Catch Ex As Exception

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' A left click on a row selects it and loads its configuration, while a click on empty space
    ''' only blanks the fields. A right click selects the row under the pointer so the context menu
    ''' acts on it.
    ''' </summary>
    Private Sub Project_List_MouseDown(sender As Object, e As MouseEventArgs) Handles Project_List.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            If Project_List.GetItemAt(e.X, e.Y) IsNot Nothing Then

                Project_List.GetItemAt(e.X, e.Y).Selected = True

                Open_Config_File()

            Else

                Clr_cfg_text()

            End If

        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then

            If Project_List.GetItemAt(e.X, e.Y) IsNot Nothing Then

                Project_List.GetItemAt(e.X, e.Y).Selected = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens the privacy policy page with the default shell handler.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        System.Diagnostics.Process.Start("https://www.cad-tools.example/Privacy_Policy.html")

    End Sub

    ''' <summary>
    ''' The Add_Project dialog returns its result through Temp_Name and Temp_Path, with "Exit" as
    ''' the cancel value. The duplicate test is case-insensitive because both arguments are
    ''' upper-cased.
    ''' </summary>
    Private Sub Addto_List_Click(sender As Object, e As EventArgs) Handles Addto_List.Click

        Dim Add_Project_Dialog As New Add_Project

        My_Central_Code.By_Dialog = True
        Add_Project_Dialog.ShowDialog()
        My_Central_Code.By_Dialog = False

        If My_Central_Code.Temp_Name = "Exit" Then Exit Sub

        Chk_Existing_List(My_Central_Code.Temp_Name.ToUpper, My_Central_Code.Temp_Path.ToUpper)

        If Temp_Txt <> "Already Exists" Then

            Path.GetFullPath(My_Central_Code.Temp_Path)

            ' Items.Count before the Add is the index the new row will get.
            My_Central_Code.Proj_Def = Project_List.Items.Count

            My_Central_Code.Get_Keys

            ' The new row gets the ✔ only if it exactly matches the drawing's current keys.
            If My_Central_Code.Temp_Name = My_Central_Code.Keyword And My_Central_Code.Temp_Path = My_Central_Code.Keypath Then

                Project_List.Items.Add("✔")

            Else

                Project_List.Items.Add(" ")

            End If

            Project_List.Items.Item(My_Central_Code.Proj_Def).SubItems.Add(My_Central_Code.Temp_Name)
            Project_List.Items.Item(My_Central_Code.Proj_Def).SubItems.Add(My_Central_Code.Temp_Path)

            Proj_List.Add(My_Central_Code.Temp_Name)
            Path_List.Add(My_Central_Code.Temp_Path)

            Save_List_File()

        Else

            My_Central_Code.Error_Msg("The Project and Path already exist in your List !")

        End If

    End Sub

    Public Sub Button3_Click(sender As Object, e As EventArgs)

        ' Persists an Up/Down reordering only if one happened.
        If New_Lst Then Save_List_File() : New_Lst = False

        Project_List.Select()

    End Sub

    ''' <summary>
    ''' Moves the selected row one place down by removing it and reinserting it. For example,
    ''' [A,B,C] with A selected becomes [B,A,C]. The last row does not move. Only the ListView
    ''' changes, so New_Lst flags the list for saving.
    ''' </summary>
    Private Sub Item_Down_Click(sender As Object, e As EventArgs) Handles Item_Down.Click

        If Project_List.SelectedItems.Count = 0 Then

            My_Central_Code.Error_Msg("Please Highlight your Selection And Try Again")

            Exit Sub

        End If

        If Project_List.SelectedItems(0).Index + 1 <> Project_List.Items.Count Then

            Temp_Idx = Project_List.SelectedItems(0).Index

            Temp_Item = Project_List.SelectedItems(0)

            Project_List.Items.Remove(Temp_Item)

            Project_List.Items.Insert(Temp_Idx + 1, Temp_Item)

            New_Lst = True

        End If

        Project_List.Select()

    End Sub

    ''' <summary>
    ''' The mirror of Item_Down_Click: the row moves one place up, and row 0 does not move.
    ''' </summary>
    Private Sub Item_Up_Click(sender As Object, e As EventArgs) Handles Item_Up.Click

        If Project_List.SelectedItems.Count = 0 Then

            My_Central_Code.Error_Msg("Please Highlight your Selection And Try Again")

            Exit Sub

        End If

        If Project_List.SelectedItems(0).Index <> 0 Then

            Temp_Idx = Project_List.SelectedItems(0).Index

            Temp_Item = Project_List.SelectedItems(0)

            Project_List.Items.Remove(Temp_Item)

            Project_List.Items.Insert(Temp_Idx - 1, Temp_Item)

            New_Lst = True

        End If

        Project_List.Select()

    End Sub

    ''' <summary>
    ''' Removes the selected project from the list, optionally deleting its configuration file after
    ''' confirmation, with a second all-users confirmation in multi-user mode. It then clears the
    ''' form and rewrites the list file.
    ''' </summary>
    Private Sub Delete_frList_Click(sender As Object, e As EventArgs) Handles Delete_frList.Click

        ' False by default, so when no prompt is shown the file is kept.
        My_Central_Code.Write_Config = False

        If Project_List.SelectedItems.Count = 0 Then

            My_Central_Code.Error_Msg("Please Highlight your Selection and Try it Again")

            Exit Sub

        End If

        Dim Write_Config_Dialog As New Save_Config

        Temp_Txt = My_Central_Code.Chk_Path(TextBox12.Text) + "\" + TextBox13.Text

        My_Central_Code.txt = "Deleting the Configuration File as well ?"

        ' A path still starting with "%" after Chk_Path is not prompted for, so Write_Config stays
        ' False and the file is not deleted.
        If System.IO.File.Exists(Temp_Txt) And Mid(Temp_Txt, 1, 1) <> "%" Then Write_Config_Dialog.ShowDialog()

        If My_Central_Code.Write_Config And CheckBox2.CheckState = CheckState.Checked Then

            My_Central_Code.txt = " Do All Multi-Users Agree to this Action ?"
            Write_Config_Dialog.ShowDialog()

        End If

        If My_Central_Code.Write_Config Then DEL_File(Temp_Txt)

        ' The row to remove is taken from FocusedItem.
        Temp_Idx = Project_List.FocusedItem.Index

        ' The name and path are removed as a pair: another entry may share either, and Up/Down
        ' move rows without reordering the lists.
        For i = 0 To Proj_List.Count - 1
            If Proj_List(i) = Project_List.Items(Temp_Idx).SubItems.Item(1).Text And Path_List(i) = Project_List.Items(Temp_Idx).SubItems.Item(2).Text Then
                Proj_List.RemoveAt(i)
                Path_List.RemoveAt(i)
                Exit For
            End If
        Next

        Project_List.Items(Temp_Idx).Remove()

        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        Label23.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox12.Text = ""
        TextBox13.Text = ""
        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox2.CheckState = CheckState.Unchecked
        My_Central_Code.Auto_Load = False
        My_Central_Code.Mod_Clk = False

        Save_List_File()

    End Sub

    Private Sub Remove_Link_Click(sender As Object, e As EventArgs) Handles Remove_Link.Click

        ' "Not Linked to a Project" is the sentinel that the other handlers test Keyword and
        ' Keypath against.
        My_Central_Code.Keyword = "Not Linked to a Project"
        My_Central_Code.Keypath = "Not Linked to a Project"
        My_Central_Code.Keyprfx = "Not Linked to a Project"

        Label4.ForeColor = Drawing.Color.Red
        Label4.Text = ("✖")

        ' Set_Keys persists the cleared keys, and then every row's ✔ marker is blanked.
        My_Central_Code.Set_Keys

        For Each item In Project_List.Items

            item.text = ""

        Next

        My_Central_Code.Proj_Def = -1

    End Sub

    ''' <summary>
    ''' Adds the drawing's current linked project to the list if that name/path pair is not already
    ''' there.
    ''' </summary>
    Private Sub Saveto_List_Click(sender As Object, e As EventArgs) Handles Saveto_List.Click

        If Label4.ForeColor = Drawing.Color.Red Then

            My_Central_Code.Error_Msg("The Current Drawing is Not Linked to a Project File")

            Exit Sub

        End If

        Chk_Existing_List(My_Central_Code.Keyword.ToUpper, My_Central_Code.Keypath.ToUpper)

        ' Chk_Existing_List has just changed Temp_Idx, so it is reset to Proj_List.Count, the
        ' index of the row about to be added.
        Temp_Idx = Proj_List.Count

        If Temp_Txt <> "Already Exists" Then

            Project_List.Items.Add("✔")
            Project_List.Items.Item(Temp_Idx).SubItems.Add(My_Central_Code.Keyword)
            Project_List.Items.Item(Temp_Idx).SubItems.Add(My_Central_Code.Keypath)

            Project_List.Refresh

            Proj_List.Add(My_Central_Code.Keyword)
            Path_List.Add(My_Central_Code.Keypath)

            Label4.ForeColor = Drawing.Color.Lime
            Label4.Text = ("✔")

            Save_List_File()

        Else

            My_Central_Code.Error_Msg("The Project and Path already exist in your List !")

        End If

    End Sub

    ''' <summary>
    ''' Saves the project configuration from the form. A corrected name or path from the Is*Valid
    ''' checks is shown and the save stops, so the user reviews it and clicks again. After that come
    ''' the blank-field check, multi-user path conversion, folder creation, duplicate and overwrite
    ''' checks, Save_Data, and adding a new row.
    ''' </summary>
    Private Sub Save_Config_Click(sender As Object, e As EventArgs) Handles Save_Config.Click

        My_Central_Code.Chk_Usr(My_Central_Code.Usr_Cont, My_Central_Code.Usr_Mail, My_Central_Code.Usr_Name, My_Central_Code.Usr_Code)

        If My_Central_Code.Chk_License Then

            My_Central_Code.Temp_Name = My_Central_Code.IsProjNameValid(TextBox13.Text)

            If TextBox13.Text <> My_Central_Code.Temp_Name Then

                TextBox13.Text = My_Central_Code.Temp_Name

            Else

                My_Central_Code.Temp_Path = My_Central_Code.IsPathNameValid(TextBox12.Text)

                If TextBox12.Text <> My_Central_Code.Temp_Path Then

                    TextBox12.Text = My_Central_Code.Temp_Path
                    ' A corrected path also resets the prefix variable name.
                    TextBox2.Text = "Userprofile"

                Else

                    Temp_List.Clear
                    Temp_List.Add(TextBox1.Text)
                    Temp_List.Add(TextBox2.Text)
                    Temp_List.Add(TextBox4.Text)
                    Temp_List.Add(TextBox5.Text)
                    Temp_List.Add(TextBox9.Text)

                    If Not Temp_List.Contains("") Then

                        ' Starts as True. The dialogs below report their answer through
                        ' Write_Config, and any refusal or failure clears it.
                        My_Central_Code.Write_Config = True

                        Dim Env_Value As String = Environment.GetEnvironmentVariable(TextBox2.Text)

                        Temp_Txt = TextBox12.Text

                        If Temp_Txt <> "" Then

                            ' AndAlso matters here: an unset variable gives Nothing, which equals
                            ' "", so Env_Value.Length is never evaluated on Nothing.
                            If CheckBox2.CheckState = CheckState.Checked AndAlso Env_Value <> "" AndAlso Env_Value = Mid(Temp_Txt, 1, Env_Value.Length) Then

                                Temp_Txt = My_Central_Code.Chk_Path(Temp_Txt)

                                If Env_Value = Mid(Temp_Txt, 1, Env_Value.Length) Then

                                    ' With TextBox2 = "UserProfile" and its value C:\Users\Ann,
                                    ' the path C:\Users\Ann\Jobs becomes "%UserProfile%\Jobs".
                                    Temp_Txt = "%" + TextBox2.Text + "%" + Mid(Temp_Txt, Env_Value.Length + 1, 999)

                                    If Temp_Txt <> TextBox12.Text Then

                                        My_Central_Code.Error_Msg("Changing your Path to suit the Multi-User Option")
                                        TextBox12.Text = Temp_Txt

                                    End If

                                Else

                                    My_Central_Code.Error_Msg("Project path prefix is NOT suitable for Multi-Users")
                                    My_Central_Code.Write_Config = False
                                    ' The save is cancelled and a placeholder folder under the
                                    ' user profile is suggested.
                                    TextBox12.Text = Environment.GetEnvironmentVariable("UserProfile") + "\Client\Project\Drawings"

                                End If

                            Else

                                TextBox12.Text = Temp_Txt

                            End If

                            ' If the folder is missing and the user agrees, SaveIsValid creates
                            ' it. Failing to create it cancels the save.
                            If Not System.IO.Directory.Exists(My_Central_Code.Chk_Path(TextBox12.Text)) Then

                                Dim Create_Directory_Dialog As New Save_Config

                                My_Central_Code.txt = "Directory Not found. Want to create one ?"
                                Create_Directory_Dialog.ShowDialog()

                                If My_Central_Code.Write_Config Then

                                    If Not SaveIsValid(My_Central_Code.Chk_Path(TextBox12.Text)) Then

                                        My_Central_Code.Error_Msg("You do Not have permission to use this directory !")
                                        My_Central_Code.Write_Config = False

                                    End If

                                End If

                            End If

                            ' A duplicate pair still allows the file to be written, but In_List
                            ' stops a second row being added.
                            Chk_Existing_List(TextBox13.Text.ToUpper, TextBox12.Text.ToUpper)

                            If Temp_Txt = "Already Exists" Then

                                My_Central_Code.Error_Msg("The Project and Path already exist in your List !")
                                In_List = True

                            Else

                                In_List = False

                            End If

                            If My_Central_Code.Write_Config Then

                                If File.Exists(My_Central_Code.Chk_Path(TextBox12.Text) + "\" + TextBox13.Text) Then

                                    Dim Write_File_Dialog As New Save_Config

                                    ' The answer to this overwrite prompt lands in Write_Config,
                                    ' which is tested again before Save_Data.
                                    My_Central_Code.txt = "Project File exists on this Path. Overwrite it ?"
                                    Write_File_Dialog.ShowDialog()

                                Else

                                    My_Central_Code.Error_Msg("AlreRo will create a NEW 'Project File'")

                                End If

                                If CheckBox1.CheckState = CheckState.Checked Then

                                    My_Central_Code.Auto_Load = True

                                Else

                                    My_Central_Code.Auto_Load = False

                                End If

                                If CheckBox2.CheckState = CheckState.Checked Then

                                    My_Central_Code.Mod_Clk = True

                                Else

                                    My_Central_Code.Mod_Clk = False

                                End If

                                ' Save_Data writes from My_Central_Code, not from the controls, so
                                ' the form values have to be copied across first.
                                My_Central_Code.Mod_Pth = TextBox2.Text
                                My_Central_Code.Xcl_Path = TextBox1.Text
                                My_Central_Code.Xcl_Name = TextBox4.Text
                                My_Central_Code.Xcl_Sheet = TextBox9.Text
                                My_Central_Code.Title_Blk = TextBox5.Text

                                If My_Central_Code.Write_Config Then

                                    Save_Data(My_Central_Code.Chk_Path(TextBox12.Text) + "\" + TextBox13.Text)

                                Else

                                    My_Central_Code.Error_Msg("The 'Linked Project File' data has not been saved ?")

                                End If

                                If Not In_List Then

                                    If TextBox13.Text = My_Central_Code.Keyword And TextBox12.Text = My_Central_Code.Keypath Then

                                        Project_List.Items.Add("✔")

                                    Else

                                        Project_List.Items.Add(" ")

                                    End If

                                    ' Proj_List.Count is used as the new row index, which holds as
                                    ' long as the ListView and Proj_List have the same length.
                                    Project_List.Items(Proj_List.Count).SubItems.Add(TextBox13.Text)
                                    Project_List.Items(Proj_List.Count).SubItems.Add(TextBox12.Text)

                                    Proj_List.Add(TextBox13.Text)
                                    Path_List.Add(TextBox12.Text)

                                    Save_List_File()

                                End If

                            End If

                        End If

                    Else

                        My_Central_Code.Error_Msg("The 'Linked Project File' data entry is not complete")

                    End If

                End If

            End If

        Else

            My_Central_Code.Error_Msg(" Sorry, Only Registered Users can make Changes")

        End If

    End Sub

    ''' <summary>
    ''' Links the drawing to the selected project by storing its name, path and prefix as the
    ''' drawing's keys through Set_Keys. If the drawing is already linked, the user is asked first.
    ''' </summary>
    Private Sub Link_Drawing_Click(sender As Object, e As EventArgs) Handles Link_Drawing.Click

        If Project_List.SelectedItems.Count = 0 Then

            My_Central_Code.Error_Msg("Please Highlight your Selection and it Try Again")

            Exit Sub

        End If

        Temp_Idx = Project_List.SelectedIndices(0)

        My_Central_Code.Get_Keys
        ' Preset to True so that an unlinked drawing is linked without a prompt.
        My_Central_Code.Write_Config = True

        If My_Central_Code.Keyword <> "Not Linked to a Project" Then

            Dim Write_Config_Dialog As New Save_Config

            My_Central_Code.txt = "The Current Drawing is Linked. Overwrite it ?"
            Write_Config_Dialog.ShowDialog()

        End If

        If My_Central_Code.Write_Config Then

            ' Only one row may carry the ✔, so all markers are cleared before the chosen row is
            ' marked.
            For Each item In Project_List.Items

                item.text = ""

            Next

            My_Central_Code.Keyword = Project_List.Items(Temp_Idx).SubItems.Item(1).Text
            My_Central_Code.Keypath = Project_List.Items(Temp_Idx).SubItems.Item(2).Text
            My_Central_Code.Proj_Def = Temp_Idx

            Project_List.Items.Item(My_Central_Code.Proj_Def).Text = "✔"

            Label4.ForeColor = Drawing.Color.Lime
            Label4.Text = ("✔")

            My_Central_Code.Keyprfx = TextBox2.Text

            TextBox3.Text = ""
            Label23.Text = ""
            TextBox7.Text = ""
            TextBox8.Text = ""

            My_Central_Code.Set_Keys

        End If

    End Sub

    ''' <summary>
    ''' Opens the register file named in the form with its associated program, once Excel is present
    ''' and a row is selected.
    ''' </summary>
    Private Sub List_Register_Click(sender As Object, e As EventArgs) Handles List_Register.Click

        If My_Central_Code.Excel_Obj Is Nothing Then

            My_Central_Code.Error_Msg("AlreRo needs Office ® Excel ® to be installed.")
            Exit Sub

        End If

        If Project_List.SelectedItems.Count = 0 Then

            My_Central_Code.Error_Msg("Please Highlight your Selection And Try Again")

            Exit Sub

        End If

        Temp_Txt = My_Central_Code.Chk_Path(TextBox1.Text + "\" + TextBox4.Text)

        If System.IO.File.Exists(Temp_Txt) Then

            System.Diagnostics.Process.Start(Temp_Txt)

        Else

            My_Central_Code.Error_Msg("Cannot Locate the Selected Drawing Register File")

        End If

    End Sub

    ''' <summary>
    ''' Any failure to delete, whatever its cause, is reported as a permission problem.
    ''' </summary>
    Private Sub DEL_File(Tmp_File As String)

        Try

            Kill(Tmp_File)

        Catch ex As Exception

            My_Central_Code.Error_Msg("No Permission to Delete from this Directory !")

        End Try

    End Sub

    ''' <summary>
    ''' Writes the seven configuration lines in the same order as the default file created at load
    ''' time. The Boolean flags are written as "True" or "False". The list file is rewritten
    ''' afterwards, and any exception is reported as a permission problem.
    ''' </summary>
    Private Sub Save_Data(Tmp_File As String)

        Try

            If Not System.IO.Directory.Exists(Path.GetDirectoryName(Tmp_File)) Then

                System.IO.Directory.CreateDirectory(Path.GetDirectoryName(Tmp_File))

            End If

            Dim sw As New System.IO.StreamWriter(Tmp_File)

            sw.WriteLine(My_Central_Code.Xcl_Path)
            sw.WriteLine(My_Central_Code.Xcl_Name)
            sw.WriteLine(My_Central_Code.Xcl_Sheet)
            sw.WriteLine(My_Central_Code.Title_Blk)
            sw.WriteLine(My_Central_Code.Auto_Load)
            sw.WriteLine(My_Central_Code.Mod_Pth)
            sw.WriteLine(My_Central_Code.Mod_Clk)

            sw.Close

            Save_List_File()

        Catch ex As Exception

            My_Central_Code.Error_Msg("Permission is Needed to Save to this Directory !")

        End Try

    End Sub

    ''' <summary>
    ''' Sets Temp_Txt to "Already Exists" if any entry matches name w and path p, and to ""
    ''' otherwise. The match is case-insensitive only because every caller passes upper-cased
    ''' arguments. Temp_Idx ends equal to Proj_List.Count.
    ''' </summary>
    Private Sub Chk_Existing_List(w As String, p As String)

        Temp_Txt = "" : Temp_Idx = 0

        For Each Item In Proj_List

            If Item.ToUpper = w And Path_List(Temp_Idx).ToUpper = p Then

                Temp_Txt = "Already Exists"

            End If

            Temp_Idx += 1

        Next

    End Sub

    ''' <summary>
    ''' Shows the busy image and "Waiting ....." while Update_TitleBlock runs, then restores the
    ''' idle image.
    ''' </summary>
    Private Sub Updater_Click(sender As Object, e As EventArgs) Handles Update_Sheets.Click

        If My_Central_Code.Excel_Obj Is Nothing Then

            My_Central_Code.Error_Msg("AlreRo needs Office ® Excel ® to be installed.")

            Exit Sub

        End If

        My_Central_Code.Get_Keys

        PictureBox1.Image = My.Resources.AlreRo_InterLink
        Label21.Text = "Waiting ....."
        My_Central_Code.Update_TitleBlock(False)
        Label21.Text = ""
        PictureBox1.Image = My.Resources.AlreRo_inter_link_00

    End Sub

    Private Sub Open_Register_Click(sender As Object, e As EventArgs) Handles Open_Register.Click

        If My_Central_Code.Excel_Obj Is Nothing Then

            My_Central_Code.Error_Msg("AlreRo needs Office ® Excel ® to be installed.")

            Exit Sub

        End If

        My_Central_Code.Get_Keys

        ' Either key differing from the sentinel counts as linked.
        If My_Central_Code.Keyword <> "Not Linked to a Project" Or My_Central_Code.Keypath <> "Not Linked to a Project" Then

            My_Central_Code.Excel_Pth = ""

            ' Chk_Config fills Excel_Pth, so if it is still empty afterwards the configuration
            ' file was not found.
            My_Central_Code.Chk_Config(My_Central_Code.Chk_Path(My_Central_Code.Keypath) + "\" + My_Central_Code.Keyword)

            If My_Central_Code.Excel_Pth <> "" Then

                If System.IO.File.Exists(My_Central_Code.Excel_Pth) Then

                    System.Diagnostics.Process.Start(My_Central_Code.Excel_Pth)

                Else

                    My_Central_Code.Error_Msg("Cannot Locate the Selected Drawing Register File")

                End If

            Else

                My_Central_Code.Error_Msg("Project Configuration File Not Found on this Path")

            End If

        Else

            My_Central_Code.Error_Msg("The Current Drawing is Not Linked to a Project File")

        End If

    End Sub

    ''' <summary>
    ''' By_Dialog is set only while the activation dialog is open.
    ''' </summary>
    Private Sub Activation_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim Go_Activate_Dialog As New GO_Activate

        My_Central_Code.By_Dialog = True
        Go_Activate_Dialog.ShowDialog()
        My_Central_Code.By_Dialog = False

    End Sub

    ''' <summary>
    ''' Builds a registration query string from the user fields, the licence type, a flag taken from
    ''' Usr_Code, a value derived from Usr_Code spliced into HardwareID, and Excel's user name. It
    ''' then opens that address in the browser.
    ''' </summary>
    Private Sub Registration_Click(sender As Object, e As EventArgs) Handles Registration.Click

        My_Central_Code.Temp_Url = "https://www.cad-tools.example/register/new_rego.php"
        My_Central_Code.Temp_Post = "?scn_local=" + My_Central_Code.Usr_Cont + "&sea_local=" + My_Central_Code.Usr_Mail + "&bun_local=" + My_Central_Code.Usr_Name + "&ccs_local="

        My_Central_Code.Get_Reg_Set(My_Central_Code.Current_App)

        If Mid(My_Central_Code.Usr_Code, 5, 2) = "18" Then

            My_Central_Code.Temp_Post += My_Central_Code.Lic_Type + "&typ_local=" + "1"

        Else

            My_Central_Code.Temp_Post += My_Central_Code.Lic_Type + "&typ_local=" + "0"

        End If

        ' Characters 20, 19, 14 and 13 of Usr_Code are joined in that order and the number 730000
        ' is added. For example, "1","2","3","4" give 1234 + 730000 = 731234. CInt throws if the
        ' four characters are not numeric.
        Temp_Txt = Mid(My_Central_Code.Usr_Code, 20, 1) + Mid(My_Central_Code.Usr_Code, 19, 1) + Mid(My_Central_Code.Usr_Code, 14, 1) + Mid(My_Central_Code.Usr_Code, 13, 1)
        My_Central_Code.Xpi_Date = (CInt(Temp_Txt) + 730000).ToString()

        ' The derived value is inserted after the first three characters of HardwareID.
        My_Central_Code.Temp_Post += "&csd_local=" + Mid(My_Central_Code.HardwareID, 1, 3) + My_Central_Code.Xpi_Date + Mid(My_Central_Code.HardwareID, 4)

        My_Central_Code.Temp_Post += "&cad_user!=" + My_Central_Code.Excel_Obj.Application.UserName.ToString

        System.Diagnostics.Process.Start(My_Central_Code.Temp_Url + My_Central_Code.Temp_Post)

    End Sub

    ''' <summary>
    ''' Re-reads the linked project's configuration, runs the register error check and shows the
    ''' resulting error level and help text. The four result fields are blanked first so stale
    ''' values do not remain on failure.
    ''' </summary>
    Private Sub Check_Drawing_Click(sender As Object, e As EventArgs) Handles Check_Drawing.Click

        My_Central_Code.Get_Keys
        My_Central_Code.Excel_Pth = ""

        TextBox3.Text = ""
        Label23.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""

        If My_Central_Code.Keyword <> "Not Linked to a Project" Or My_Central_Code.Keypath <> "Not Linked to a Project" Then

            My_Central_Code.Chk_Config(My_Central_Code.Chk_Path(My_Central_Code.Keypath) + "\" + My_Central_Code.Keyword)

            If My_Central_Code.Excel_Pth <> "" Then

                My_Central_Code.Chk_Errors
                My_Central_Code.Close_Reg_User
                TextBox3.Text = My_Central_Code.Err_Lvl.ToString
                Label23.Text = My_Central_Code.HelpTxt
                TextBox7.Text = My_Central_Code.Keypath
                TextBox8.Text = My_Central_Code.Keyword

            Else

                My_Central_Code.Error_Msg("Project Configuration File Not Found on this Path")

            End If

        Else

            My_Central_Code.Error_Msg("The Current Drawing Is Not Linked to a Project File")

        End If

    End Sub

    ''' <summary>
    ''' Sets the project path from a folder browser. In multi-user mode the path is converted to
    ''' %VAR% form, and a folder outside the variable's location switches multi-user off and is used
    ''' as chosen.
    ''' </summary>
    Private Sub New_Path_Click(sender As Object, e As EventArgs) Handles New_Path.Click

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then

            Temp_Txt = FolderBrowserDialog1.SelectedPath

            Dim Env_Value As String = Environment.GetEnvironmentVariable(TextBox2.Text)

            If CheckBox2.CheckState = CheckState.Checked And Env_Value <> "" Then

                If Env_Value = Mid(Temp_Txt, 1, Env_Value.Length) Then

                    Temp_Txt = "%" + TextBox2.Text + "%" + Mid(Temp_Txt, Env_Value.Length + 1, 999)

                Else

                    My_Central_Code.Error_Msg("Project path prefix is NOT suitable for Multi-Users")
                    CheckBox2.CheckState = CheckState.Unchecked
                    TextBox2.ReadOnly = False
                    My_Central_Code.Mod_Clk = False
                    TextBox1.Text = My_Central_Code.Chk_Path(TextBox1.Text)
                    TextBox12.Text = My_Central_Code.Chk_Path(TextBox12.Text)

                End If

            End If

            TextBox12.Text = Temp_Txt

        End If

    End Sub

    ''' <summary>
    ''' Tab 0 refreshes the licence message. Tab 2 shows the error level and help text, together
    ''' with the selected project's path and name, or blanks them when no row is selected.
    ''' </summary>
    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected

        If e.TabPageIndex = 0 Then

            If My_Central_Code.Usr_Code = "00000000000000000000000000000" Then

                Label20.Text = "Select 'HELP' then 'Go Activate' to claim your 30 day FREE User Registration"

            End If

            If My_Central_Code.Err_Lvl = 8 And My_Central_Code.ExpDays > 0 Then

                Label20.Text = "Hardware changes require re-registration of software. Please contact support"

            End If

            If My_Central_Code.ExpDays > 7 Then

                Label20.Text = ""

            Else

                Label20.Text = "Select 'HELP' then 'Go Register' for fully operational software. Reminder: " + My_Central_Code.ExpDays.ToString

            End If

        End If

        If e.TabPageIndex = 2 Then

            If Project_List.SelectedItems.Count = 0 Then

                TextBox3.Text = ""
                Label23.Text = ""
                TextBox7.Text = ""
                TextBox8.Text = ""

            Else

                TextBox3.Text = My_Central_Code.Err_Lvl.ToString
                Label23.Text = My_Central_Code.HelpTxt
                TextBox7.Text = TextBox12.Text
                TextBox8.Text = TextBox13.Text

            End If

        End If

    End Sub

    Private Sub Load_Help_File_Click(sender As Object, e As EventArgs) Handles Load_Help_File.Click

        ' From an application folder C:\A\B\bin, GetDirectoryName gives C:\A\B, the Mid cut keeps
        ' "C:\A\", and "Contents\Resources" is appended, so the manual is looked for beside that
        ' folder.
        Temp_Txt = System.IO.Path.GetDirectoryName(My.Application.Info.DirectoryPath)
        Temp_Txt = Mid(Temp_Txt, 1, InStrRev(Temp_Txt, IO.Path.DirectorySeparatorChar)) + "Contents\Resources"
        Temp_Txt += "\DC Manual 2020\index.html"
        System.Diagnostics.Process.Start(Temp_Txt)

    End Sub

    ''' <summary>
    ''' Fetches url with a GET and returns the response body as text. The client and the response
    ''' are disposed when the Using block ends. The status code is not checked before the body is
    ''' read.
    ''' </summary>
    Public Async Function MakeRequestAsync(ByVal url As String) As Task(Of String)
        Dim theString As String

        Using client As New HttpClient, response As HttpResponseMessage = Await client.GetAsync(url)
            theString = Await response.Content.ReadAsStringAsync
        End Using
        Return theString
    End Function

End Class
