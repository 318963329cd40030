using System;
using System.IO;
using System.Linq;
using AlreRo.Tests;
using AlreRo_2020.AlreRo_2020;
using Inventor;
using Inventor_Central_2020;
using InventorStandIn;
using Xunit;

/// <summary>The Inventor add-in's jobs through the runner, then its rules in this process.</summary>
public class InventorTests
{
    /// <summary>
    /// The static constructor registers this one instance under "Inventor.Application", and the
    /// rule tests set its ActiveDocument directly.
    /// </summary>
    private static readonly InventorApplication App = new InventorApplication();

    static InventorTests() => Com.RunningObjects.Register("Inventor.Application", App);

    /// <summary>
    /// The first definition has five PROMPT boxes plus "Scale 1:1", which has no PROMPT. "Other
    /// Block" shares only "Drawing Title" and serves the case-sensitive block lookup.
    /// </summary>
    private static readonly string[] Definition =
    {
        "# Inventor stand-in drawing", "DEFINITION|AlreRo Title Block", "TEXT|Drawing Number|PROMPT", "TEXT|Drawing Title|PROMPT",
        "TEXT|Revision|PROMPT", "TEXT|Date|PROMPT", "TEXT|Drawn By|PROMPT", "TEXT|Scale 1:1", "DEFINITION|Other Block", "TEXT|Drawing Title|PROMPT"
    };

    /// <summary>
    /// Needs at least two link entries: link[0] becomes "DC Project Name" and link[1] becomes "DC
    /// Project Path". Sheet lines follow the definition and the properties, and the returned string
    /// is used as the file's path.
    /// </summary>
    private static string Linked(string name, string[] link, params string[] sheets) =>
        Work.Drawing(name, Definition.Concat(new[] { "PROPERTY|DC Project Name|" + link[0], "PROPERTY|DC Project Path|" + link[1] }).Concat(sheets).ToArray());

    /// <summary>
    /// Records each box result on every sheet that has a block, joined with ";", for example
    /// "Sheet:1 Drawing Title=Pump Details". Comparing two snapshots shows whether anything was
    /// written.
    /// </summary>
    private static string Results(DrawingDocument doc) =>
        string.Join(";", doc.SheetList.Where(s => s.Block != null).SelectMany(s => s.Block.Def.Boxes.Select(b => s.Name + " " + b.Text + "=" + s.Block.GetResultText(b))));

    // ---- jobs, through the runner ----

    [Fact]
    public void I2_I4_button_refuses_an_unsaved_drawing_shows_the_dialog_for_a_saved_one_and_quits()
    {
        Machine.Fresh();
        var file = Work.Drawing("Plan.idw", Definition.Concat(new[] { "SHEET|Sheet:1" }).ToArray());
        // The first BUTTON acts on a new, unsaved document and should be refused. The second acts
        // on a saved file and should open the dialog.
        var shown = Machine.RunHost("Inventor", "NEW\nBUTTON\nclose\nOPEN " + file + "\nBUTTON\nclose\nQUIT\n");
        Assert.Contains("Drawing must be Saved before Program can be Used", shown);
        Assert.Contains("[Main_Dialog]", shown);
        Assert.EndsWith("QUIT", shown.Trim());
        Assert.DoesNotContain("Error:", shown);
    }

    [Fact]
    public void I3_opening_updates_a_linked_auto_load_drawing_and_warns_once_of_an_AutoCAD_drawing()
    {
        Machine.Fresh();
        // Both drawings link to the same project. Each should report 5 revisions, one per PROMPT
        // box in the title block.
        var idw = Linked("Drawing Sheet Name... Method 2.idw", Work.Project(true), "SHEET|0006-MEC-00-002:1", "TITLEBLOCK|AlreRo Title Block");
        var dwg = Linked("Drawing Sheet Name... Method 2.dwg", Work.Project(true), "SHEET|0006-MEC-00-003:1", "TITLEBLOCK|AlreRo Title Block");
        var autocad = Path.Combine(Machine.Examples, "_DC Autocad Template 1.dwg");
        // The AutoCAD template is opened twice. CheckBox1 is ticked only on the first warning, and
        // nothing is clicked after the second open.
        var shown = Machine.RunHost("Inventor", "OPEN " + idw + "\nclick No_1\nOPEN " + dwg + "\nclick No_1\nOPEN " + autocad +
                                                "\nclick CheckBox1\nclick No_2\nOPEN " + autocad + "\nQUIT\n");
        Assert.Contains("1 | 0006-MEC-00-002 | Text Revisions Made = 5", shown);
        Assert.Contains("1 | 0006-MEC-00-003 | Text Revisions Made = 5", shown);
        // Splitting on the message and skipping the first piece leaves one piece per occurrence.
        // Single therefore proves the warning appeared exactly once.
        Assert.Single(shown.Split(new[] { "AlreRo for Inventor cannot use AutoCAD.dwg" }, StringSplitOptions.None).Skip(1));
    }

    [Fact]
    public void I5_help_hands_the_help_page_to_the_shell()
    {
        Machine.Fresh();
        var shown = Machine.RunHost("Inventor", "HELP\nQUIT\n");
        // The help page is expected one folder above Win64, in Help\help.html, given as a full
        // path.
        Assert.Contains("Shell opens: " + Path.GetFullPath(Path.Combine(Machine.Win64, "..", "Help", "help.html")), shown);
        Assert.Contains("HandlingCode kEventHandled", shown);
    }

    // ---- rules, in this process ----

    [Fact]
    public void I1_I6_I7_activation_hooks_the_host_and_adds_the_panel_on_first_load_and_on_reset()
    {
        Machine.Fresh();
        var app = new InventorApplication();
        var server = new StandardAddInServer();
        // The true argument marks a first load, which should build the ribbon panel.
        UI.Run(() => server.Activate(new Site(app), true));
        Assert.Equal("I", My_Central_Code.Current_App);
        Assert.IsType<ExcelStandIn.ExcelApplication>(My_Central_Code.Excel_Obj);
        Assert.NotEmpty(My_Central_Code.HardwareID);
        var tab = app.UserInterface.Ribbons.First(r => r.Name == "Drawing").Tabs.First(t => t.InternalName == "id_TabPlaceViews");
        Assert.Equal("Doc Control", tab.Panels.Single().DisplayName);
        Assert.Equal("Inventor_Central_2020:DrawingCentral", tab.Panels.Single().Controls.Single().ControlDefinition.InternalName);
        // After a reset the panel is restored without being added a second time.
        app.UserInterface.Reset();
        Assert.Single(tab.Panels);
        Assert.Equal("{b9390f18-3e3c-4d32-8379-67e1c1259c8f}", server.AddInClientID());
        Assert.Null(server.Automation);

        var later = new InventorApplication();
        // A later load (false) adds no panels but still registers exactly one command definition.
        new StandardAddInServer().Activate(new Site(later), false);
        Assert.Empty(later.UserInterface.Ribbons.SelectMany(r => r.Tabs).SelectMany(t => t.Panels));
        Assert.Single(((Commands)later.CommandManager).Definitions);
    }

    [Fact]
    public void Keywords_are_added_to_drawings_only_and_overwritten_when_set()
    {
        Machine.Fresh();
        // A part file (.ipt) must gain no user-defined properties.
        App.ActiveDocument = InventorStandIn.DrawingFile.Read(Work.Drawing("Part.ipt", "# Inventor stand-in drawing"));
        My_Inventor_Code.Get_Keyword_I();
        Assert.Empty(App.ActiveDocument.Sets.UserDefined);
        App.ActiveDocument = InventorStandIn.DrawingFile.Read(Work.Drawing("Plan.idw", Definition));
        // The stale value must be replaced, and both properties are created in this order.
        My_Central_Code.Keyword = "stale.dcp";
        My_Inventor_Code.Get_Keyword_I();
        Assert.Equal("Not Linked to a Project", My_Central_Code.Keyword);
        Assert.Equal(new[] { "DC Project Name", "DC Project Path" }, App.ActiveDocument.Sets.UserDefined.Select(p => p.Name));
        My_Inventor_Code.Set_Keyword_I("Mill.dcp", "%UserProfile%\\Mill");
        My_Inventor_Code.Get_Keyword_I();
        Assert.Equal("Mill.dcp|%UserProfile%\\Mill", My_Central_Code.Keyword + "|" + My_Central_Code.Keypath);
        // The lookup is case-sensitive: "other block" does not match "Other Block".
        My_Inventor_Code.Check_Block_Exists_I("Other Block");
        Assert.True(My_Central_Code.Chk_Block);
        My_Inventor_Code.Check_Block_Exists_I("other block");
        Assert.False(My_Central_Code.Chk_Block);
    }

    [Fact]
    public void Title_block_update_lists_every_sheet_and_aborts_unlicensed()
    {
        Machine.Host("I");
        // Sheet 1 already holds a Drawing Title result, sheet 2 has no block, sheet 3 uses Other
        // Block, and sheet 4 is named "Cover".
        App.ActiveDocument = InventorStandIn.DrawingFile.Read(Linked("Drawing Sheet Name... Rules.idw", Work.Project(false),
            "SHEET|0006-MEC-00-002:1", "TITLEBLOCK|AlreRo Title Block", "RESULT|Drawing Title|Pump Details",
            "SHEET|0006-MEC-00-003:2",
            "SHEET|0006-MEC-00-001:3", "TITLEBLOCK|Other Block",
            "SHEET|Cover:4", "TITLEBLOCK|AlreRo Title Block"));
        var before = Results(App.ActiveDocument);
        var shown = UI.Run(() => My_Central_Code.Update_TitleBlock(false), "click Button1");
        Assert.Contains("4 Total", shown);
        // Carriage returns are stripped so the expected list matches on any line ending. Sheet 1
        // expects 4 revisions, not 5.
        Assert.Contains("0  1 | 0006-MEC-00-002 | Text Revisions Made = 4\n" +
                        "    1  2 | 0006-MEC-00-003 | Title Block Not Recognised\n" +
                        "    2  3 | 0006-MEC-00-001 | Title Block Not Recognised\n" +
                        "    3  4 | Drawing Not Recognised | No Action has been Taken", shown.Replace("\r", ""));
        Assert.Contains("Sorry, Only Registered Users can make Changes", shown);
        // The unregistered abort must leave every box result unchanged.
        Assert.Equal(before, Results(App.ActiveDocument));
    }
}
