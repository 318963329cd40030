' Runs a registration form that checks, shows and stores a user's activation data. On load it asks
' whether to contact the registration server, reads the reply from two response cookies, and then
' either saves new details or reports a status. It then reloads local settings into the text
' boxes. Set_Days turns the activation code into a remaining-day count and an expiry date. Submit
' copies these into the shared My_Central_Code state once the code passes the license check, and
' the paste button fills the same boxes from clipboard text.
Imports System.Security.AccessControl
Imports System.Security.Permissions
Imports System.Net
Imports System.Web
Imports System.Text
Imports AlreRo_2020.AlreRo_2020

Public Class GO_Activate
    ''' <summary>
    ''' Expiry on the scale Year*365+DayOfYear. It changes only when Set_Days reads a positive
    ''' value, so otherwise it keeps whatever it held before.
    ''' </summary>
    Private Exp_Date As Integer
    ''' <summary>
    ''' Days left before expiry. It goes negative once that point has passed.
    ''' </summary>
    Private Exp_Days As Integer
    ''' <summary>
    ''' Scratch text shared by Set_Days and the load handler, each of which overwrites it before
    ''' reading it.
    ''' </summary>
    Private Temp_Txt As String

    Sub Set_Days(ByVal Code_Bit As String)
        Temp_Txt = Mid(Code_Bit, 20, 1) & Mid(Code_Bit, 19, 1) & Mid(Code_Bit, 14, 1) & Mid(Code_Bit, 13, 1)
        ' A short code makes Mid return fewer characters, and any non-numeric result leaves the
        ' count at 0. In that case the labels show today's date and 0.
        If IsNumeric(Temp_Txt) = True Then
            Exp_Days = Temp_Txt
        Else
            Exp_Days = 0
        End If
        ' For example, if those characters read 7100 and Year*365+DayOfYear is 737000 today,
        ' Exp_Date becomes 737100 and Exp_Days becomes 100.
        If Exp_Days > 0 Then
            Exp_Date = 730000 + Exp_Days
            Exp_Days = Exp_Date - (DateTime.Now.Year * 365 + DateTime.Now.DayOfYear)
        End If
        ' The shown date is today plus the day count, not Exp_Date itself, so a negative count
        ' gives a past date.
        Label10.Text = DateTime.Today.AddDays(Exp_Days).ToString("dd-MMM-yyyy")
        Label12.Text = Exp_Days.ToString
    End Sub

    Private Sub GO_Activate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Cookie_SetDC As New HttpCookie("Set_DC", "NO")
        Dim Cookie_PayDC As New HttpCookie("Pay_DC", "NO")
        Try
            My_Central_Code.Temp_Url = "https://www.registration-server.example/register/chk-rego.php"
            ' The current user fields and hardware ID are appended to the URL as a GET query.
            My_Central_Code.Temp_Post = "?scn_local=" & My_Central_Code.Usr_Cont & "&sea_local=" & My_Central_Code.Usr_Mail & _
            "&bun_local=" & My_Central_Code.Usr_Name & "&usr_local=" & My_Central_Code.Usr_Code & "&mac_local=" & My_Central_Code.HardwareID & _
            "&cad_local=" & My_Central_Code.Lic_Type

            Dim Navi_Web = CType(WebRequest.Create(New Uri(My_Central_Code.Temp_Url & My_Central_Code.Temp_Post)), HttpWebRequest)
            Navi_Web.CookieContainer = New CookieContainer()
            Navi_Web.ContentType = "application/x-www-form-urlencoded"
            Navi_Web.Method = "GET"

            ' The request is sent only if the confirmation dialog leaves Write_Config true.
            ' Otherwise the handler goes straight to loading local settings.
            Dim Message_Check = New Save_Config
            My_Central_Code.txt = "Check your current Registration Data ? ..."
            Message_Check.ShowDialog()
            If My_Central_Code.Write_Config Then

                Dim response = CType(Navi_Web.GetResponse(), HttpWebResponse)

                ' Pay_DC carries either four comma-separated registration fields or a status word,
                ' and Set_DC decides which reading applies.
                Temp_Txt = HttpUtility.UrlDecode(response.Cookies("Pay_DC").Value, Encoding.ASCII)
                If response.Cookies("Set_DC") IsNot Nothing AndAlso response.Cookies("Set_DC").Value = "true" Then

                    Dim csData As List(Of String) = Temp_Txt.Split(",").ToList()
                    ' Exactly four fields are accepted, stored in the order contact, mail, name,
                    ' code and then saved with Save_Rego.
                    If csData.Count = 4 Then
                        My_Central_Code.Error_Msg("New Registration detected. Saving data to local user")
                        My_Central_Code.Usr_Cont = csData.Item(0)
                        My_Central_Code.Usr_Mail = csData.Item(1)
                        My_Central_Code.Usr_Name = csData.Item(2)
                        My_Central_Code.Usr_Code = csData.Item(3)
                        My_Central_Code.Save_Rego()
                    Else
                        My_Central_Code.Error_Msg("Sorry, web data error ! Using local settings")
                    End If
                Else
                    ' Status words other than the three checked here produce no message.
                    If Temp_Txt = "You-Are-Up-to-Date" Then
                        My_Central_Code.Error_Msg("Your data is up to date and you are ready to GO")
                    End If

                    If Temp_Txt = "FREE-Register-Used" Then
                        ' This reads ExpDays from shared state, which this form sets only in
                        ' Submit.
                        If My_Central_Code.ExpDays > 0 Then
                            My_Central_Code.Error_Msg("You are in the 30 day FREE Registration Period")
                        Else
                            My_Central_Code.Error_Msg("The 30 day FREE Registration Period has Expired")
                        End If
                    End If

                    If Temp_Txt = "Install-30days-FREE" Then
                        Dim CAD_Message = New Free_Message
                        ' By_Dialog is true only while the free-period dialog is open.
                        My_Central_Code.By_Dialog = True
                        CAD_Message.ShowDialog()
                        My_Central_Code.By_Dialog = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception in the block, whether from the request or from reading the response
            ' cookies, ends here and the form falls back to local settings.
            My_Central_Code.Error_Msg("Sorry, network connection failure ! Using local settings")
        End Try

        ' Settings are reloaded after the server step, so the boxes show whatever Save_Rego stored
        ' or the earlier local values.
        My_Central_Code.Get_Reg_Set(My_Central_Code.Current_App)

        TextBox12.Text = My_Central_Code.Usr_Cont
        TextBox1.Text = My_Central_Code.Usr_Mail
        TextBox2.Text = My_Central_Code.Usr_Name
        TextBox3.Text = My_Central_Code.Usr_Code

        ' The paste handler repeats this test on characters 5 and 6 of the code, so both must
        ' change together.
        If Mid(My_Central_Code.Usr_Code, 5, 2) = "18" Then
            Label2.Text = "AlreRo for ALL"
        Else
            Label2.Text = My_Central_Code.Lic_Type
        End If

        If TextBox3.Text <> "" Then
            Set_Days(TextBox3.Text)
        End If
    End Sub

    Private Sub TextBox3_LostFocus(sender As Object, e As EventArgs) Handles TextBox3.LostFocus
        If TextBox3.Text <> "" Then
            Set_Days(TextBox3.Text)
        End If
    End Sub

    Private Sub TextBox3_Click(sender As Object, e As EventArgs) Handles TextBox3.Click
        ' Clearing the labels on click marks them as stale until LostFocus recomputes them.
        Label10.Text = ""
        Label12.Text = ""
    End Sub

    ' Demands permissions to write to the specified file.
    Public Sub DemandFileWritePermission(fileName As String)
        ' Make sure the file exists, otherwise there is no need to perform the Demand.
        If System.IO.File.Exists(fileName) Then
            ' Create a FileIOPermission that demands Write permission on the specified file.
            Dim p As New System.Security.Permissions.FileIOPermission(FileIOPermissionAccess.Write,
            AccessControlActions.Change, fileName)
            ' Make sure that we and all our callers have permission to write to this file.
            p.Demand()
        End If
    End Sub

    Private Sub Submit_Click_1(sender As Object, e As EventArgs) Handles Submit.Click

        ' Chk_Usr checks the trimmed code and reports its result through Chk_License.
        My_Central_Code.Chk_Usr(TextBox12.Text, TextBox1.Text, TextBox2.Text, TextBox3.Text.TrimEnd.TrimStart)
        If My_Central_Code.Chk_License = True Then
            My_Central_Code.Error_Msg("Test Passed - Your Activation Code is Confirmed")
            My_Central_Code.Usr_Cont = TextBox12.Text
            My_Central_Code.Usr_Mail = TextBox1.Text
            My_Central_Code.Usr_Name = TextBox2.Text
            My_Central_Code.Usr_Code = TextBox3.Text
            My_Central_Code.Save_Rego()

            ' Set_Days must run before the next two copies, because Xpi_Date and ExpDays come from
            ' the fields it sets.
            If TextBox3.Text <> "" Then
                Set_Days(TextBox3.Text)
            End If

            My_Central_Code.Xpi_Date = Exp_Date.ToString
            My_Central_Code.ExpDays = Exp_Days

        Else
            My_Central_Code.Error_Msg("Test Failed - Please Check Your Activation Code")
        End If
        ' Err_Lvl is reset after both outcomes.
        My_Central_Code.Err_Lvl = 0
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The clipboard text must hold the same four comma-separated fields as the server reply. A
        ' comma inside any field changes the count, and the paste is then rejected.
        Dim MyTextData As Object = Clipboard.GetDataObject().GetData(DataFormats.Text, True)
        If MyTextData Is Nothing Then
            My_Central_Code.Error_Msg("Clipboard Error. Please refer to Registration Email")
            Exit Sub
        End If

        Dim SText As String = CStr(MyTextData)
        Dim SDList As List(Of String) = SText.Split(",").ToList()

        If SDList.Count = 4 Then
            TextBox12.Text = SDList.Item(0)
            TextBox1.Text = SDList.Item(1)
            TextBox2.Text = SDList.Item(2)
            TextBox3.Text = SDList.Item(3)
            Set_Days(TextBox3.Text)
            If Mid(TextBox3.Text, 5, 2) = "18" Then
                Label2.Text = "AlreRo for ALL"
            Else
                Label2.Text = My_Central_Code.Lic_Type
            End If
        Else
            My_Central_Code.Error_Msg("Clipboard Error. Please refer to Registration Email")
        End If
    End Sub
End Class
