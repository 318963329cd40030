' Shows the shared message from My_Central_Code.txt and stores the Yes_1/No_1 choice in the shared
' Write_Config flag.
Imports AlreRo_2020.AlreRo_2020

Public Class Save_Config

    Private Sub Save_Config_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Label10.Text = My_Central_Code.txt

    End Sub

    Private Sub Yes_1_Click(sender As Object, e As EventArgs) Handles Yes_1.Click

        My_Central_Code.Write_Config = True

    End Sub

    ''' <summary>
    ''' Each click overwrites the flag, so the last button clicked decides it.
    ''' </summary>
    Private Sub No_1_Click(sender As Object, e As EventArgs) Handles No_1.Click

        My_Central_Code.Write_Config = False

    End Sub
End Class
