Imports System.Collections.Concurrent
Imports System.Diagnostics
Imports System.Text
Imports System.Threading

''' <summary>
''' Runs UI steps on one thread kept for the tests. Each modal dialog a step opens, and what the
''' step prints, is written to the step's log; each dialog gets the next of the step's answers (Screen's actions), or is closed when
''' none are left.
''' </summary>
Public Module UI
    Private ReadOnly Steps As New BlockingCollection(Of Action)
    Private Worker As Thread
    Private Pending As New Queue(Of String)
    Private ReadOnly Log As New StringBuilder

    Public Function Run(work As Action, ParamArray answers As String()) As String
        If Worker Is Nothing Then
            Worker = New Thread(Sub()
                                    Screen.Dialogs.Watch(Function(f) If(Pending.Count > 0, Pending.Dequeue(), Nothing),
                                                         Sub(t) Log.AppendLine(t))
                                    For Each s In Steps.GetConsumingEnumerable()
                                        s()
                                    Next
                                End Sub)
            Worker.SetApartmentState(ApartmentState.STA)
            Worker.IsBackground = True
            Worker.Start()
        End If
        Dim done As New ManualResetEventSlim
        Dim err As Exception = Nothing
        Log.Clear()
        Pending = New Queue(Of String)(answers)
        Steps.Add(Sub()
                      Dim out = Console.Out
                      Console.SetOut(New StringWriter(Log))
                      Try
                          work()
                      Catch ex As Exception
                          err = ex
                      Finally
                          Console.SetOut(out)
                          done.Set()
                      End Try
                  End Sub)
        If Not done.Wait(60000) Then Throw New TimeoutException(Log.ToString())
        If err IsNot Nothing Then Throw New Exception(err.Message & vbLf & Log.ToString(), err)
        Return Log.ToString()
    End Function
End Module

''' <summary>Fresh folders for UserProfile and ProgramData, and the hosts' runners started as users start them.</summary>
Public Module Machine
    Public ReadOnly Win64 As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly Examples As String = Path.GetFullPath(Path.Combine(Win64, "..", "Examples"))

    Public Function Fresh() As String
        Dim root = Path.Combine(Path.GetTempPath(), "alrero-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("UserProfile", Directory.CreateDirectory(Path.Combine(root, "User")).FullName)
        Environment.SetEnvironmentVariable("ProgramData", Directory.CreateDirectory(Path.Combine(root, "ProgramData")).FullName)
        Return root
    End Function

    ''' <summary>A fresh machine where the library runs for the host, unlicensed, with Excel started.</summary>
    Public Function Host(app As String) As String
        Dim root = Fresh()
        Com.RunningObjects.Install()
        AlreRo_2020.AlreRo_2020.My_Central_Code.Current_App = app
        AlreRo_2020.AlreRo_2020.My_Central_Code.Foot_Print()
        AlreRo_2020.AlreRo_2020.My_Central_Code.Get_Reg_Set(app)
        AlreRo_2020.AlreRo_2020.My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
        Return root
    End Function

    ''' <summary>
    ''' Starts a host's runner on the given files and types the script into it; returns what it wrote to
    ''' stderr (exceptions, or a platform warning such as X's locale one) before what it showed on stdout.
    ''' </summary>
    Public Function RunHost(host As String, script As String, ParamArray files As String()) As String
        Dim args = """" & Path.Combine(Win64, host & ".exe") & """ " & String.Join(" ", files.Select(Function(f) """" & f & """"))
        Dim psi As New ProcessStartInfo("mono", args) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(psi)
            Dim err = p.StandardError.ReadToEndAsync()
            p.StandardInput.Write(script.Replace(vbCrLf, vbLf))
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd()
            If Not p.WaitForExit(120000) Then p.Kill()
            Return err.Result & output
        End Using
    End Function
End Module

''' <summary>Projects and drawings made for a test, in the folders Fresh gives.</summary>
Public Module Work
    ''' <summary>
    ''' Writes project file "Test Project.dcp" in %UserProfile%\Jobs beside a copy of the register
    ''' template, and returns its link (name, path) as a drawing stores it.
    ''' </summary>
    Public Function Project(autoLoad As Boolean) As String()
        Dim folder = Path.Combine(Environment.GetEnvironmentVariable("UserProfile"), "Jobs")
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(Examples, "_DC Register Template.xlsm"), Path.Combine(folder, "Register.xlsm"), True)
        File.WriteAllLines(Path.Combine(folder, "Test Project.dcp"),
                           {"%UserProfile%\Jobs", "Register.xlsm", "AlreRo Data Entry", "AlreRo Title Block", autoLoad.ToString(), "UserProfile", "True"})
        Return {"Test Project.dcp", "%UserProfile%\Jobs"}
    End Function

    ''' <summary>Writes a stand-in file; lines use "|" where the format has tabs.</summary>
    Public Function Drawing(name As String, ParamArray lines As String()) As String
        Dim file = Path.Combine(Environment.GetEnvironmentVariable("UserProfile"), name)
        IO.File.WriteAllLines(file, lines.Select(Function(l) l.Replace("|", vbTab)))
        Return file
    End Function

    Public ReadOnly TitleBlock As String() = {"BLOCK|AlreRo Title Block", "ATTDEF|DWGNO|Drawing Number", "ATTDEF|TITLE|Drawing Title",
                                              "ATTDEF|Revision|Rev", "ATTDEF|DATE|Date", "ATTDEF|DRAWN|Drawn By"}

    Public Function Insert(ParamArray values As String()) As String()
        Dim tags = {"DWGNO", "TITLE", "Revision", "DATE", "DRAWN"}
        Return {"INSERT|AlreRo Title Block"}.Concat(tags.Select(Function(t, i) "ATTRIB|" & t & "|" & If(i < values.Length, values(i), ""))).ToArray()
    End Function
End Module
