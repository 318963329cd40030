' Shows the shared message held in My_Central_Code.txt in Label10 when the form loads.
Imports AlreRo_2020.AlreRo_2020

Public Class Error_Report
    Private Sub No_2_Click(sender As Object, e As EventArgs) Handles No_2.Click

    End Sub

    Private Sub Error_Report_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label10.Text = My_Central_Code.txt
    End Sub

End Class
