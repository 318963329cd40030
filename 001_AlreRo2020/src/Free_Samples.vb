' Form for choosing a destination folder and copying examples there, with the copying and error
' messages handled by My_Central_Code. The path in TextBox12 is shared by the load handler, the
' folder picker and the copy button.
Imports AlreRo_2020.AlreRo_2020

Public Class Free_Samples

    Private Sub Free_Samples_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default destination is the user's profile folder.
        TextBox12.Text = Environment.GetEnvironmentVariable("UserProfile")
    End Sub
    Private Sub Yes_2_Click(sender As Object, e As EventArgs) Handles Yes_2.Click
        ' The copy runs only when CheckBox1 is checked. Otherwise nothing is copied.
        If (CheckBox1.CheckState = CheckState.Checked) Then
            My_Central_Code.Give_Examples(TextBox12.Text)
        Else
            My_Central_Code.Error_Msg("To proceed, you must agree to condition below :")
        End If
    End Sub

    Private Sub No_2_Click(sender As Object, e As EventArgs) Handles No_2.Click
        My_Central_Code.Error_Msg("Action is Cancelled - No Examples have been Copied")
    End Sub
    Private Sub New_Path_Click_1(sender As Object, e As EventArgs) Handles New_Path.Click
        ' If the dialog is cancelled, the current path stays as it is.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox12.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
End Class
