Imports Autodesk.Revit.Attributes
Imports Autodesk.Revit.UI
Imports AlreRo_2020.AlreRo_2020

''' <summary>
''' The add-in's external command: keeps the active project for Revit_Code_2020 and opens the main
''' dialog, as the AutoCAD command ALRERO does.
''' </summary>
<Transaction(TransactionMode.Manual)>
Public Class AlreRo
    Implements IExternalCommand

    Public Function Execute(commandData As ExternalCommandData, ByRef message As String, elements As Autodesk.Revit.DB.ElementSet) As Result Implements IExternalCommand.Execute
        Revit_Code_2020.Rvt_Doc = commandData.Application.ActiveUIDocument.Document
        My_Central_Code.Current_App = "R"
        My_Central_Code.Foot_Print()
        Dim rvt_R As String = "R"
        My_Central_Code.Get_Reg_Set(rvt_R)
        If My_Central_Code.Excel_Obj Is Nothing Then
            Try
                My_Central_Code.Excel_Obj = CreateObject("Excel.Application")
            Catch
            End Try
        End If
        My_Central_Code.On_Dialog()
        Return Result.Succeeded
    End Function
End Class
