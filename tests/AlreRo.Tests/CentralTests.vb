Imports AlreRo_2020.AlreRo_2020

Public Class CentralTests

    <Fact>
    Public Sub Main_dialog_first_run_creates_project_list_default_project_and_register()
        Dim root = Fresh()
        My_Central_Code.Current_App = "B"
        Dim shown = UI.Run(Sub() My_Central_Code.On_Dialog())
        Dim list = Path.Combine(root, "ProgramData", "AlreRo", "AlreRo Project.list")
        Assert.Equal({"AlreRo Default.dcp", "%UserProfile%\AlreRo"}, File.ReadAllLines(list))
        Assert.Equal({"%UserProfile%\AlreRo", "AlreRo Register.xlsm", "AlreRo Data Entry", "AlreRo Title Block", "False", "UserProfile", "True"},
                     File.ReadAllLines(Path.Combine(root, "User", "AlreRo", "AlreRo Default.dcp")))
        Assert.True(File.Exists(Path.Combine(root, "User", "AlreRo", "AlreRo Register.xlsm")))
        Assert.Contains("AlreRo Default.dcp | %UserProfile%\AlreRo", shown)
    End Sub

    <Fact>
    Public Sub Register_rules_read_headings_drawings_and_the_matched_row()
        My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
        My_Central_Code.Excel_Pth = Path.Combine(Examples, "_DC Register Template.xlsm")
        My_Central_Code.Check_Sheet_Exists("AlreRo Data Entry")
        Assert.True(My_Central_Code.Chk_Sheet)
        My_Central_Code.Set_Up_Lists_For_Excel_Drawing_Check()
        Assert.Equal({"Drawing Number", "Drawing Title", "Revision", "Date", "Drawn By"}, My_Central_Code.Head_Lst)
        Assert.Equal("0006-MEC-00-002", My_Central_Code.Dwg_List(2))
        My_Central_Code.Check_Drawing_Exists("Drawing Sheet Name... AutoCad Example - Method 2.dwg", "0006-MEC-00-002")
        Assert.Equal(3, My_Central_Code.Dwg_Row)
        Assert.Equal({"0006-MEC-00-002", "Pump Details", "B", "09/11/2026", "AR"}, My_Central_Code.Data_Lst)
        My_Central_Code.Check_Sheet_Exists("No Such Sheet")
        Assert.False(My_Central_Code.Chk_Sheet)
        My_Central_Code.Close_Reg_User()
    End Sub

End Class
