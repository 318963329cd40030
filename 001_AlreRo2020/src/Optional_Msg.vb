' Shows the shared message from My_Central_Code.txt; clicking No_2 with CheckBox1 ticked stores
' "Stop Msg" for the current app.
Imports AlreRo_2020.AlreRo_2020

Public Class Optional_Msg

    Private Sub Optional_Msg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label10.Text = My_Central_Code.txt
    End Sub

    Private Sub No_2_Click(sender As Object, e As EventArgs) Handles No_2.Click
        If Me.CheckBox1.CheckState = CheckState.Checked Then
            ' Only a Current_App of "A" or "I" sets a flag; any other value changes nothing.
            If My_Central_Code.Current_App = "A" Then My_Central_Code.Temp_Msg_A = "Stop Msg"
            If My_Central_Code.Current_App = "I" Then My_Central_Code.Temp_Msg_I = "Stop Msg"
        End If
    End Sub

End Class
