Imports AlreRo_2020
Imports AlreRo_2020.AlreRo_2020

''' <summary>The main dialog's jobs through its own handlers, answered as a user answers them.</summary>
Public Class DialogTests

    ''' <summary>A fresh machine, unlicensed, with a linked Revit project open (no host dialogs).</summary>
    Private Shared Function Start() As String
        Dim root = Host("R")
        ' Both link parameters start empty, so the project reads as unlinked until the dialog
        ' links it. The title block type carries a "Drawing Number" parameter.
        Revit_Central_2020.Revit_Code_2020.Rvt_Doc = Autodesk.Revit.DB.ProjectFile.Read(
            Drawing("p.rvt", "PARAM|DC Project Name|", "PARAM|DC Project Path|", "TITLEBLOCK|AlreRo Title Block|Drawing Number"))
        Return root
    End Function

    Private Shared Function List(root As String) As String()
        Return File.ReadAllLines(Path.Combine(root, "ProgramData", "AlreRo", "AlreRo Project.list"))
    End Function

    <Fact>
    Public Sub C2_C3_a_row_loads_its_project_and_the_register_button_fills_the_fields()
        Dim root = Start()
        Directory.CreateDirectory(Path.Combine(root, "User", "Regs"))
        File.WriteAllText(Path.Combine(root, "User", "Regs", "Plant.csv"), "Drawing Number" & vbLf)
        ' "look" prints each dialog field as "field name = value". The chosen CSV's folder comes
        ' back in prefix form because it lies under the user folder, and its base name fills
        ' TextBox9.
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "left Project_List 0", "look",
                           "click New_Register", "type " & Path.Combine(root, "User", "Regs", "Plant.csv"), "click Open",
                           "click CheckBox1", "click CheckBox2", "close", "click No_1", "look", "close")
        Assert.Contains("field TextBox4 = AlreRo Register.xlsm", shown)
        Assert.Contains("field TextBox3 = 0", shown)
        Assert.Contains("field TextBox1 = %UserProfile%" & Path.DirectorySeparatorChar & "Regs", shown)
        Assert.Contains("field TextBox9 = Plant", shown)
        ' The default project has Auto_Load False, so True here comes from the choices made in the
        ' script.
        Assert.True(My_Central_Code.Auto_Load)
        Assert.Contains("Prefix = " & Path.Combine(root, "User"), shown)
        Assert.Contains("check CheckBox2 [x] Multi-User", shown.Substring(shown.LastIndexOf("[Main_Dialog]")))
    End Sub

    <Fact>
    Public Sub C2_a_row_whose_project_file_is_missing_clears_the_editor()
        Dim root = Start()
        ' The list names a project whose file and folder do not exist.
        File.WriteAllLines(Path.Combine(root, "ProgramData", "AlreRo", "AlreRo Project.list"), {"Gone.dcp", "%UserProfile%\Gone"})
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "left Project_List 0", "close", "look", "close")
        Assert.Contains("Project Configuration File Not Found on this Path", shown)
        Assert.Contains("field TextBox13 = Gone.dcp", shown)
        Assert.Contains("field TextBox2 = UserProfile", shown)
        ' Level 6 is the level Chk_Errors gives when Chk_Pointer is False.
        Assert.Equal(6, My_Central_Code.Err_Lvl)
    End Sub

    <Fact>
    Public Sub C5_entries_are_added_checked_for_duplicates_moved_saved_and_deleted()
        Dim root = Start()
        ' The first save stores "Mill Project" with ".dcp" added. The second gives the same name
        ' with the extension and the same path, so it is refused as a duplicate.
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1",
                           "click Addto_List", "set TextBox8=Mill Project", "set TextBox10=%UserProfile%\Mill", "click Save_Add",
                           "click Addto_List", "set TextBox8=Mill Project.dcp", "set TextBox10=%UserProfile%\Mill", "click Save_Add", "close",
                           "click Addto_List", "click Exit_Creator")
        Assert.Contains("The Project and Path already exist in your List !", shown)
        Assert.Equal({"AlreRo Default.dcp", "%UserProfile%\AlreRo", "Mill Project.dcp", "%UserProfile%\Mill"}, List(root))
        ' Item_Up moves row 1 to row 0, and Button3 writes the new order to the list file.
        UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "right Project_List 1", "click Item_Up", "click Button3")
        Assert.Equal("Mill Project.dcp", List(root)(0))
        ' A deleted entry that shares its folder with an earlier one leaves the other pairs as they were.
        shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1",
                       "click Addto_List", "set TextBox8=Pump Project", "set TextBox10=%UserProfile%\Mill", "click Save_Add",
                       "right Project_List 2", "click Delete_frList",
                       "click Addto_List", "set TextBox8=Mill Project.dcp", "set TextBox10=%UserProfile%\Mill", "click Save_Add", "close",
                       "right Project_List 1", "click Delete_frList")
        Assert.Contains("The Project and Path already exist in your List !", shown)
        Assert.Equal({"Mill Project.dcp", "%UserProfile%\Mill"}, List(root))
        ' A multi-user project whose prefix variable is not set on this machine is added as it is.
        Dim folder = Directory.CreateDirectory(Path.Combine(root, "User", "Shared")).FullName
        ' PROJECTS is not set on this machine, so the project file's prefix cannot be expanded.
        File.WriteAllLines(Path.Combine(folder, "Shared Project.dcp"), {"%PROJECTS%\Jobs", "Register.xlsm", "AlreRo Data Entry", "AlreRo Title Block", "False", "PROJECTS", "True"})
        shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1",
                       "click Addto_List", "set TextBox8=Shared Project", "set TextBox10=" & folder, "click Save_Add")
        ' No message is shown, and the folder is stored exactly as typed.
        Assert.DoesNotContain("! ", shown)
        Assert.Equal({"Mill Project.dcp", "%UserProfile%\Mill", "Shared Project.dcp", folder}, List(root))
    End Sub

    <Fact>
    Public Sub C4_C13_saving_a_project_and_getting_samples_are_for_registered_users()
        Start()
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "left Project_List 0", "click Save_Config", "close",
                           "click Button4", "close")
        ' Counts the refusals: one for Save_Config and one for Button4.
        Assert.Equal(2, shown.Split({"Sorry, Only Registered Users can make Changes"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub C7_C8_the_register_and_the_drawing_check_need_a_linked_drawing()
        Start()
        ' Open_Register, Check_Drawing and List_Register with no row highlighted all refuse before
        ' linking. Check_Drawing then runs after Link_Drawing.
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "click Open_Register", "close", "tab TabControl1 2", "click Check_Drawing", "close",
                           "tab TabControl1 1", "click List_Register", "close", "right Project_List 0", "click Link_Drawing",
                           "tab TabControl1 2", "click Check_Drawing", "look")
        Assert.Contains("The Current Drawing is Not Linked to a Project File", shown)
        ' The two refusals differ only in the capital "I" of "Is", so both spellings must appear.
        Assert.Contains("The Current Drawing Is Not Linked to a Project File", shown)
        Assert.Contains("Please Highlight your Selection And Try Again", shown)
        Assert.Contains("field TextBox3 = 0", shown.Substring(shown.LastIndexOf("[Main_Dialog]")))
    End Sub

    <Fact>
    Public Sub C7_a_linked_drawing_opens_its_register_from_the_list_and_the_update_tab()
        Dim root = Start()
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "left Project_List 0", "right Project_List 0", "click Link_Drawing",
                           "right Project_List 0", "click List_Register", "tab TabControl1 0", "click Open_Register", "close")
        Dim register = "Shell opens: " & Path.Combine(root, "User", "AlreRo", "AlreRo Register.xlsm")
        ' The register must open twice through the shell, once from the list and once from the
        ' update tab.
        Assert.Equal(2, shown.Split({register}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub C11_activation_checks_online_then_refuses_a_wrong_code()
        Start()
        ' The script answers Yes to the registration check, enters a wrong code and submits it,
        ' then answers No_1.
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 2", "click Button1", "click Yes_1", "close",
                           "set TextBox3=1234", "click Submit", "close", "click No_1", "close")
        Assert.Contains("Check your current Registration Data ? ...", shown)
        ' With no reachable server, the check falls back to the local registration, which still
        ' shows the trial contact.
        Assert.Contains("Sorry, network connection failure ! Using local settings", shown)
        Assert.Contains("field TextBox12 = Compliments Of AlreRo", shown)
        Assert.Contains("Test Failed - Please Check Your Activation Code", shown)
    End Sub

    <Fact>
    Public Sub C12_the_update_tab_reminds_of_the_trial_and_the_help_tab_hands_its_pages_to_the_shell()
        Start()
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog(), "tab TabControl1 1", "tab TabControl1 0", "look",
                           "tab TabControl1 2", "click Button2", "click Registration", "click Load_Help_File", "close")
        ' The update tab shows the trial reminder with its count of 0.
        Assert.Contains("Select 'HELP' then 'Go Register' for fully operational software. Reminder: 0", shown)
        Assert.Contains("Shell opens: https://www.cad-tools.example/Privacy_Policy.html", shown)
        ' The registration page receives Usr_Cont, Usr_Mail, Usr_Name and Lic_Type in its query.
        Assert.Contains("Shell opens: https://www.cad-tools.example/register/new_rego.php?scn_local=" & My_Central_Code.Usr_Cont &
                        "&sea_local=" & My_Central_Code.Usr_Mail & "&bun_local=" & My_Central_Code.Usr_Name & "&ccs_local=" &
                        My_Central_Code.Lic_Type & "&typ_local=0&csd_local=", shown)
        ' The manual is looked up relative to the Win64 folder and must exist there.
        Dim manual = Path.GetFullPath(Path.Combine(Win64, "..", "Resources", "DC Manual 2020", "index.html"))
        Assert.Contains("Shell opens: " & manual, shown)
        Assert.True(File.Exists(manual))
    End Sub

    <Fact>
    Public Sub C14_C15_trial_offer_and_questions_set_their_flags()
        Start()
        ' Declining the trial offer opens in demonstration mode. Accepting it reports a website
        ' problem when the site cannot be reached.
        Dim shown = UI.Run(Sub() Call New Free_Message().ShowDialog(), "click No_1", "close")
        Assert.Contains("Action is Cancelled - Opening in Demonstration Mode", shown)
        shown = UI.Run(Sub() Call New Free_Message().ShowDialog(), "click Yes_1", "close")
        Assert.Contains("Sorry, there is a problem with the Website! Please try again later", shown)
        ' txt is set before each Save_Config dialog is shown. Yes sets Write_Config and No clears
        ' it.
        My_Central_Code.txt = "Overwrite it ?"
        UI.Run(Sub() Call New Save_Config().ShowDialog(), "click Yes_1")
        Assert.True(My_Central_Code.Write_Config)
        UI.Run(Sub() Call New Save_Config().ShowDialog(), "click No_1")
        Assert.False(My_Central_Code.Write_Config)
    End Sub

End Class
