' Shared state and helpers for a CAD add-in that fills drawing title blocks from an Excel drawing
' register. Update_TitleBlock drives the main path: Get_Keys asks the host for the linked project,
' Chk_Config loads that project's config into module fields, Chk_Errors checks title block,
' register file, lock and sheet and sets Err_Lvl, then Set_Up_Lists_For_Excel_Drawing_Check reads
' the header row and first column so Check_Drawing_Exists can pick a row into Data_Lst. Nearly all
' results pass through Public module fields, not return values, so the calls must run in that
' order. Other members validate names and paths, build HardwareID, read and write registration
' files, show dialogs, copy samples and release Excel.
Imports System.Management
Imports Microsoft.Win32
Imports System.IO

Namespace AlreRo_2020
Module My_Central_Code
    ''' <summary>
    ''' Late-bound Excel objects: Excel_Obj is the application, Excel_Wrk the register workbook
    ''' opened by Check_Sheet_Exists, Excel_Sht the matching sheet, and xSht and oWB serve as loop
    ''' variables. On_Quit releases all of them.
    ''' </summary>
    Public Excel_Obj, oWB, Excel_Wrk, xSht, Excel_Sht As Object

    Public Chg_Order As New List(Of Integer)
    Public Chg_Number As New List(Of String)
    Public Chg_Sheet As New List(Of String)
    Public Chg_Action As New List(Of String)

    ''' <summary>
    ''' Temp_list is scratch space reused by IsPathNameValid. Head_Lst holds row 1 of the register
    ''' sheet, Dwg_List column 1, and Data_Lst the cells of the matched drawing row.
    ''' </summary>
    Public Temp_list, Dwg_List, Head_Lst, Data_Lst As New List(Of String)
    Public Path_List As New List(Of String)

    Public On_Date As Int32
    ''' <summary>
    ''' Err_Lvl is set by Chk_Errors: 0 all checks passed, 2 sheet missing, 3 register locked, 4
    ''' register file missing, 5 Chk_Block false, 6 config missing, 7 drawing not linked. Chk_Usr
    ''' sets 8.
    ''' </summary>
    Public Dwg_Row, Head_Cnt, Err_Lvl, Index, Chg_Cnt, Proj_Def As Int32
    ''' <summary>
    ''' lx and ux are character offsets into HardwareID, set by Chk_Usr and counted from its start
    ''' and its end.
    ''' </summary>
    Public ExpDate, ExpDays, Tot_Cnt, lx, ux As Integer
    Public Chk_Block, Chk_Pointer, Chk_Sheet, Chk_Title As Boolean
    Public Chk_License As Boolean
    Public Auto_Load, Write_Config, Free_Offer, Write_Listing As Boolean
    Public By_Dialog, New_Cfg, Remove_Auto, Mod_Clk, Make_Chg As Boolean
    Public Auto_Trig, TB_Found As Boolean
    Public Dialog_Response, Pointer, DwgFile, HelpTxt, Temp_Txt, Excel_Pth As String
    Public Xcl_Path, Xcl_Name, Xcl_Type, Xcl_Sheet, Title_Blk, New_DC As String
    Public Reg_DC, Pay_DC, Keyword, Keypath, Keyprfx, Err_Msg, Current_App As String
    Public Mod_Pth, Xpi_Date, Usr_Mail, Usr__SMS, Usr_Cont, Usr_Name As String
    Public Sample_Pth, txt, Temp_Url, Temp_Post, Temp_Name, Temp_Path, Temp_pth, Temp_Env As String
    Public Com_Code, Usr_Code, HardwareID, Temp_Reg As String
    Public Temp_Msg_A, Temp_Msg_I, Temp_CAD, Temp_Dir As String
    Public OK_Report As Object

    ''' <summary>
    ''' Returns a cleaned project file name ending in ".dcp". Empty input, or input starting with a
    ''' blank, returns a default name. Input under five characters comes back padded with '-' and
    ''' gets no extension, so "abc" becomes "abc--". Otherwise invalid file-name characters are
    ''' stripped, one trailing dot is dropped and any ".dcp" ending in any case is replaced.
    ''' Example: "Job:1.DCP" (9 chars) becomes "Job1.DCP" (8 chars, so the removal message shows),
    ''' then "Job1", and the result is "Job1.dcp".
    ''' </summary>
    Public Function IsProjNameValid(ByVal name As String) As String
        ' The original length is kept so that a shorter name after stripping can be reported as a
        ' removal.
        Dim i As Integer = name.Length
        If name <> "" And Mid(name, 1, 1) <> " " Then
            If i > 4 Then
                For Each c As Char In Path.GetInvalidFileNameChars()
                    name = name.Replace(c.ToString(), "")
                Next
                ' If every character was invalid, the empty string is returned with no extension
                ' and no message.
                If name.Length = 0 Then Return name
                If Mid(name, name.Length, 1) = "." Then name = Mid(name, 1, name.Length - 1)
                If name.Length < i Then Call Error_Msg("All illegal Characters will be Removed from Name")
                i = name.Length
                ' Math.Max keeps the start position at 1 or more, so names shorter than four
                ' characters compare their whole text.
                Temp_Txt = Mid(name, Math.Max(i - 3, 1), 4)
                If Temp_Txt.ToUpper = ".DCP" Then name = Mid(name, 1, name.Length - 4)
                Return (name + ".dcp")
            Else
                Call Error_Msg("Project Name must be at least five characters long")
                Return name + New String("-"c, (5 - name.Length))
            End If
        Else
            Call Error_Msg("Invalid Project Name. Try similar to below example")
            Return "Test Project.dcp"
        End If
    End Function

    ''' <summary>
    ''' Returns a cleaned folder path. Invalid path characters are stripped first. Paths not
    ''' starting with '%' must have an existing drive root and a '\' as the third character,
    ''' otherwise the message shows and the partly cleaned text is returned. The first three
    ''' characters are then kept as the drive part. The rest loses &lt;&gt;:"/|?*, has runs of
    ''' backslashes collapsed and loses one leading and one trailing backslash. Example:
    ''' "C:\Jobs\\A\" gives drive "C:\" and rest "Jobs\\A\", then "Jobs\A\", then "Jobs\A", and the
    ''' result is "C:\Jobs\A".
    ''' </summary>
    Public Function IsPathNameValid(ByVal name As String) As String
        If name <> "" And name <> " " Then
            For Each c As Char In Path.GetInvalidPathChars()
                name = name.Replace(c.ToString(), "")
            Next
            Dim i As Integer = name.Length
            If i = 0 Then Return name
            If Mid(name, 1, 1) <> "%" Then
                If Not Directory.Exists(Path.GetPathRoot(name)) Then
                    Call Error_Msg("There is an error with the Drive part of this Path")
                    Return name
                End If
                If Mid(name, 3, 1) <> "\" Then
                    Call Error_Msg("Path should have a '\' after the Drive Designation")
                    Return name
                End If
            End If
            ' These characters are removed only from the part after the first three, so the colon
            ' in "C:\" survives. A '%' path also keeps its first three characters unfiltered.
            Temp_list.Clear()
            Temp_list.Add("<")
            Temp_list.Add(">")
            Temp_list.Add(":")
            Temp_list.Add("""")
            Temp_list.Add("/")
            Temp_list.Add("|")
            Temp_list.Add("?")
            Temp_list.Add("*")
            Dim Tmp_Drv As String = Mid(name, 1, 3)
            Dim Tmp_Path As String = Mid(name, 4, name.Length)
            For Each c As Char In Temp_list
                Tmp_Path = Tmp_Path.Replace(c.ToString(), "")
            Next
            Dim i1 As Integer = 1
            Temp_Txt = ""
            While i1 < Tmp_Path.Length + 1
                ' A backslash is dropped whenever the next character is also one, so any run of
                ' backslashes collapses to the last one.
                If (Mid(Tmp_Path, i1, 1) = "\" And Mid(Tmp_Path, i1 + 1, 1) = "\") = False Then
                    Temp_Txt = Temp_Txt + Mid(Tmp_Path, i1, 1)
                End If
                i1 = i1 + 1
            End While
            Tmp_Path = Temp_Txt
            If Tmp_Path <> "" Then
                If Mid(Tmp_Path, Tmp_Path.Length, 1) = "\" Then
                    Tmp_Path = Mid(Tmp_Path, 1, Tmp_Path.Length - 1)
                End If
                If Mid(Tmp_Path, 1, 1) = "\" Then
                    Tmp_Path = Mid(Tmp_Path, 2, Tmp_Path.Length)
                End If
            End If
            ' The message fires whenever the cleaned result is shorter than the text left after
            ' the first stripping pass, including when only backslashes were removed.
            If Tmp_Drv.Length + Tmp_Path.Length < i Then
                Call Error_Msg("All illegal Characters will be Removed from Path")
            End If
            Return (Tmp_Drv + Tmp_Path)
        Else
            Call Error_Msg("Invalid Project Path. Try similar to below example")
            ' Empty or single-blank input falls back to a default under the user profile folder.
            Return Environment.GetEnvironmentVariable("UserProfile") & "\Client\Project\Drawings"
        End If
    End Function

    ''' <summary>
    ''' Queries WMI Win32_NetworkAdapterConfiguration and returns the MacAddress of the first
    ''' adapter whose IPEnabled is true. Returns an empty string if none qualifies.
    ''' </summary>
    Public Function GetMacAddress() As String
        Dim macAddresses As String = String.Empty
        Dim adapterClass As ManagementClass = New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim SomeCollection As ManagementObjectCollection = adapterClass.GetInstances
        For Each adapter As ManagementObject In SomeCollection
            If macAddresses = String.Empty And adapter.Properties("IPEnabled").Value Then
                macAddresses = adapter.Properties("MacAddress").Value.ToString()
            End If
        Next
        Return macAddresses
    End Function

    ''' <summary>
    ''' Returns the ProcessorId of the first Win32_Processor instance from WMI, or an empty string
    ''' when there are no instances.
    ''' </summary>
    Public Function GetCPU_ID() As String
        Dim macAddresses As String = String.Empty
        Dim adapterClass As ManagementClass = New ManagementClass("Win32_Processor")
        Dim SomeCollection As ManagementObjectCollection = adapterClass.GetInstances
        For Each adapter As ManagementObject In SomeCollection
            If macAddresses = String.Empty Then
                macAddresses = adapter.Properties("ProcessorId").Value.ToString()
            End If
        Next
        Return macAddresses
    End Function

    ''' <summary>
    ''' Reads MachineGuid under HKLM\SOFTWARE\Microsoft\Cryptography, trying the 64-bit registry
    ''' view before the 32-bit one. "default" is the GetValue fallback for a missing value and
    ''' counts as not found. Any exception, such as a missing subkey that leaves sk1 or sk2 as
    ''' Nothing, ends in "Failed".
    ''' </summary>
    Private Function GetMAC_ID() As String
        Try
            Dim key64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)
            Dim key32 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
            Dim sk1 As RegistryKey = key64.OpenSubKey("SOFTWARE\Microsoft\Cryptography", RegistryKeyPermissionCheck.ReadSubTree)
            Dim sk2 As RegistryKey = key32.OpenSubKey("SOFTWARE\Microsoft\Cryptography", RegistryKeyPermissionCheck.ReadSubTree)
            Dim guid64 As Object = sk1.GetValue("MachineGuid", "default")
            Dim guid32 As Object = sk2.GetValue("MachineGuid", "default")
            sk1.Close()
            sk2.Close()
            key64.Close()
            key32.Close()
            If guid64 IsNot Nothing AndAlso guid64.ToString <> "default" Then
                Return guid64.ToString
            End If
            MessageBox.Show(guid64.ToString())
            If guid32 IsNot Nothing AndAlso guid32.ToString <> "default" Then
                Return guid32.ToString
            End If
            MessageBox.Show(guid32.ToString())
        Catch ex As Exception
        End Try
        Return "Failed"
    End Function

    ''' <summary>
    ''' Builds HardwareID from the processor ID and the machine GUID (GetMAC_ID, not GetMacAddress).
    ''' Each character code is XORed with 23 and then 14 and written with Hex, which does not pad,
    ''' so 'A' (65) becomes 88, written "58". Each hex string is reversed, and the final reversal of
    ''' the joined pair restores both, giving the GUID hex followed by the CPU hex. Chk_Usr reads
    ''' characters at fixed offsets of this string, so it must run after Foot_Print.
    ''' </summary>
    Public Sub Foot_Print()
        Dim c As String = GetCPU_ID()
        Dim ch As String = GetMAC_ID()
        Dim c_Len As Integer = Len(c)
        Dim ch_Len As Integer = Len(ch)
        Dim cpu, mac As String
        cpu = ""
        mac = ""
        Dim hx As String
        For i As Integer = 1 To ch_Len
            hx = Hex(Asc(Mid(ch, i, 1)) Xor 23 Xor 14)
            mac = mac + hx
        Next
        mac = StrReverse(mac)
        For i As Integer = 1 To c_Len
            hx = Hex(Asc(Mid(c, i, 1)) Xor 23 Xor 14)
            cpu = cpu + hx
        Next
        cpu = StrReverse(cpu)
        HardwareID = StrReverse(cpu + mac)
    End Sub

    ''' <summary>
    ''' Loads the four registration lines for one app. The file name is the character code of App's
    ''' first letter plus "dcrf.dll", so "A" gives "65dcrf.dll". If the file is missing, the folder
    ''' is created and trial default lines are written in append mode. ExpDays joins characters 20,
    ''' 19, 14 and 13 of Usr_Code as text, because + on two Strings concatenates, before CInt
    ''' converts the result. Example: digits "0150" give 150, ExpDate 730150, and ExpDays becomes
    ''' 730150 minus (Year*365 + DayOfYear). CInt throws if those characters are not digits.
    ''' </summary>
    Public Sub Get_Reg_Set(ByRef App As String)
        Temp_pth = Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo\en_AU"
        Temp_Reg = (Temp_pth & "\" & Asc(App).ToString() & "dcrf.dll")
        ExpDays = 0
        If FileIO.FileSystem.FileExists(Temp_Reg) Then
            Dim sr As Object
            sr = FileIO.FileSystem.OpenTextFileReader(Temp_Reg)
            ' The lines must be read in the same order that File_It and the default branch write
            ' them: contact, mail, name, code.
            Usr_Cont = sr.ReadLine.ToString
            Usr_Mail = sr.ReadLine.ToString
            Usr_Name = sr.ReadLine.ToString
            Usr_Code = sr.ReadLine.ToString
            sr.Close()
        Else
            If Not FileIO.FileSystem.DirectoryExists(Temp_pth) Then FileIO.FileSystem.CreateDirectory(Temp_pth)
            Usr_Cont = "Compliments Of AlreRo"
            Usr_Mail = "support@vendor.example"
            Usr_Name = "30 Day FREE Trial Registration"
            Usr_Code = "00000000000000000000000000000"
            Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Temp_Reg, True)
            writer.WriteLine(Usr_Cont)
            writer.WriteLine(Usr_Mail)
            writer.WriteLine(Usr_Name)
            writer.WriteLine(Usr_Code)
            writer.Close()
        End If
        ExpDays = CInt(Mid(Usr_Code, 20, 1) + Mid(Usr_Code, 19, 1) + Mid(Usr_Code, 14, 1) + Mid(Usr_Code, 13, 1))
        If ExpDays > 0 Then
            ExpDate = CInt(730000 + ExpDays)
            Xpi_Date = ExpDate.ToString()
            ' The day count Year*365 + DayOfYear is a simple running number, not a calendar
            ' serial, and Chk_Usr uses the same formula.
            ExpDays = ExpDate - ((Date.Now.Year * 365) + Date.Now.DayOfYear)
        Else
            Xpi_Date = ((Date.Now.Year * 365) + Date.Now.DayOfYear).ToString()
            ExpDays = 0
        End If
    End Sub

    ''' <summary>
    ''' Sets Chk_License to True only when a 39-character code matches this machine and user. lx
    ''' depends on Current_App unless characters 5–6 are "18", in which case it is 14. Characters
    ''' 5–6 minus 4 must equal lx, so app "I" needs "22". The remaining checks compare fixed code
    ''' positions with HardwareID characters at lx- and ux-based offsets. They also compare with the
    ''' combined text length of contact, mail and name, and with the upper-cased first and last
    ''' letters of contact and name. A Current_App not listed keeps the previous lx.
    ''' </summary>
    Public Sub Chk_Usr(ByVal Tmp_Cont As String, ByVal Tmp_Mail As String, ByVal Tmp_Name As String, ByVal Tmp_Code As String)
        If Mid(Tmp_Code, 5, 2) <> "18" Then
            If Current_App = "B" Then lx = 16
            If Current_App = "A" Then lx = 16
            If Current_App = "I" Then lx = 18
            If Current_App = "R" Then lx = 20
            If Current_App = "S" Then lx = 22
        Else
            lx = 14
        End If
        ux = HardwareID.Length - lx
        Chk_License = False
        ' AndAlso makes CInt run only on a 39-character code. Characters 5–6 must still be digits,
        ' or CInt throws.
        If Tmp_Code.Length = 39 AndAlso CInt(Mid(Tmp_Code, 5, 2)) - 4 = lx Then
            If (Mid(Tmp_Code, 15, 2).ToString = (Tmp_Cont & Tmp_Mail & Tmp_Name).Length.ToString AndAlso
                Mid(Tmp_Code, 7, 1) = Mid(HardwareID, lx + 1, 1) AndAlso
                Mid(Tmp_Code, 10, 2) = Mid(HardwareID, lx + 6, 1) & Mid(HardwareID, ux, 1) AndAlso
                Mid(Tmp_Code, 17, 1) = Mid(HardwareID, ux + 3, 1) AndAlso
                Mid(Tmp_Code, 23, 2) = Mid(HardwareID, lx + 10, 1) & Mid(HardwareID, ux + 6, 1)) AndAlso
                (Mid(Tmp_Code, 28, 1) = Mid(Tmp_Cont, Tmp_Cont.Length, 1).ToUpper And
                Mid(Tmp_Code, 30, 1) = Mid(Tmp_Cont, 1, 1).ToUpper) AndAlso
                (Mid(Tmp_Code, 33, 1) = Mid(Tmp_Name, Tmp_Name.Length, 1).ToUpper And
                Mid(Tmp_Code, 36, 1) = Mid(Tmp_Name, 1, 1).ToUpper) Then
                ' The four code digits are compared as a number with digits 3–6 of the day count.
                ' Example: 2024*365 + 100 = 738860 gives 8860, so the digits must exceed 8860.
                ' Otherwise Err_Lvl becomes 8 and its help text is loaded.
                If (CInt(Mid(Tmp_Code, 20, 1) + Mid(Tmp_Code, 19, 1) + Mid(Tmp_Code, 14, 1) + Mid(Tmp_Code, 13, 1))) > CInt(Mid(((Date.Now.Year * 365) + Date.Now.DayOfYear).ToString, 3, 4)) Then
                    Chk_License = True
                Else
                    HelpTxt = My.Resources.Textfile8
                    Err_Lvl = 8
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries an exclusive read open (FileShare.None). Any failure, including a missing file or
    ''' denied access, returns True, so True means "cannot be opened exclusively" rather than only
    ''' "open elsewhere".
    ''' </summary>
    Public Function Chk_Opened(ByRef sName As String) As Boolean
        Try
            Dim file As IO.FileStream
            file = IO.File.Open(sName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
            Chk_Opened = False
            file.Close()
        Catch ex As Exception
            Chk_Opened = True
        End Try
    End Function

    ''' <summary>
    ''' Closes any register workbook still open from a previous check, then opens Excel_Pth and
    ''' looks for a sheet whose name matches exactly. On a match, Excel_Sht is stored and the
    ''' workbook stays open for Set_Up_Lists_For_Excel_Drawing_Check. When there is no match,
    ''' Chk_Sheet stays False but the workbook is still open.
    ''' </summary>
    Public Sub Check_Sheet_Exists(ByVal Sht_Name As String)
        Chk_Sheet = False
        Call Close_Reg_User()
        If Excel_Obj Is Nothing Then
            Call Error_Msg("AlreRo needs Office ® Excel ® To be installed.")
        Else
            Excel_Wrk = Excel_Obj.Workbooks.Open(Excel_Pth)
            For Each xSht In Excel_Wrk.Sheets
                If xSht.Name.ToString = Sht_Name Then
                    Chk_Sheet = True
                    Excel_Sht = xSht
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Needs Excel_Wrk and Excel_Sht from Check_Sheet_Exists. RefreshAll updates linked data before
    ''' reading.
    ''' </summary>
    Public Sub Set_Up_Lists_For_Excel_Drawing_Check()
        Excel_Wrk.RefreshAll()
        Head_Lst = New List(Of String)
        Dwg_List = New List(Of String)
        ' End(xlToLeft) from the sheet's last column finds the last used header cell, so blank
        ' columns in between are still read. Blank cells are stored as "null" so list position i-1
        ' always matches column i.
        For i As Int32 = 1 To (Excel_Sht.Cells(1, Excel_Sht.Columns.Count)).End(Microsoft.Office.Interop.Excel.XlDirection.xlToLeft).Column
            Dim Cell_Txt As String = Trim(Excel_Sht.Cells(1, i).Value)
            Head_Lst.Add(If(Len(Cell_Txt) > 0, Cell_Txt, "null"))
        Next
        ' End(xlUp) from the last row finds the last used cell in column 1. Dwg_List index n
        ' therefore maps to sheet row n+1, which Check_Drawing_Exists relies on.
        For i As Int32 = 1 To (Excel_Sht.Cells(Excel_Sht.Rows.Count, 1)).End(Microsoft.Office.Interop.Excel.XlDirection.xlUp).Row
            Dim Cell_Txt As String = Trim(Excel_Sht.Cells(i, 1).Value)
            Dwg_List.Add(If(Len(Cell_Txt) > 0, Cell_Txt, "null"))
        Next
        Head_Cnt = Head_Lst.Count
    End Sub

    ''' <summary>
    ''' Finds the register row for a drawing file name and a sheet name, then copies that row's
    ''' first Head_Cnt cells into Data_Lst. When nothing matches, Data_Lst is empty, Dwg_Row is 0
    ''' and Chk_Title is False.
    ''' </summary>
    Public Sub Check_Drawing_Exists(ByVal User_File As String, ByVal User_Dwg As String)
        Dim SFile, SDwg, Letter As String
        Dim sCount As Int32
        ' A dot fourth from the end marks a three-letter extension, which is removed.
        If Mid(User_File, (User_File.Length - 3), 1) = "." Then
            User_File = Mid(User_File, 1, (User_File.Length - 4))
        End If
        Index = 0
        ' The loop runs from the end backwards and overwrites Index, so the leftmost "..." wins.
        ' Example: "0006-MEC-00-001...... AutoCad Example - Method 1" has its first dot at 16, so
        ' SFile is "0006-MEC-00-001".
        For sCount = Len(User_File) To 4 Step -1
            Letter = Mid(User_File, sCount, 1)
            If Letter = "." And Mid(User_File, (sCount - 2), 3) = "..." Then
                Index = sCount - 2
            End If
        Next sCount
        If Index > 0 Then
            SFile = Mid(User_File, 1, (Index - 1))
        Else
            SFile = User_File
        End If
        Index = 0
        ' The sheet name is cut at its leftmost ':' or "...", whichever comes first. Without
        ' either, the whole name is used.
        For sCount = Len(User_Dwg) To 1 Step -1
            Letter = Mid(User_Dwg, sCount, 1)
            If Letter = ":" Then
                Index = sCount
            End If
            If sCount > 3 Then
                If Letter = "." And Mid(User_Dwg, (sCount - 2), 3) = "..." Then
                    Index = sCount - 2
                End If
            End If
        Next sCount
        If Index > 0 Then
            SDwg = Mid(User_Dwg, 1, (Index - 1))
        Else
            SDwg = User_Dwg
        End If
        Dwg_Row = 0
        Chk_Title = False
        Data_Lst = New List(Of String)
        Index = Dwg_List.IndexOf(SDwg)
        If Index >= 0 Then
            Chk_Title = True
            Dwg_Row = Index + 1
        End If
        ' Later matches overwrite earlier ones, so the priority runs from file name, to file name
        ' joined with sheet name, to sheet name alone.
        Index = Dwg_List.IndexOf(SFile + SDwg)
        If Index >= 0 Then
            Chk_Title = True
            Dwg_Row = Index + 1
        End If
        Index = Dwg_List.IndexOf(SFile)
        If Index >= 0 Then
            Chk_Title = True
            Dwg_Row = Index + 1
        End If
        Index = 1
        If Chk_Title = True Then
            While Index <= Head_Cnt
                Temp_Txt = Excel_Sht.Cells(Dwg_Row, Index).Value
                Data_Lst.Add(Temp_Txt)
                Index = Index + 1
            End While
        End If
    End Sub

    Public Sub Update_TitleBlock(ByVal Auto_Trig As Boolean)
        ' The hosts' title block code reads the module field, so it is given the parameter's value.
        My_Central_Code.Auto_Trig = Auto_Trig
        ' The register work below needs a running Excel instance in Excel_Obj.
        If Excel_Obj Is Nothing Then
            Call Error_Msg("AlreRo needs Office ® Excel ® to be installed.")
        Else
            Call Get_Keys()
            ' The update goes ahead unless both keys hold the unlinked placeholder.
            If Keyword <> "Not Linked to a Project" Or Keypath <> "Not Linked to a Project" Then
                Chk_Config(Chk_Path(Keypath) & "\" & Keyword)
                If Chk_Pointer = True Then
                    ' Automatic runs need the config's auto-load flag. Manual runs (Auto_Trig
                    ' False) always proceed, and only manual runs show the error messages below.
                    If (Auto_Load = True And Auto_Trig = True) Or Auto_Trig = False Then
                        Call Chk_Errors()
                        If Err_Lvl = 0 Then
                            ' Each branch loads the register lists before calling the host routine
                            ' that writes the title block, and the register workbook is closed
                            ' afterwards.
                            If Current_App = "B" Then Call Set_Up_Lists_For_Excel_Drawing_Check()
                            If Current_App = "I" Then Call Set_Up_Lists_For_Excel_Drawing_Check() : Inventor_Central_2020.My_Inventor_Code.Change_Title_Block_I(Title_Blk)
                            If Current_App = "A" Then Call Set_Up_Lists_For_Excel_Drawing_Check() : AutoCAD_Central_2020.AutoCAD_Central_2020.My_AutoCAD_Code.Change_Title_Block_A(Title_Blk)
                            If Current_App = "R" Then Call Set_Up_Lists_For_Excel_Drawing_Check() : Revit_Central_2020.Revit_Code_2020.Change_Title_Block_R()
                            If Current_App = "S" Then Call Set_Up_Lists_For_Excel_Drawing_Check() : MsgBox("update - line 651")
                            Call Close_Reg_User()
                        ElseIf Auto_Trig = False Then
                            If Err_Lvl = 3 Then
                                Call Error_Msg("Drawing Register in Use by : " + Excel_Obj.Application.UserName.ToString())
                            Else
                                Call Close_Reg_User()
                                Call Error_Msg("Configuration Error ! ... Check Help Tab Information")
                            End If
                        End If
                    End If
                ElseIf Auto_Trig = False Then
                    Call Error_Msg("Project Configuration File Not Found on this Path")
                End If
            Else
                If Auto_Trig = False Then Call Error_Msg("The Current Drawing is Not Linked to a Project File")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the workbook whose name matches Excel_Wrk without saving, which releases the register
    ''' file for other users. Excel itself is left running.
    ''' </summary>
    Public Sub Close_Reg_User()
        If Excel_Obj IsNot Nothing Then
            For Each oWB In Excel_Obj.Workbooks
                If oWB.Name = Excel_Wrk.Name Then
                    Excel_Wrk.Close(SaveChanges:=False)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The text is passed to the Error_Report dialog through the module field txt. By_Dialog is
    ''' True only while the modal dialog is open.
    ''' </summary>
    Public Sub Error_Msg(ByVal Err_Msg As String)
        txt = Err_Msg
        Dim new_msg As New Error_Report
        By_Dialog = True
        new_msg.ShowDialog()
        By_Dialog = False
    End Sub

    Public Sub On_Dialog()
        Dim New_Dialog As New Main_Dialog
        By_Dialog = True
        New_Dialog.ShowDialog()
        By_Dialog = False
    End Sub

    ''' <summary>
    ''' Expands a leading %NAME% into the value of that environment variable. Example:
    ''' "%UserProfile%\Jobs" collects "UserProfile" (11 chars), then appends Mid from position 14,
    ''' which is "\Jobs". If the variable is unset or empty, a message shows and Pth is returned
    ''' unchanged. Only the first 999 characters after the closing '%' are kept.
    ''' </summary>
    Public Function Chk_Path(ByRef Pth As String) As String
        If Mid(Pth, 1, 1) = "%" Then
            Temp_Txt = Mid(Pth, 2, 1)
            Dim Tmp As String = ""
            Index = 3
            While Tmp <> "%" AndAlso Index <= Pth.Length + 1
                Temp_Txt = Temp_Txt + Tmp
                Tmp = Mid(Pth, Index, 1)
                Index = Index + 1
            End While
            Tmp = Environment.GetEnvironmentVariable(Temp_Txt)
            If Tmp <> "" Then
                Chk_Path = Tmp + Mid(Pth, (Temp_Txt.Length + 3), 999)
            Else
                Call Error_Msg("The 'Prefix' is NOT a True 'Enviroment Variable'")
                Chk_Path = Pth
            End If
        Else
            Chk_Path = Pth
        End If
    End Function

    ''' <summary>
    ''' Reads the project config line by line: register folder, register file name, sheet name,
    ''' title block name, auto-load flag, Mod_Pth, Mod_Clk flag. Both flags are reset first and
    ''' become True only for the exact text "True". Excel_Pth is built with environment expansion of
    ''' the folder.
    ''' </summary>
    Public Sub Chk_Config(ByVal cfg As String)
        If File.Exists(cfg) Then
            Chk_Pointer = True
            Auto_Load = False
            Mod_Clk = False
            Dim sr As StreamReader
            sr = FileIO.FileSystem.OpenTextFileReader(cfg)
            Xcl_Path = sr.ReadLine()
            Xcl_Name = sr.ReadLine()
            Xcl_Sheet = sr.ReadLine()
            Title_Blk = sr.ReadLine()
            Dim lp As String = sr.ReadLine()
            Mod_Pth = sr.ReadLine()
            Dim mc As String = sr.ReadLine()
            sr.Close()
            If lp = "True" Then Auto_Load = True
            If mc = "True" Then Mod_Clk = True
            Excel_Pth = Chk_Path(Xcl_Path) + "\" + Xcl_Name
        Else
            Chk_Pointer = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, which sets Err_Lvl and its
    ''' help text. Chk_Block is read straight after the host block check. On success,
    ''' Check_Sheet_Exists leaves the register workbook open for the list setup.
    ''' </summary>
    Public Sub Chk_Errors()
        If Keyword <> "Not Linked to a Project" Then
            If Chk_Pointer Then
                If Current_App = "S" Then
                    MsgBox("check - line 830")
                End If
                If Current_App = "R" Then
                    Revit_Central_2020.Revit_Code_2020.Check_Block_Exists_R(Title_Blk)
                End If
                If Current_App = "I" Then
                    Inventor_Central_2020.My_Inventor_Code.Check_Block_Exists_I(Title_Blk)
                End If
                If Current_App = "A" Then
                    AutoCAD_Central_2020.AutoCAD_Central_2020.My_AutoCAD_Code.Check_Block_Exists_A(Title_Blk)
                End If
                If Chk_Block Then
                    ' The config is re-read so that Excel_Pth reflects the file as it is now.
                    Chk_Config(Chk_Path(Keypath) + "\" + Keyword)
                    If File.Exists(Excel_Pth) Then
                        If Chk_Opened(Excel_Pth) = False Then
                            Call Check_Sheet_Exists(Xcl_Sheet)
                            If Chk_Sheet Then
                                Err_Lvl = 0
                                HelpTxt = My.Resources.Textfile0
                            Else
                                Err_Lvl = 2
                                HelpTxt = My.Resources.textfile2
                                Exit Sub
                            End If
                        Else
                            Err_Lvl = 3
                            HelpTxt = My.Resources.textfile3
                            Exit Sub
                        End If
                    Else
                        Err_Lvl = 4
                        HelpTxt = My.Resources.textfile4
                        Exit Sub
                    End If
                Else
                    Err_Lvl = 5
                    HelpTxt = My.Resources.textfile5
                    Exit Sub
                End If
            Else
                Err_Lvl = 6
                HelpTxt = My.Resources.TextFile6
                Exit Sub
            End If
        Else
            Err_Lvl = 7
            HelpTxt = My.Resources.Textfile7
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Closes the register, hands Excel back to the user and quits it, then releases each COM
    ''' reference. The repeated collect-and-wait passes let the runtime wrappers finalize so the
    ''' Excel process can exit.
    ''' </summary>
    Public Sub On_Quit()
        If Excel_Obj IsNot Nothing Then
            Call Close_Reg_User()
            Excel_Obj.UserControl = True
            Excel_Obj.Quit()
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Excel_Obj)
            Excel_Obj = Nothing
        End If
        If Excel_Wrk IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(Excel_Wrk)
            Excel_Wrk = Nothing
        End If
        If Excel_Sht IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(Excel_Sht)
            Excel_Sht = Nothing
        End If
        If oWB IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(oWB)
            oWB = Nothing
        End If
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

    Public Sub Set_Keys()
        If Current_App = "S" Then
            MsgBox("set-keys - 939")
        End If
        If Current_App = "R" Then
            Revit_Central_2020.Revit_Code_2020.Set_Keyword_R(Keyword, Keypath)
        End If
        If Current_App = "I" Then
            Inventor_Central_2020.My_Inventor_Code.Set_Keyword_I(Keyword, Keypath)
        End If
        If Current_App = "A" Then
            AutoCAD_Central_2020.AutoCAD_Central_2020.My_AutoCAD_Code.Set_Keyword_A(Keyword, Keypath)
        End If
    End Sub

    ''' <summary>
    ''' Asks the host code for Current_App to load Keyword and Keypath. Update_TitleBlock reads them
    ''' immediately afterwards.
    ''' </summary>
    Public Sub Get_Keys()
        If Current_App = "S" Then
            MsgBox("get-keys - 965")
        End If
        If Current_App = "R" Then
            Revit_Central_2020.Revit_Code_2020.Get_Keyword_R()
        End If
        If Current_App = "I" Then
            Inventor_Central_2020.My_Inventor_Code.Get_Keyword_I()
        End If
        If Current_App = "A" Then
            AutoCAD_Central_2020.AutoCAD_Central_2020.My_AutoCAD_Code.Get_Keyword_A()
        End If
    End Sub

    ''' <summary>
    ''' Any Current_App not listed returns whatever Temp_Txt last held, and Lic_Type behaves the
    ''' same way.
    ''' </summary>
    Public Function Cad_Type() As String
        If Current_App = "S" Then Temp_Txt = "SolidWorks"
        If Current_App = "R" Then Temp_Txt = "Revit"
        If Current_App = "I" Then Temp_Txt = "Inventor"
        If Current_App = "A" Then Temp_Txt = "AutoCAD"
        If Current_App = "B" Then Temp_Txt = "BricsCAD"
        Return Temp_Txt
    End Function

    Public Function Lic_Type() As String
        If Current_App = "S" Then Temp_Txt = "3DS® SolidWorks®"
        If Current_App = "R" Then Temp_Txt = "Autodesk® Revit®"
        If Current_App = "I" Then Temp_Txt = "Autodesk® Inventor®"
        If Current_App = "A" Then Temp_Txt = "Autodesk® AutoCAD®"
        If Current_App = "B" Then Temp_Txt = "Bricsys NV® BricsCAD®"
        Return Temp_Txt
    End Function

    Public Sub Optional_Msg(ByVal Err_Msg As String)
        txt = Err_Msg
        Dim new_msg As New Optional_Msg
        By_Dialog = True
        new_msg.ShowDialog()
        By_Dialog = False
    End Sub

    ''' <summary>
    ''' Sample_Pth is set before the dialog opens so that Free_Samples can read it.
    ''' </summary>
    Public Sub Free_Sample()
        Sample_Pth = Environment.GetEnvironmentVariable("UserProfile") & "\AlreRo"
        Dim Free_Msg As New Free_Samples
        By_Dialog = True
        Free_Msg.ShowDialog()
        By_Dialog = False
    End Sub

    ''' <summary>
    ''' Count of failed copies since the last Give_Examples call.
    ''' </summary>
    Private Copies As Integer

    ''' <summary>
    ''' Overwrites an existing target and counts copy errors in Copies for Give_Examples' report.
    ''' The source is relative to the parent of the add-in folder.
    ''' </summary>
    Public Sub CopySample(ByVal example As String, ByVal copyto As String)
        Try
            FileIO.FileSystem.CopyFile(My.Application.Info.DirectoryPath & example, copyto, True)
        Catch ex As Exception
            Copies += 1
        End Try
    End Sub

    ''' <summary>
    ''' Creates the app's sample folders under Path, copies the templates and the register workbook,
    ''' then shows a single summary message. The target names use the "......" and "..." separators
    ''' that Check_Drawing_Exists cuts at. All copies are attempted even after a failure.
    ''' </summary>
    Public Sub Give_Examples(ByVal Path As String)
        Copies = 0
        Call Close_Reg_User()
        If Current_App = "A" Then
            If Not FileIO.FileSystem.DirectoryExists(Path & "\AlreRo\AutoCAD") Then FileIO.FileSystem.CreateDirectory(Path & "\AlreRo\AutoCAD")
            CopySample("\..\Examples\_DC Autocad Template 1.dwg", (Path & "\AlreRo\AutoCAD\0006-MEC-00-001...... AutoCad Example - Method 1.dwg"))
            CopySample("\..\Examples\_DC Autocad Template 2.dwg", (Path & "\AlreRo\AutoCAD\Drawing Sheet Name... AutoCad Example - Method 2.dwg"))
            CopySample("\..\Examples\_DC Autocad Template 3.dwg", (Path & "\AlreRo\AutoCAD\0006-MEC-00-001-01... AutoCad Example - Method 3.dwg"))
            CopySample("\..\Examples\_DC Register Template.xlsm", (Path & "\AlreRo\AlreRo Register.xlsm"))
        End If
        If Current_App = "B" Then
            MsgBox("line 1095")
        End If
        If Current_App = "I" Then
            If Not FileIO.FileSystem.DirectoryExists(Path & "\AlreRo\Inventor") Then FileIO.FileSystem.CreateDirectory(Path & "\AlreRo\Inventor")
            CopySample("\..\Examples\_DC Inventor Template 1.idw", (Path & "\AlreRo\Inventor\0006-MEC-00-001...... Inventor Example - Method 1.idw"))
            CopySample("\..\Examples\_DC Inventor Template 2.idw", (Path & "\AlreRo\Inventor\Drawing Sheet Name... Inventor Example - Method 2.idw"))
            CopySample("\..\Examples\_DC Inventor Template 3.idw", (Path & "\AlreRo\Inventor\0006-MEC-00-001-01... Inventor Example - Method 3.idw"))
            CopySample("\..\Examples\_DC Register Template.xlsm", (Path & "\AlreRo\AlreRo Register.xlsm"))
        End If
        If Current_App = "R" Then
            If Not FileIO.FileSystem.DirectoryExists(Path & "\AlreRo\Revit") Then FileIO.FileSystem.CreateDirectory(Path & "\AlreRo\Revit")
            If Not FileIO.FileSystem.DirectoryExists(Path & "\AlreRo\Revit\Templates") Then FileIO.FileSystem.CreateDirectory(Path & "\AlreRo\Revit\Templates")
            CopySample("\..\Examples\_DC Revit Template 1.rvt", (Path & "\AlreRo\Revit\0006-MEC-00-001...... Revit Example - Method 1.rvt"))
            CopySample("\..\Examples\_DC Revit Template 2.rvt", (Path & "\AlreRo\Revit\Drawing Sheet Name... Revit Example - Method 2.rvt"))
            CopySample("\..\Examples\_DC Revit Template 3.rvt", (Path & "\AlreRo\Revit\0006-MEC-00-001-01... Revit Example - Method 3.rvt"))
            CopySample("\..\Examples\Templates\_DC Revit Template 0.rfa", (Path & "\AlreRo\Revit\Templates\AlreRo Title Block.rfa"))
            CopySample("\..\Examples\Templates\_DC TitleBlk Parameters.txt", (Path & "\AlreRo\Revit\Templates\AlreRo Parameters.txt"))
            CopySample("\..\Examples\_DC Register Template.xlsm", (Path & "\AlreRo\AlreRo Register.xlsm"))
        End If
        If Current_App = "S" Then
            MsgBox("line 1137")
        End If
        If Copies <> 0 Then
            Call Error_Msg("Copy error. Check for permission or opened drawing?")
        Else
            Call Error_Msg("New Example Files have been Copied to your Location")
        End If
    End Sub

    ''' <summary>
    ''' Saves the registration for the current app. When characters 5–6 of Usr_Code are "18", the
    ''' same code Chk_Usr treats with lx 14, it saves for all three apps.
    ''' </summary>
    Public Sub Save_Rego()
        Temp_pth = Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo\en_AU"
        If Not FileIO.FileSystem.DirectoryExists(Temp_pth) Then FileIO.FileSystem.CreateDirectory(Temp_pth)
        If Current_App = "R" Or Mid(Usr_Code, 5, 2) = "18" Then
            Call File_It("AlreRo License.rev", "R")
        End If
        If Current_App = "A" Or Mid(Usr_Code, 5, 2) = "18" Then
            Call File_It("AlreRo License.aut", "A")
        End If
        If Current_App = "I" Or Mid(Usr_Code, 5, 2) = "18" Then
            Call File_It("AlreRo License.inv", "I")
        End If
    End Sub

    ''' <summary>
    ''' Overwrites two files with the same four lines. The first is the named license file in the
    ''' ProgramData folder. The second is the per-app file that Get_Reg_Set reads, named from Ver's
    ''' character code, so "I" gives "73dcrf.dll". The line order must stay as Get_Reg_Set expects.
    ''' </summary>
    Public Sub File_It(ByVal Lic As String, ByVal Ver As String)
        Temp_pth = Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo\" + Lic
        Dim userwrite As New StreamWriter(Temp_pth, False)
        userwrite.WriteLine(Usr_Cont)
        userwrite.WriteLine(Usr_Mail)
        userwrite.WriteLine(Usr_Name)
        userwrite.WriteLine(Usr_Code)
        userwrite.Close()
        Temp_pth = Environment.GetEnvironmentVariable("ProgramData") & "\AlreRo\en_AU\" + Asc(Ver).ToString() + "dcrf.dll"
        Dim regwrite As New StreamWriter(Temp_pth, False)
        regwrite.WriteLine(Usr_Cont)
        regwrite.WriteLine(Usr_Mail)
        regwrite.WriteLine(Usr_Name)
        regwrite.WriteLine(Usr_Code)
        regwrite.Close()
    End Sub

End Module
End Namespace
