Imports Autodesk.Revit.DB
Imports AlreRo_2020
Imports AlreRo_2020.AlreRo_2020

''' <summary>
''' The Revit side of the central library's calls, as My_AutoCAD_Code and My_Inventor_Code are for
''' theirs. The project link is kept in two project information parameters, and every sheet's
''' title block parameters named in the register's headings are filled from its row.
''' </summary>
Public Module Revit_Code_2020
    ''' <summary>
    ''' The project every routine in this module reads and changes. The external command assigns the
    ''' active document here before it opens the dialog.
    ''' </summary>
    Public Rvt_Doc As Document
    ''' <summary>
    ''' Reset for each sheet, and set once any parameter of a matching title block has a name found
    ''' in Head_Lst. While it stays False and nothing changed, the sheet is reported as "No Matching
    ''' Attributes !".
    ''' </summary>
    Public Att_Chk As Boolean

    ''' <summary>
    ''' A missing parameter and an empty value both give "Not Linked to a Project". The error checks
    ''' treat that text as an unlinked project (level 7).
    ''' </summary>
    Public Sub Get_Keyword_R()
        Dim kw As Parameter = Rvt_Doc.ProjectInformation.LookupParameter("DC Project Name")
        Dim kp As Parameter = Rvt_Doc.ProjectInformation.LookupParameter("DC Project Path")
        Keyword = If(kw Is Nothing OrElse kw.AsString() = "", "Not Linked to a Project", kw.AsString())
        Keypath = If(kp Is Nothing OrElse kp.AsString() = "", "Not Linked to a Project", kp.AsString())
    End Sub

    ''' <summary>
    ''' Both parameters must already exist on the project information, because LookupParameter
    ''' returns Nothing for an unknown name. The writes need their own transaction because Revit
    ''' refuses model changes outside one.
    ''' </summary>
    Public Sub Set_Keyword_R(ByVal kw As String, ByVal kp As String)
        Using tr As New Transaction(Rvt_Doc, "DC Project Link")
            tr.Start()
            Rvt_Doc.ProjectInformation.LookupParameter("DC Project Name").Set(kw)
            Rvt_Doc.ProjectInformation.LookupParameter("DC Project Path").Set(kp)
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Only title block types are compared by name, not placed instances. Chk_Block is cleared
    ''' first so that an earlier result cannot survive.
    ''' </summary>
    Public Sub Check_Block_Exists_R(ByVal User_R As String)
        Chk_Block = False
        For Each tb As Element In New FilteredElementCollector(Rvt_Doc).OfCategory(BuiltInCategory.OST_TitleBlocks).WhereElementIsElementType()
            If tb.Name = User_R Then Chk_Block = True
        Next
    End Sub

    ''' <summary>
    ''' Each sheet adds one entry to each of Chg_Number, Chg_Sheet and Chg_Action, so one index
    ''' describes one sheet in the report. All edits share one transaction, and it is kept only when
    ''' Chk_License and Make_Chg are both True.
    ''' </summary>
    Public Sub Change_Title_Block_R()
        Dim Msg As String
        Chg_Number.Clear()
        Chg_Sheet.Clear()
        Chg_Action.Clear()
        Tot_Cnt = 0
        Dim tr As New Transaction(Rvt_Doc, "DC Title Block Update")
        tr.Start()
        Try
            For Each sheet As ViewSheet In New FilteredElementCollector(Rvt_Doc).OfClass(GetType(ViewSheet))
                Msg = "No Revisions are Required"
                TB_Found = False
                Att_Chk = False
                Chg_Cnt = 0
                Chg_Number.Add(sheet.SheetNumber)
                ' Sets Dwg_Row to a one-based register row, or 0 for no match, and fills Data_Lst
                ' from that row. For example, row 3 takes its name from Dwg_List(2).
                Check_Drawing_Exists(Rvt_Doc.Title, sheet.Name)
                Chg_Sheet.Add(If(Dwg_Row = 0, "Drawing Not Recognised", Dwg_List(Dwg_Row - 1)))
                For Each tb As FamilyInstance In New FilteredElementCollector(Rvt_Doc, sheet.Id).OfCategory(BuiltInCategory.OST_TitleBlocks).WhereElementIsNotElementType()
                    If tb.Symbol.Name = Title_Blk Then
                        TB_Found = True
                        For Each prm As Parameter In tb.Parameters
                            ' Head_Lst and Data_Lst are parallel. With the headings Drawing
                            ' Number, Drawing Title, Revision, Date and Drawn By, a parameter
                            ' named "Revision" gets index 2 and takes Data_Lst(2).
                            Dim Idx As Integer = Head_Lst.IndexOf(prm.Definition.Name)
                            If Idx >= 0 Then
                                Att_Chk = True
                                ' A parameter is written only when a row matched and its text
                                ' differs, so a rerun with unchanged data counts 0.
                                If Dwg_Row <> 0 AndAlso Data_Lst(Idx) IsNot Nothing AndAlso prm.AsString() <> Data_Lst(Idx) Then
                                    prm.Set(Data_Lst(Idx))
                                    Chg_Cnt = Chg_Cnt + 1
                                End If
                            End If
                        Next
                    End If
                Next
                ' Later assignments win: a sheet with no register row reads "No Action has been
                ' Taken" even if its title block is also missing.
                If Chg_Cnt > 0 Then
                    Msg = "Text Revisions Made = " & Chg_Cnt.ToString
                    Tot_Cnt = Tot_Cnt + Chg_Cnt
                ElseIf Att_Chk = False Then
                    Msg = "No Matching Attributes !"
                End If
                If TB_Found = False Then Msg = "Title Block Not Recognised"
                If Chk_Title = False Then Msg = "No Action has been Taken"
                Chg_Action.Add(Msg)
            Next
            ' And binds tighter than Or, so the report opens on every manual run. An automatic run
            ' opens it only when Auto_Load is set and something changed.
            If Auto_Trig = False Or Tot_Cnt > 0 And Auto_Load = True Then
                OK_Report = New Dwg_Report
                OK_Report.ShowDialog()
                OK_Report = Nothing
            End If
            Chk_Usr(Usr_Cont, Usr_Mail, Usr_Name, Usr_Code)
            If Chk_License = True And Make_Chg = True Then
                tr.Commit()
            Else
                tr.RollBack()
            End If
            If Chk_License = False And Make_Chg = True Then
                Error_Msg(" Sorry, Only Registered Users can make Changes")
            End If
        Catch ex As System.Exception
            ' After Commit or RollBack the status is no longer Started, so the check avoids a
            ' second rollback.
            If tr.Status = TransactionStatus.Started Then tr.RollBack()
            Error_Msg("Error trying to make changes to the Title Block")
            Console.WriteLine(vbLf & ex.Message & vbLf & ex.StackTrace)
        End Try
    End Sub

End Module
