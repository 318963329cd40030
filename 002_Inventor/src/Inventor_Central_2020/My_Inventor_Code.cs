/*
 * Attaches to a running Inventor session and keeps the active drawing's custom project properties
 * and title-block prompted text in step with data held in My_Central_Code.
 * Update_Inventor_TitleBlock rejects unsaved drawings, reads or creates the project name and path
 * properties through Get_Keyword_I, and then opens the central dialog. Set_Keyword_I writes those
 * two properties back. Change_Title_Block_I walks every sheet inside one Inventor transaction,
 * fills prompted title-block fields from parallel lists, and records one result per sheet. State
 * passes between calls only through the static fields here and in My_Central_Code.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Inventor;
using System.IO;
using System.Diagnostics;
using System.Runtime.InteropServices;
using AlreRo_2020;
using AlreRo_2020.AlreRo_2020;

namespace Inventor_Central_2020
{
    public sealed class My_Inventor_Code
    {
        // Public declarations
        public static Inventor.Document Dwg_Doc;
        public static Inventor.PropertySet Dwg_Set;
        public static Inventor.Transaction Trans_I;
        public static Boolean Att_Chk;
        /// <summary>
        /// This runs when the class is first initialised and binds to the already running Inventor
        /// instance; every method reaches the active document through it by late-bound dynamic
        /// calls.
        /// </summary>
        public static object On_Draft_I = Marshal.GetActiveObject("Inventor.Application");
        public static List<String> Chg_Num = new List<string>();
        public static List<string> Chg_Txt = new List<string>();

        public static void Update_Inventor_TitleBlock()
        {
            // An empty FullFileName means the document has never been saved, and Get_Keyword_I
            // needs that path to fill Pointer and DwgFile.
            if (((dynamic)On_Draft_I).ActiveDocument.FullFileName.ToString() == "")
            {
                My_Central_Code.Error_Msg("Drawing must be Saved before Program can be Used");
                return;
            }
            Get_Keyword_I();
            My_Central_Code.On_Dialog();
        }

        public static void Check_Block_Exists_I(string BN)
        {
            // Chk_Block is reset first so a result from an earlier call cannot survive; it becomes
            // true if any definition name matches BN exactly.
            My_Central_Code.Chk_Block = false;
            Inventor.TitleBlockDefinitions Blockdef = ((dynamic)On_Draft_I).ActiveDocument.TitleBlockDefinitions;
            foreach (Inventor.TitleBlockDefinition TitleBloc in Blockdef)
            {
                if (TitleBloc.Name == BN)
                    My_Central_Code.Chk_Block = true;
            }
        }

        public static void Get_Keyword_I()
        {
            My_Central_Code.Pointer = ((dynamic)On_Draft_I).ActiveDocument.FullFileName;
            // For example, a drawing saved as A100.idw gives DwgFile "A100".
            My_Central_Code.DwgFile = System.IO.Path.GetFileNameWithoutExtension(My_Central_Code.Pointer);
            Dwg_Doc = ((dynamic)On_Draft_I).ActiveDocument;
            Dwg_Set = Dwg_Doc.PropertySets["Inventor User Defined Properties"];

            Boolean Key_Chk = false;
            Boolean Path_Chk = false;

            // Only drawing documents are read; for any other type, Keyword and Keypath keep
            // whatever values they held before.
            if (Dwg_Doc.DocumentType == DocumentTypeEnum.kDrawingDocumentObject)
            {
                foreach (dynamic Kws in Dwg_Set)
                {
                    if (Kws.Name == "DC Project Name")
                    {
                        Key_Chk = true;
                        My_Central_Code.Keyword = Kws.Value.ToString();
                    }
                    if (Kws.Name.ToString() == "DC Project Path")
                    {
                        Path_Chk = true;
                        My_Central_Code.Keypath = Kws.Value.ToString();
                    }
                }

                // A missing property gets a placeholder both in the shared field and in the
                // document, so later reads find it; Add takes the value first and the property
                // name second.
                if (Key_Chk == false)
                {
                    My_Central_Code.Keyword = "Not Linked to a Project";
                    Dwg_Set.Add("Not Linked to a Project", "DC Project Name");
                }
                if (Path_Chk == false)
                {
                    My_Central_Code.Keypath = "Not Linked to a Project";
                    Dwg_Set.Add("Not Linked to a Project", "DC Project Path");
                }
            }
        }

        /// <summary>
        /// Overwrites the two project properties when they exist and adds them otherwise, again
        /// only for drawing documents.
        /// </summary>
        public static void Set_Keyword_I(string kw, string kp)
        {
            My_Central_Code.Pointer = ((dynamic)On_Draft_I).ActiveDocument.FullFileName;
            My_Central_Code.DwgFile = System.IO.Path.GetFileNameWithoutExtension(My_Central_Code.Pointer);
            Dwg_Doc = ((dynamic)On_Draft_I).ActiveDocument;
            Dwg_Set = Dwg_Doc.PropertySets["Inventor User Defined Properties"];
            var Key_Chk = false;
            var Path_Chk = false;

            if (Dwg_Doc.DocumentType == DocumentTypeEnum.kDrawingDocumentObject)
            {
                foreach (dynamic Kws in Dwg_Set)
                {
                    if (Kws.Name == "DC Project Name")
                    {
                        Kws.Value = kw;
                        Key_Chk = true;

                    }
                    if (Kws.Name == "DC Project Path")
                    {
                        Kws.Value = kp;
                        Path_Chk = true;
                    }
                }

                if (Key_Chk == false)
                {
                    Dwg_Set.Add(kw, "DC Project Name");
                }
                if (Path_Chk == false)
                {
                    Dwg_Set.Add(kp, "DC Project Path");

                }
            }
        }

        public static void Change_Title_Block_I(string User_I)
        {
            Inventor.Sheets Drawing_Sheets_I = ((dynamic)On_Draft_I).ActiveDocument.Sheets;
            var Chk_Valid = false;
            var Chg_Text = "";

            // Chg_Sheet and Chg_Action are cleared together and each sheet adds exactly one entry
            // to each, so equal indexes describe the same sheet in the report.
            My_Central_Code.Chg_Sheet.Clear();
            My_Central_Code.Chg_Action.Clear();
            My_Central_Code.Tot_Cnt = 0;

            #region "Transactions"
            // All edits made in the sheet loop belong to this one transaction, so a single End or
            // Abort commits or discards them together.
            dynamic Trans_Mgr = ((dynamic)On_Draft_I).TransactionManager;
            // The transaction is started before the try block; an exception inside it is caught,
            // logged and the transaction aborted.
            Trans_I = Trans_Mgr.StartTransaction(Dwg_Doc, "my command");
            #endregion

            try
            {
                foreach (Inventor.Sheet Drawing_Sheet_I in Drawing_Sheets_I)


                {
                    var Drawing_Titleblk_I = Drawing_Sheet_I.TitleBlock;


                    My_Central_Code.TB_Found = false;
                    var Res_Txt = "No Revisions are Required";
                    // Chg_Cnt counts changes for the current sheet only, while Tot_Cnt accumulates
                    // across all sheets.
                    My_Central_Code.Chg_Cnt = 0;

                    // A sheet without a title block still gets an entry in both lists, keeping
                    // them aligned.
                    if (Drawing_Titleblk_I == null)
                    {
                        My_Central_Code.Check_Drawing_Exists(((dynamic)On_Draft_I).ActiveDocument.DisplayName.ToString(), Drawing_Sheet_I.Name);
                        // Dwg_Row is one-based and 0 means no match, so a Dwg_Row of 3 reads
                        // Dwg_List[2].
                        My_Central_Code.Chg_Sheet.Add(My_Central_Code.Dwg_Row == 0 ? "Drawing Not Recognised" : My_Central_Code.Dwg_List[My_Central_Code.Dwg_Row - 1]);
                        My_Central_Code.Chg_Action.Add("Title Block Not Recognised");
                    }
                    else
                    {
                        if (Drawing_Titleblk_I.Name.ToString() == User_I)
                            My_Central_Code.TB_Found = true;
                        My_Central_Code.Check_Drawing_Exists(((dynamic)On_Draft_I).ActiveDocument.DisplayName.ToString(), Drawing_Sheet_I.Name);
                        My_Central_Code.Chg_Sheet.Add(My_Central_Code.Dwg_Row == 0 ? "Drawing Not Recognised" : My_Central_Code.Dwg_List[My_Central_Code.Dwg_Row - 1]);

                        // With Chk_Title false, no text is touched and the sheet only reports "No
                        // Action has been Taken".
                        if (My_Central_Code.Chk_Title)
                        {
                            var Drawing_TitleblkDef_I = Drawing_Titleblk_I.Definition;
                            Att_Chk = false;
                            foreach (Inventor.TextBox Drawing_TextBox_I in Drawing_TitleblkDef_I.Sketch.TextBoxes)
                            {
                                // Only text boxes whose formatted text carries a prompt tag can
                                // hold user-entered values.
                                if (Drawing_TextBox_I.FormattedText.Contains("<Prompt"))
                                {
                                    Chk_Valid = false;
                                    // Head_Lst and Data_Lst are parallel lists: the box text is
                                    // looked up in Head_Lst, and the value at the same index in
                                    // Data_Lst becomes the new text; IndexOf uses the first match.
                                    var I = My_Central_Code.Head_Lst.IndexOf(Drawing_TextBox_I.Text);
                                    if (I >= 0)
                                    {
                                        Chg_Text = My_Central_Code.Data_Lst[I];
                                        Chk_Valid = true;
                                    }
                                    if (Chk_Valid == true)
                                    {
                                        Att_Chk = true;
                                        // Text is written only when it differs, so Chg_Cnt counts
                                        // real edits; for example, five matched fields with two
                                        // differing give "Text Revisions Made = 2".
                                        if( Chg_Text != Drawing_Titleblk_I.GetResultText(Drawing_TextBox_I))
                                        {
                                            Drawing_Titleblk_I.SetPromptResultText(Drawing_TextBox_I, Chg_Text);
                                            My_Central_Code.Chg_Cnt+=1;
                                        }
                                    }
                                }
                            }
                            if (My_Central_Code.Chg_Cnt > 0)
                            {
                                Res_Txt = "Text Revisions Made = " + My_Central_Code.Chg_Cnt.ToString();
                                My_Central_Code.Tot_Cnt += My_Central_Code.Chg_Cnt;
                            }
                            else if (Att_Chk == false)
                            {
                                Res_Txt = "No Matching Attributes !";
                            }

                            // When the title block name is not User_I, this sheet's count is taken
                            // back out of Tot_Cnt and its result is overwritten, although its
                            // prompt texts were already set inside the transaction; with Tot_Cnt 4
                            // after adding 3, it returns to 1.
                            if (My_Central_Code.TB_Found == false)
                            {
                                if (My_Central_Code.Chk_Title)
                                {
                                    My_Central_Code.Tot_Cnt -= My_Central_Code.Chg_Cnt;
                                }
                                Res_Txt = "Title Block Not Recognised";
                            }
                        }
                        else
                        {
                            Res_Txt = "No Action has been Taken";
                        }
                        My_Central_Code.Chg_Action.Add(Res_Txt);
                    }
                }

                // Here & binds tighter than |, so the report opens for any run with Auto_Trig
                // false, or for an automatic run with at least one change when Auto_Load is set.
                if (My_Central_Code.Auto_Trig == false | My_Central_Code.Tot_Cnt > 0 & My_Central_Code.Auto_Load == true)
                {
                    My_Central_Code.OK_Report = new Dwg_Report();
                    ((dynamic)My_Central_Code.OK_Report).ShowDialog();
                    // OK_Report is cleared only after the modal dialog closes.
                    My_Central_Code.OK_Report = null;
                }


                My_Central_Code.Chk_Usr(My_Central_Code.Usr_Cont, My_Central_Code.Usr_Mail, My_Central_Code.Usr_Name, My_Central_Code.Usr_Code);
                // Chk_License is read right after Chk_Usr runs; unless both flags are true, every
                // edit from the loop is discarded while the result lists stay filled.
                if (My_Central_Code.Chk_License & My_Central_Code.Make_Chg)

                    Trans_I.End();
                else
                    Trans_I.Abort();

                // The message appears after the abort, so the drawing is already back to its state
                // before the transaction.
                if (My_Central_Code.Chk_License == false & My_Central_Code.Make_Chg)
                {
                    My_Central_Code.Error_Msg(" Sorry, Only Registered Users can make Changes");
                    return;
                }
            }
            catch (Exception ex)
            {
                // Any failure inside the loop or the report discards all pending edits, and the
                // exception details go to the console.
                Trans_I.Abort();
                My_Central_Code.Error_Msg("Error trying to make changes to the Title Block");
                Console.WriteLine(
                    "\n" + ex.Message + "\n" +
                    ex.StackTrace);
            }
        }
    }
}
