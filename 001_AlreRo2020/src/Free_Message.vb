' Handles a free-trial prompt. Declining reports demonstration mode, while accepting sends a GET
' request with the user name, licence type and hardware ID. A New_DC cookie of "true" in the
' response stores trial details, saves them and sets a 30-day expiry; any other result shows an
' error.
Imports System.Web
Imports AlreRo_2020.AlreRo_2020

Public Class Free_Message

    Public Sub Free_Msg_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub No_1_Click(sender As Object, e As EventArgs) Handles No_1.Click
        Call My_Central_Code.Error_Msg("Action is Cancelled - Opening in Demonstration Mode")
    End Sub

    Public Sub Yes_1_Click(sender As Object, e As EventArgs) Handles Yes_1.Click

        Dim newCookie1 As New HttpCookie("New_DC", "NO")
        Dim newCookie2 As New HttpCookie("Reg_DC", "NO")

        My_Central_Code.Temp_Url = "https://www.vendor-site.example/register/first-log.php?usr_local="
        ' Temp_Post carries on the query after usr_local=, so the request URL is Temp_Url followed
        ' by these three key/value pairs.
        My_Central_Code.Temp_Post = My_Central_Code.Excel_Obj.Application.UserName.ToString & "&cad_local=" & My_Central_Code.Lic_Type() & "&mac_local=" & My_Central_Code.HardwareID

        ' Define Local Variables ..
        Dim httpReq As Object = DirectCast(Net.WebRequest.Create(New Uri(My_Central_Code.Temp_Url & My_Central_Code.Temp_Post)), Net.HttpWebRequest)
        httpReq.CookieContainer = New Net.CookieContainer()
        httpReq.ContentType = "application/x-www-form-urlencoded"
        httpReq.Method = "GET"

        Try
            ' GetResponse raises an exception on network failure or an error HTTP status, which
            ' the Catch below turns into a website message.
            Dim response As Net.HttpWebResponse = DirectCast(httpReq.GetResponse, Net.HttpWebResponse)

            ' The Nothing check guards the Value read. A missing cookie or any value other than
            ' "true" is treated as an expired trial.
            If Not (response.Cookies("New_DC") Is Nothing) AndAlso response.Cookies("New_DC").Value = "true" Then
                My_Central_Code.Usr_Cont = "Compliments Of Northwind Plans"
                My_Central_Code.Usr_Mail = "support@vendor-site.example"
                My_Central_Code.Usr_Name = "30 Day FREE Trial Registration"
                My_Central_Code.Usr_Code = response.Cookies("Reg_DC").Value
                Call My_Central_Code.Save_Rego()
                Call My_Central_Code.Free_Sample()
                My_Central_Code.ExpDays = 30
            Else
                Call My_Central_Code.Error_Msg("Sorry, The Free Period for this CAD version has expired !")
            End If

        Catch ex As Exception
            Call My_Central_Code.Error_Msg("Sorry, there is a problem with the Website! Please try again later")
        End Try

    End Sub

End Class
