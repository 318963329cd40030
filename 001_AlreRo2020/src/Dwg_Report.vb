''' <summary>
''' Fills the Chg_Report list view from the change lists in My_Central_Code when the form loads,
''' picking a row layout by Current_App. The buttons record the user's answer in Make_Chg.
''' Chg_Sheet, Chg_Action, Chg_Number and Chg_Order are read as parallel zero-based lists, so they
''' must be filled before the form loads.
''' </summary>
Public Class Dwg_Report
    ''' <summary>
    ''' Rows are addressed by index Count or y - 1 as they are added, so the list view must start
    ''' empty or the sub-items land on the wrong rows.
    ''' </summary>
    Private Sub Form_Dwg_Report_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Cur_item, Count As Integer
        Dim Sht_No, Sheet_Txt As String
        Dim Colon_Pos, s, y As Integer
        If AlreRo_2020.My_Central_Code.Current_App = "A" Or AlreRo_2020.My_Central_Code.Current_App = "B" Then
            Label3.Text = AlreRo_2020.My_Central_Code.Tot_Cnt.ToString + " Total"
            Count = AlreRo_2020.My_Central_Code.Chg_Order.Count
            For y = 1 To Count
                ' Row y uses the entry whose Chg_Order value is y, so Chg_Order maps display
                ' position to list index; e.g. Chg_Order {3,1,2} shows index 1 first. A missing y
                ' gives -1 and the Chg_Sheet read then fails.
                s = AlreRo_2020.My_Central_Code.Chg_Order.IndexOf(y)
                Chg_Report.Items.Add(y.ToString)
                Chg_Report.Items(y - 1).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Sheet(s))
                Chg_Report.Items(y - 1).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Action(s))
            Next y
        End If
        If AlreRo_2020.My_Central_Code.Current_App = "I" Then

            Label3.Text = AlreRo_2020.My_Central_Code.Tot_Cnt.ToString + " Total"
            Count = 0
            ' Sht_No only drives the loop count; the body reads every list by Count.
            For Each Sht_No In AlreRo_2020.My_Central_Code.Chg_Sheet
                Sheet_Txt = AlreRo_2020.My_Central_Code.Chg_Sheet(Count)
                Cur_item = Len(Sheet_Txt)
                Colon_Pos = 0
                ' The backward scan leaves Colon_Pos at the first colon; e.g. "A12:Plan" gives 4
                ' and Sht_No "A12", though the row shows the full text.
                Do While Cur_item > 0
                    If Mid(Sheet_Txt, Cur_item, 1) = ":" Then
                        Colon_Pos = Cur_item
                    End If
                    Cur_item = Cur_item - 1
                Loop
                If Colon_Pos <> 0 Then
                    Sht_No = Mid(Sheet_Txt, 1, Colon_Pos - 1)
                End If

                Chg_Report.Items.Add((Count + 1).ToString)
                Chg_Report.Items(Count).SubItems.Add(Sheet_Txt)
                Chg_Report.Items(Count).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Action(Count))
                Count = Count + 1
            Next
        End If

        If AlreRo_2020.My_Central_Code.Current_App = "R" Then

            Label3.Text = AlreRo_2020.My_Central_Code.Tot_Cnt.ToString + " Total"
            Count = 0
            For Each Sht_No In AlreRo_2020.My_Central_Code.Chg_Sheet
                ' The first column here is Chg_Number instead of a running count.
                Chg_Report.Items.Add(AlreRo_2020.My_Central_Code.Chg_Number(Count))
                Chg_Report.Items(Count).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Sheet(Count))
                Chg_Report.Items(Count).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Action(Count))
                Count = Count + 1
            Next

        End If
        If AlreRo_2020.My_Central_Code.Current_App = "S" Then
            ' The message box blocks loading until it is dismissed.
            MsgBox("report - line 86")
            Label3.Text = AlreRo_2020.My_Central_Code.Tot_Cnt.ToString + " Total"
            Count = 0
            For Each Sht_No In AlreRo_2020.My_Central_Code.Chg_Sheet
                Chg_Report.Items.Add(AlreRo_2020.My_Central_Code.Chg_Number(Count))
                Chg_Report.Items(Count).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Sheet(Count))
                Chg_Report.Items(Count).SubItems.Add(AlreRo_2020.My_Central_Code.Chg_Action(Count))
                Count = Count + 1
            Next

        End If
    End Sub
    Private Sub No_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_1.Click
        ' Neither button closes the form; they only set Make_Chg.
        AlreRo_2020.My_Central_Code.Make_Chg = False
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AlreRo_2020.My_Central_Code.Make_Chg = True
    End Sub
End Class
