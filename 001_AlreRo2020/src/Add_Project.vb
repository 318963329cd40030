' Adds a project to a list by letting the user pick a folder, or an existing .dcp project file
' whose name and folder fill the two text boxes. Saving checks the name, then the folder, through
' My_Central_Code and keeps the form open after any correction. It then joins folder and name and
' passes the result to Chk_Config. Values are shared through My_Central_Code fields such as
' Temp_Txt, Temp_Name and Temp_Path.
Imports System.Windows.Forms
Imports AlreRo_2020.AlreRo_2020

Public Class Add_Project

    Private Sub Browser_Click(sender As Object, e As EventArgs) Handles Browser.Click
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.UserProfile

        If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
            TextBox10.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Load_Existing_Click(sender As Object, e As EventArgs) Handles Load_Existing.Click
        OpenFileDialog1.Title = "Select an Existing Project File to Add to the List"
        OpenFileDialog1.Filter = "Project Files|*.dcp"
        ' An empty folder box makes the file dialog start at C:\ instead.
        If TextBox10.Text = "" Then My_Central_Code.Temp_Txt = "C:\" Else My_Central_Code.Temp_Txt = TextBox10.Text
        OpenFileDialog1.InitialDirectory = My_Central_Code.Temp_Txt
        ' Clearing FileName first means a cancelled dialog returns "", so the check below leaves
        ' both boxes untouched.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        My_Central_Code.Dialog_Response = OpenFileDialog1.FileName
        If My_Central_Code.Dialog_Response <> "" Then
            TextBox8.Text = System.IO.Path.GetFileName(My_Central_Code.Dialog_Response)
            TextBox10.Text = System.IO.Path.GetDirectoryName(My_Central_Code.Dialog_Response)
        End If
    End Sub

    Private Sub Exit_Creator_Click(sender As Object, e As EventArgs) Handles Exit_Creator.Click
        My_Central_Code.Temp_Name = "Exit"
    End Sub

    Private Sub Save_Add_Click(sender As Object, e As EventArgs) Handles Save_Add.Click
        ' IsProjNameValid returns the name to use; any difference from the typed text counts as a
        ' correction.
        My_Central_Code.Temp_Name = My_Central_Code.IsProjNameValid(TextBox8.Text)

        If TextBox8.Text <> My_Central_Code.Temp_Name Then
            TextBox8.Text = My_Central_Code.Temp_Name
            My_Central_Code.Temp_Path = TextBox10.Text
            ' Setting DialogResult to None keeps the dialog open so the user sees the corrected
            ' name.
            Me.DialogResult = DialogResult.None
        Else
            ' The folder is checked only once the name already matches, so each click shows at
            ' most one correction.
            My_Central_Code.Temp_Path = My_Central_Code.IsPathNameValid(TextBox10.Text)
            If TextBox10.Text <> My_Central_Code.Temp_Path Then
                TextBox10.Text = My_Central_Code.Temp_Path
                My_Central_Code.Temp_Name = TextBox8.Text
                Me.DialogResult = DialogResult.None
            End If
        End If

        ' Runs even after a correction, e.g. folder "D:\Work" and name "P1" give "D:\Work\P1".
        My_Central_Code.Temp_Txt = My_Central_Code.Temp_Path & "\" & My_Central_Code.Temp_Name

        My_Central_Code.Chk_Config(My_Central_Code.Temp_Txt)

        If My_Central_Code.Mod_Clk = True Then
            ' Mod_Pth holds the name of the environment variable whose value is matched against
            ' the folder.
            My_Central_Code.Temp_Env = Environment.GetEnvironmentVariable(My_Central_Code.Mod_Pth)
            ' Only when the path begins with the variable's value is that prefix swapped for the
            ' variable name wrapped in percent signs. For example, a value of "D:\Work" (7 chars)
            ' and a path of "D:\Work\P1" give "%" & Mod_Pth & "%\P1", keeping up to 999 chars
            ' after the prefix. A variable not set on this machine leaves the path as it is.
            If My_Central_Code.Temp_Env IsNot Nothing AndAlso My_Central_Code.Temp_Env = Mid(My_Central_Code.Temp_Path, 1, My_Central_Code.Temp_Env.Length) Then
                My_Central_Code.Temp_Path = "%" & My_Central_Code.Mod_Pth & "%" & Mid(My_Central_Code.Temp_Path, My_Central_Code.Temp_Env.Length + 1, 999)
                My_Central_Code.Error_Msg("Changing your Path to suit the Multi-User Option")
                TextBox10.Text = My_Central_Code.Temp_Path
            End If
        End If

    End Sub

End Class
