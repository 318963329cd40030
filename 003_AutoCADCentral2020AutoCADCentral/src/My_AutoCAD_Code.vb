' Connects the add-in to AutoCAD. It hooks document-open and quit events, adds a ribbon button
' that opens the main dialog, stores a project name and path as custom drawing properties, and
' rewrites title block attributes on every paper-space layout of the active drawing.
' Change_Title_Block_A does the main work: it maps the block definition's attribute tags and
' prompts onto positions in Head_Lst, copies the matching Data_Lst values into each layout's block
' reference, records one result per layout, and commits only when Chk_License and Make_Chg are
' both true. Most methods act on whichever document is active when they are called.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports System.Windows.Input
Imports Autodesk.AutoCAD.Windows.ToolPalette
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Geometry
Imports System.IO
Imports Autodesk.Windows
Imports System.Reflection
Imports System.Windows.Media.Imaging
Imports System.Windows.Media
Imports System.Windows
Imports AlreRo_2020
Imports AlreRo_2020.AlreRo_2020

''' <summary>
''' Sends a ribbon button click to On_Dialog; CanExecute always returns True and CanExecuteChanged
''' is never raised here, so the button is always enabled.
''' </summary>
Public Class MyCommandHandler
    Implements ICommand

    Public Event CanExecuteChanged As EventHandler Implements ICommand.CanExecuteChanged

    Public Function CanExecute(ByVal parameter As Object) As Boolean _
         Implements ICommand.CanExecute
        Return True
    End Function

    Public Sub Execute(ByVal parameter As Object) _
        Implements ICommand.Execute
        On_Dialog()
    End Sub
End Class
Public Module My_AutoCAD_Code

    ''' <summary>
    ''' Captured once when the module is first used; every method below reads the active document
    ''' through this collection.
    ''' </summary>
    Public docMan As DocumentCollection = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager
    Public User_A As String
    Public Inv_File As Boolean
    Public Msg As String
    Public Att_Chk As Boolean
    ''' <summary>
    ''' Doc and Dat are reassigned from the active document at the start of each
    ''' Change_Title_Block_A call.
    ''' </summary>
    Public Doc As Document
    Public Dat As Database
    Public xLoaded As Type
    Public On_Draft_A = Marshal.GetActiveObject("AutoCAD.Application")
    Public Temp_Idx As Integer


    ''' <summary>
    ''' Each call subscribes the handlers again, so calling this twice would run OpenDrawingEvent
    ''' and On_Quit twice per event.
    ''' </summary>
    Public Sub AddHandlers()
        AddHandler docMan.DocumentCreated, AddressOf OpenDrawingEvent
        ' The parameterless lambda lets On_Quit be attached without matching the BeginQuit handler
        ' signature.
        AddHandler Autodesk.AutoCAD.ApplicationServices.Core.Application.BeginQuit, Sub()
                                                                                        On_Quit()
                                                                                    End Sub

    End Sub
    ''' <summary>
    ''' Runs for each newly created or opened document. HasLayer checks MdiActiveDocument rather
    ''' than the sender, and drawings with "*IDW_BlockReferenceLayer" are skipped because
    ''' Check_Block_Exists_A treats them as unsupported.
    ''' </summary>
    Public Sub OpenDrawingEvent(ByVal senderObj As Object,
                                ByVal OpenDrawingArg As EventArgs)

        If HasLayer("*IDW_BlockReferenceLayer") = False Then
            Update_TitleBlock(True)
        End If

    End Sub
    ''' <summary>
    ''' Each call appends another "Doc Control" panel to the first ribbon tab. An active document
    ''' must exist, because the Editor lookup runs before the Try and its failure would not be
    ''' caught.
    ''' </summary>
    Public Sub Add_My_Button()
        Dim ed As Editor = docMan.MdiActiveDocument.Editor
        Try
            Dim ribbon As RibbonControl = ComponentManager.Ribbon
            Dim stream32 As New MemoryStream
            Dim stream16 As New MemoryStream
            Dim panelSrc As New RibbonPanelSource
            Dim tipDesc As New RibbonToolTip()
            Dim btn As New RibbonButton
            Dim panel As New RibbonPanel
            Dim rowPanel As New RibbonRowPanel
            Dim src As New BitmapImage
            My.Resources.AlreRo_2020_32x32.Save(stream32, System.Drawing.Imaging.ImageFormat.Png)
            My.Resources.AlreRo_2020_16x16.Save(stream16, System.Drawing.Imaging.ImageFormat.Png)

            ' StreamSource must be set between BeginInit and EndInit; EndInit is where the image
            ' is read from the PNG stream.
            src.BeginInit()
            src.StreamSource = stream32
            src.EndInit()
            btn.Image = src
            btn.LargeImage = src
            panelSrc.Title = "Doc Control"
            panel.Source = panelSrc
            ' Making the first tab active means the new panel is always added to that tab,
            ' whatever tab the user had selected.
            ribbon.ActiveTab = ribbon.Tabs.Item(0)
            ribbon.ActiveTab.Panels.Add(panel)


            btn.Text = "Drawing" & vbLf & "Central"
            btn.ShowText = True
            btn.ShowImage = True
            btn.Size = RibbonItemSize.Large
            btn.Orientation = System.Windows.Controls.Orientation.Vertical

            ' Set the tool tip for the ribbon button
            tipDesc.HelpSource = New Uri(Path.GetDirectoryName(My.Application.Info.DirectoryPath) + "\Help\help.html")
            tipDesc.Command = ""
            tipDesc.Title = "AlreRo"
            tipDesc.Content = "This Application updates the Title Block text in ALL Sheets" & vbLf &
                               "Just 'Link' this Drawing to your choice of Drawing Register"
            tipDesc.IsHelpEnabled = True
            btn.ToolTip = tipDesc

            rowPanel.IsTopJustified = True

            ' Add a ribbon button in the new panel        
            rowPanel.Items.Add(btn)
            panelSrc.Items.Add(rowPanel)
            ' The handler is created per button, and clicking runs MyCommandHandler.Execute.
            btn.CommandHandler = New MyCommandHandler()

        Catch ex As System.Exception
            ed.WriteMessage(vbLf & ex.Message & vbLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the custom properties "DC Project Name" and "DC Project Path" into Keyword and
    ''' Keypath. A missing property is added with "Not Linked to a Project", and the rebuilt summary
    ''' info is written back to the drawing. The transaction is committed even when the Catch has
    ''' reported an error.
    ''' </summary>
    Public Sub Get_Keyword_A()

        Dim mydoc As Document = docMan.MdiActiveDocument
        Dim transaction = mydoc.Database.TransactionManager.StartTransaction()
        Dim custominfobuilder As New DatabaseSummaryInfoBuilder(mydoc.Database.SummaryInfo)

        Dim ed As Editor = mydoc.Editor
        Dim ct As IDictionary = custominfobuilder.CustomPropertyTable

        Dim kwFound As Boolean = False
        Dim kpFound As Boolean = False
        Using (transaction)
            ' The document lock is needed because SummaryInfo may be written here when no command
            ' is running, for example from the ribbon.
            Using mydoc.LockDocument
                Try
                    Dim myEnumerator As System.Collections.IDictionaryEnumerator =
                    ct.GetEnumerator()
                    While myEnumerator.MoveNext()
                        Dim Dic_Rec = myEnumerator.Current()

                        ' Keys are compared exactly and case-sensitively, so "dc project name"
                        ' would not count as found and a second key would be added.
                        If Dic_Rec.key = "DC Project Name" Then
                            kwFound = True
                            Keyword = Dic_Rec.Value
                        End If
                        If Dic_Rec.key = "DC Project Path" Then
                            kpFound = True
                            Keypath = Dic_Rec.Value
                        End If
                    End While
                    If kwFound = False Then
                        Keyword = "Not Linked to a Project"
                        ' Add cannot collide here, because kwFound being False means the key was
                        ' absent from the table.
                        ct.Add("DC Project Name", "Not Linked to a Project")
                        mydoc.Database.SummaryInfo = custominfobuilder.ToDatabaseSummaryInfo
                    End If
                    If kpFound = False Then
                        Keypath = "Not Linked to a Project"
                        ct.Add("DC Project Path", "Not Linked to a Project")
                        mydoc.Database.SummaryInfo = custominfobuilder.ToDatabaseSummaryInfo
                    End If
                Catch ex As System.Exception
                    ed.WriteMessage(vbLf & ex.Message & vbLf & ex.StackTrace)
                End Try
            End Using
            transaction.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' The indexer adds a key or replaces its value. The builder is written back after each key, so
    ''' the second write carries both values.
    ''' </summary>
    Public Sub Set_Keyword_A(ByVal kw As String, ByVal kp As String)
        Dim mydoc As Document = docMan.MdiActiveDocument
        Dim transaction = mydoc.Database.TransactionManager.StartTransaction()
        Dim custominfobuilder As New DatabaseSummaryInfoBuilder(mydoc.Database.SummaryInfo)

        Dim ed As Editor = mydoc.Editor
        Dim ct As IDictionary = custominfobuilder.CustomPropertyTable

        Using (transaction)
            Try
                Using mydoc.LockDocument
                    ct("DC Project Name") = kw
                    mydoc.Database.SummaryInfo = custominfobuilder.ToDatabaseSummaryInfo

                    ct("DC Project Path") = kp
                    mydoc.Database.SummaryInfo = custominfobuilder.ToDatabaseSummaryInfo

                End Using
            Catch ex As System.Exception

                ed.WriteMessage(vbLf & ex.Message & vbLf & ex.StackTrace)
            End Try
            transaction.Commit()
        End Using
    End Sub
    ''' <summary>
    ''' OpenCloseTransaction opens the layer table directly and needs no commit for a read.
    ''' Disposing it at End Using also covers the early Return.
    ''' </summary>
    Public Function HasLayer(ByVal layerName As String) As Boolean
        Dim db = docMan.MdiActiveDocument.Database
        Using tr As Transaction = New OpenCloseTransaction()

            Dim lt = CType(tr.GetObject(db.LayerTableId,
                                    OpenMode.ForRead), LayerTable)

            Return lt.Has(layerName)
        End Using
    End Function
    ''' <summary>
    ''' Sets Chk_Block to True only when the active drawing's block table has a definition named
    ''' User_A; the parameter hides the module field of the same name. When the drawing has
    ''' "*IDW_BlockReferenceLayer", it also warns unless Temp_Msg_A is "Stop Msg".
    ''' </summary>
    Public Sub Check_Block_Exists_A(ByVal User_A)

        Chk_Block = False
        Dim acDoc As Document = docMan.MdiActiveDocument
        Dim Ed As Editor = acDoc.Editor
        Dim acCurDb As Database = acDoc.Database

        Using acTrans As Transaction = acCurDb.TransactionManager.StartTransaction()

            Try
                Using acDoc.LockDocument()
                    Dim acBlkTbl As BlockTable = TryCast(acTrans.GetObject(acCurDb.BlockTableId,
                                                     OpenMode.ForWrite), BlockTable)
                    Dim acLyrTbl As LayerTable = acTrans.GetObject(acCurDb.LayerTableId,
                                                         OpenMode.ForRead)
                    If (acBlkTbl.Has(User_A)) Then

                        Chk_Block = True
                    End If
                    If acLyrTbl.Has("*IDW_BlockReferenceLayer") = True Then
                        If Temp_Msg_A <> "Stop Msg" Then
                            My_Central_Code.Optional_Msg("AlreRo for AutoCAD cannot use Inventor.dwg")
                        End If
                    End If
                    acTrans.Commit()

                End Using
            Catch ex As System.Exception

                Ed.WriteMessage(vbLf & ex.Message & vbLf & ex.StackTrace)
            End Try

        End Using
    End Sub
    ''' <summary>
    ''' Rewrites title block attributes on every layout except "Model". Chg_Order, Chg_Sheet and
    ''' Chg_Action get exactly one entry per such layout, so their indices stay aligned for the
    ''' report.
    ''' </summary>
    Public Sub Change_Title_Block_A(ByVal User_A)
        Dim Blk_Rec As Object
        Dim Ed As Editor

        Doc = docMan.MdiActiveDocument
        Dat = Doc.Database

        ' Clearing the lists and Tot_Cnt means the report shows only this run's layouts.
        Chg_Order.Clear()
        Chg_Sheet.Clear()
        Chg_Action.Clear()
        Tot_Cnt = 0
        Ed = Doc.Editor
        Dim tr As Transaction = Dat.TransactionManager.StartTransaction
        Try
            Using Doc.LockDocument
                Dim bt As BlockTable = tr.GetObject(Dat.BlockTableId, OpenMode.ForRead)
                Dim btrId As ObjectId = ObjectId.Null
                If bt.Has(User_A) Then

                    Dim btr As BlockTableRecord = tr.GetObject(bt(CStr(User_A)), OpenMode.ForRead)
                    ' Dic_A maps tag to prompt for definitions whose tag or prompt appears in
                    ' Head_Lst. A duplicate tag makes Hashtable.Add throw, which sends control to
                    ' the outer Catch with nothing committed.
                    Dim Dic_A As New Hashtable

                    For Each btrId In btr
                        Dim dbObj As DBObject = tr.GetObject(btrId, OpenMode.ForRead)
                        If TypeOf dbObj Is AttributeDefinition Then
                            Dim Att_Def As AttributeDefinition = dbObj
                            If Head_Lst.Contains(Att_Def.Tag) Or Head_Lst.Contains(Att_Def.Prompt) Then
                                Dic_A.Add(Att_Def.Tag, Att_Def.Prompt)
                            End If
                        End If
                    Next
                    ' Layouts are found by walking every block table record and keeping those with
                    ' IsLayout. Blk_Rec is late-bound, so LayoutId is resolved at run time.
                    For Each btrId In bt
                        Blk_Rec = tr.GetObject(btrId, OpenMode.ForRead)
                        If Blk_Rec.IsLayout Then
                            Dim Layout_A As Layout = tr.GetObject(Blk_Rec.LayoutId, OpenMode.ForWrite)
                            If Layout_A.LayoutName <> "Model" Then
                                ' These per-layout flags are reset here so one layout's result
                                ' never carries over into the next.
                                Msg = "No Revisions are Required"
                                TB_Found = False
                                Att_Chk = False
                                Chg_Cnt = 0
                                Chg_Order.Add(Layout_A.TabOrder)
                                ' Dwg_Row is read as a 1-based position in Dwg_List, with 0
                                ' meaning no match, hence the -1 below.
                                Check_Drawing_Exists(IO.Path.GetFileName(docMan.CurrentDocument.Name), Layout_A.LayoutName)
                                If Dwg_Row = 0 Then
                                    Chg_Sheet.Add("Drawing Not Recognised")
                                Else
                                    Chg_Sheet.Add(Dwg_List.Item(Dwg_Row - 1))
                                End If

                                For Each ObjId In Blk_Rec
                                    Dim entity1 As Entity = tr.GetObject(ObjId, OpenMode.ForRead)
                                    If TypeOf entity1 Is BlockReference Then
                                        Dim blkRef As BlockReference = entity1
                                        If blkRef.Name = User_A Then
                                            TB_Found = True
                                            Dim Att_Refs As AttributeCollection = blkRef.AttributeCollection
                                            For Each ObjId2 As ObjectId In Att_Refs

                                                Dim attRef As AttributeReference = tr.GetObject(ObjId2,
                                                                                            OpenMode.ForWrite)


                                                ' Temp_Idx is reset for each attribute. A prompt
                                                ' match is tried first and a tag match then
                                                ' overrides it. Example: with Head_Lst
                                                ' {"TITLE","Drawing No"}, tag "DNO" with prompt
                                                ' "Drawing No" gives 1, while tag "TITLE" gives 0.
                                                Temp_Idx = -1
                                                If attRef.Tag <> "null" And attRef.Tag IsNot Nothing Then
                                                    If Head_Lst.Contains(Dic_A(attRef.Tag)) Then
                                                        Temp_Idx = Head_Lst.IndexOf(Dic_A(attRef.Tag))
                                                        Att_Chk = True
                                                    End If
                                                    If Head_Lst.Contains(attRef.Tag) Then
                                                        Temp_Idx = Head_Lst.IndexOf(attRef.Tag)
                                                        Att_Chk = True
                                                    End If
                                                End If

                                                ' Nothing is written when the drawing is not
                                                ' recognised. Data_Lst is indexed in parallel with
                                                ' Head_Lst, and only values that differ are written
                                                ' and counted.
                                                If Temp_Idx >= 0 And Dwg_Row <> 0 Then
                                                    Temp_Txt = Data_Lst.Item(Temp_Idx)
                                                    If Temp_Idx >= 0 And Temp_Txt IsNot Nothing _
                                                    And attRef.TextString <> Temp_Txt Then

                                                        attRef.TextString = Temp_Txt
                                                        Chg_Cnt = Chg_Cnt + 1
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                Next
                                ' Later assignments override earlier ones. Example: 3 edits with
                                ' Chk_Title True gives "Text Revisions Made = 3", but if Chk_Title
                                ' is False the message becomes "No Action has been Taken" even
                                ' though the edits were made.
                                If Chg_Cnt > 0 Then
                                    Msg = "Text Revisions Made = " & Chg_Cnt.ToString
                                    Tot_Cnt = Tot_Cnt + Chg_Cnt
                                Else
                                    If Att_Chk = False Then
                                        Msg = "No Matching Attributes !"
                                    End If
                                End If
                                If TB_Found = False Then
                                    Msg = "Title Block Not Recognised"
                                End If
                                If Chk_Title = False Then Msg = "No Action has been Taken"
                                Chg_Action.Add(Msg)
                            End If
                        End If
                    Next
                Else
                    Error_Msg("TitleBlock Definition Name not as per Configuration")

                End If
            End Using
            ' And binds tighter than Or, so the report shows when Auto_Trig is False, or when
            ' Tot_Cnt > 0 and Auto_Load is True. It is shown before the commit decision.
            If Auto_Trig = False Or Tot_Cnt > 0 And Auto_Load = True Then
                OK_Report = New Dwg_Report
                OK_Report.ShowDialog()
                OK_Report = Nothing
            End If
            ' Chk_Usr runs immediately before Chk_License is read below.
            Chk_Usr(Usr_Cont, Usr_Mail, Usr_Name, Usr_Code)
            ' Anything other than both flags being True aborts, which discards every attribute
            ' edit already counted in the report; FlushGraphics then redraws the committed
            ' changes.
            If Chk_License = True And Make_Chg = True Then
                tr.Commit()
                Autodesk.AutoCAD.Internal.Utils.FlushGraphics()
            Else
                tr.Abort()
            End If
            If Chk_License = False And Make_Chg = True Then
                Error_Msg(" Sorry, Only Registered Users can make Changes")
            End If

        Catch ex As System.Exception
            ' Any exception skips the commit, and the error is shown both as a message and in the
            ' command line.
            Error_Msg("Error trying to make changes to the Title Block")
            Ed.WriteMessage(vbLf & ex.Message & vbLf & ex.StackTrace)
        Finally
            ' Disposing aborts the transaction unless it was committed.
            tr.Dispose()
        End Try
    End Sub

End Module
