Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.Windows
Imports AlreRo_2020.AlreRo_2020

Public Class MyPlugin
    Implements IExtensionApplication

    Public Sub New()
    End Sub

#Region "Initialize AutoCAD"

    Public Sub Initialize() Implements IExtensionApplication.Initialize

        ' It is called during NETLOAD command
        ' In it you can do common AutoCAD management
        ' for example load resources or set event handlers
        Try
            ' Item throws when the AUTOCAD_CENTRAL menu group is not loaded, so this line only
            ' tests for the group; the Catch then adds the button. A failed cast lands there too.
            Dim objAcad = DirectCast(Application.MenuGroups.Item("AUTOCAD_CENTRAL"), Autodesk.AutoCAD.Interop.AcadMenuGroup)
        Catch
            ' if the menu group is not loaded add the button
            My_AutoCAD_Code.Add_My_Button()
        End Try
        My_AutoCAD_Code.AddHandlers()

        ' Drawings opened before any command is typed are updated as "A", so the host is set here too.
        My_Central_Code.Current_App = "A"
        My_Central_Code.Foot_Print()
        Dim acad_A As String = "A"
        My_Central_Code.Get_Reg_Set(acad_A)

        ' Launch Excel
        Try
            ' Failure is swallowed, so Excel_Obj stays unset when Excel cannot be started.
            My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
        Catch
        End Try
    End Sub

    Public Sub Application_Idle(sender As Object, e As EventArgs)
        ' The handler unhooks itself first, so each subscription adds the button only once.
        RemoveHandler Application.Idle, AddressOf Application_Idle
        My_AutoCAD_Code.Add_My_Button()
    End Sub

    Public Sub Application_SystemVariableChanged(sender As Object, e As SystemVariableChangedEventArgs)

        ' eg. Changing menu for AutoCAD classic workspace

        If e.Name.ToLower = "wscurrent" AndAlso CStr(Application.GetSystemVariable(e.Name)).ToLower <> "map classic workspace" Then
            My_AutoCAD_Code.Add_My_Button()
        End If

    End Sub
#End Region

#Region "Terminate AutoCAD"
    Public Sub Terminate() Implements IExtensionApplication.Terminate
        Call My_Central_Code.On_Quit()
        If My_AutoCAD_Code.On_Draft_A IsNot Nothing Then
            ' Releasing the runtime callable wrapper and clearing the field keeps a later
            ' Terminate from releasing it twice.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(My_AutoCAD_Code.On_Draft_A)
            My_AutoCAD_Code.On_Draft_A = Nothing
        End If
        ' The first collection queues finalizers, waiting lets them run and release their COM
        ' references, and the second collection reclaims what they freed.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        ' This method is called when the application is closed
        ' You can do the necessary before leaving the AutoCAD
        ' like saving things on disk or releasing resources

    End Sub
#End Region

End Class

Public Class MyCommands

    Public Sub New()
    End Sub

#Region "CommandMethod1611 - Calling Extension Module Dialog Box 1"

    <CommandMethod("AlreRo")>
    Public Sub AlreRo()
        My_Central_Code.Current_App = "A"
        My_Central_Code.Foot_Print()
        Dim acad_A As String = "A"
        My_Central_Code.Get_Reg_Set(acad_A)
        My_Central_Code.On_Dialog()
    End Sub

    <CommandMethod("MyGroup", "AutoCAD_Central", "MyCommandLocal", CommandFlags.Modal)>
    Public Sub AutoCAD_Central()
        My_Central_Code.Current_App = "A"
        My_Central_Code.Foot_Print()
        Dim acad_A As String = "A"
        My_Central_Code.Get_Reg_Set(acad_A)
        My_Central_Code.Update_TitleBlock(True)
    End Sub
#End Region
#Region "CommandPallette1611 Setup. Document Comand AutoCAD_Central Settings"

    Public Sub DOCRIBCMD()
        Dim strTabID As String = "DOCTAB"
        Dim strTitle As String = "Document"
        Dim bActive As Boolean = True

        Try
            Dim ribbon As RibbonControl = ComponentManager.Ribbon
            If Not ribbon Is Nothing Then
                ' An existing tab is only activated, so repeated calls never add a duplicate tab.
                Dim theTab As RibbonTab = ribbon.FindTab(strTabID)
                If Not theTab Is Nothing Then
                    theTab.IsActive = True
                    Return
                Else
                    theTab = New RibbonTab With {
                        .Title = strTitle, .Id = strTabID, .IsContextualTab = bActive, .IsVisible = True
                    }
                    ribbon.Tabs.Add(theTab)
                    theTab.IsActive = True
                End If
            End If
        Catch ex As Autodesk.AutoCAD.Runtime.Exception
            MsgBox("Cannot create menu Tab")
        End Try


    End Sub


#End Region

    <CommandMethod("MyGroup", "MyPickFirst", "MyPickFirstLocal", CommandFlags.UsePickSet)>
    Public Sub MyPickFirst()

        Dim PromptResult As PromptSelectionResult

        PromptResult = Autodesk.AutoCAD.ApplicationServices.Core.Application _
            .DocumentManager.MdiActiveDocument _
            .Editor.GetSelection()

        If PromptResult.Status <> PromptStatus.OK Then Return

    End Sub

#Region "CommandSession1611"
    <CommandMethod("MyGroup", "MySessionCmd", "MySessionCmdLocal", CommandFlags.Session)>
    Public Sub MySessionCmd()
    End Sub
#End Region
#Region "CommandLisp1611"
    ''' <summary>
    ''' Always returns 1 to LISP, whatever arguments are passed.
    ''' </summary>
    <LispFunction("MyLispFunction", "MyLispFunctionLocal")>
    Public Function MyLispFunction(args As ResultBuffer) As Object
        ' This function will be called from LISP
        Return 1
    End Function
#End Region

End Class
