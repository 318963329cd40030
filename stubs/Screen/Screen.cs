// Stand-in for the person at the screen, for the host runners and the tests: while a modal dialog
// is showing, it writes what the dialog shows and does what it is told, one action a line:
//   click NAME          a button, check box or menu item, by name or text
//   set NAME=TEXT       a text box's text
//   type TEXT           the text of the field that has the focus
//   left|right NAME N   a mouse press on row N (from 0) of a list view
//   tab NAME N          a tab control's page
//   look                writes the dialog again
//   close               closes the dialog as its [x] does
// The runners read the actions from their console; a test hands them in.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;

namespace Screen
{
    public static class Dialogs
    {
        private static Timer timer;
        private static readonly HashSet<Form> acting = new HashSet<Form>();
        private static Form shown;

        /// <summary>Starts watching for modal dialogs on this (the UI) thread.</summary>
        public static void Watch(Func<Form, string> answer, Action<string> show)
        {
            timer?.Dispose();
            timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                var form = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal && f.Visible);
                // An action may open another dialog; that one is answered while the first waits.
                if (form == null || acting.Contains(form)) return;
                if (form != shown) show(Describe(form));
                shown = form;
                var action = answer(form);
                acting.Add(form);
                // Run after this tick: a timer does not tick again inside its own handler.
                form.BeginInvoke((Action)(() =>
                {
                    try
                    {
                        if (action == null) form.Close();
                        else show(Act(form, action));
                    }
                    catch (Exception ex) { show("! " + (ex.InnerException ?? ex).Message); }
                    finally { acting.Remove(form); }
                }));
            };
            timer.Start();
        }

        /// <summary>The dialog's title, texts, fields, buttons, list rows and menu items.</summary>
        public static string Describe(Form form)
        {
            var text = new StringBuilder("[" + form.Name + "] " + form.Text + "\n");
            foreach (var c in Controls(form).Where(c => c.Visible || c.Parent is TabPage))
            {
                switch (c)
                {
                    case Button b: text.Append("  button " + b.Name + ": " + b.Text + "\n"); break;
                    case CheckBox k: text.Append("  check " + k.Name + " [" + (k.Checked ? "x" : " ") + "] " + k.Text + "\n"); break;
                    case Control t when t is TextBoxBase || t is ComboBox: text.Append("  field " + t.Name + " = " + t.Text + "\n"); break;
                    case Label l when l.Text.Trim() != "": text.Append("  " + l.Text.Replace("\r", "").Replace("\n", " ") + "\n"); break;
                    case TabControl tc: text.Append("  tabs " + tc.Name + ": " + string.Join(" | ", tc.TabPages.Cast<TabPage>().Select(p => p.Text)) + " (" + tc.SelectedIndex + ")\n"); break;
                    case ListView lv:
                        text.Append("  list " + lv.Name + "\n");
                        foreach (ListViewItem item in lv.Items)
                            text.Append("    " + item.Index + (item.Selected ? "*" : " ") + " " + string.Join(" | ", item.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text)) + "\n");
                        break;
                }
            }
            foreach (var item in MenuItems(form)) text.Append("  menu " + item.Name + ": " + item.Text + "\n");
            return text.ToString();
        }

        public static string Act(Form form, string action)
        {
            var words = action.Trim().Split(new[] { ' ' }, 2);
            var rest = words.Length > 1 ? words[1] : "";
            switch (words[0].ToLowerInvariant())
            {
                case "look":
                    return Describe(form);
                case "close":
                    form.Close();
                    return "closed " + form.Name;
                case "set":
                    var eq = rest.IndexOf('=');
                    Find(form, rest.Substring(0, eq)).Text = rest.Substring(eq + 1);
                    return "";
                case "type":
                    (Controls(form).FirstOrDefault(c => c.Focused && (c is TextBoxBase || c is ComboBox)) ?? throw new ArgumentException("no field has the focus")).Text = rest;
                    return "";
                case "tab":
                    var parts = rest.Split(' ');
                    ((TabControl)Find(form, parts[0])).SelectedIndex = int.Parse(parts[1]);
                    return "";
                case "left":
                case "right":
                    var row = rest.Split(' ');
                    var list = (ListView)Find(form, row[0]);
                    var item = list.Items[int.Parse(row[1])];
                    var bounds = item.Bounds;
                    // As a press on the row does: the list takes the focus, and the row too.
                    list.Focus();
                    item.Focused = true;
                    Invoke(list, "OnMouseDown", new MouseEventArgs(words[0] == "left" ? MouseButtons.Left : MouseButtons.Right, 1, bounds.X + 2, bounds.Y + bounds.Height / 2, 0));
                    return "";
                case "click":
                    var menu = MenuItems(form).FirstOrDefault(m => Is(m.Name, m.Text, rest));
                    if (menu != null) menu.PerformClick();
                    else Invoke(Find(form, rest), "OnClick", EventArgs.Empty);
                    return "";
                default:
                    return "? " + action;
            }
        }

        private static bool Is(string name, string text, string wanted) =>
            string.Equals(name, wanted, StringComparison.OrdinalIgnoreCase) || string.Equals(text?.Replace("&", ""), wanted, StringComparison.OrdinalIgnoreCase);

        private static Control Find(Form form, string wanted) =>
            Controls(form).FirstOrDefault(c => Is(c.Name, c.Text, wanted)) ?? throw new ArgumentException("no control " + wanted);

        private static void Invoke(Control control, string method, EventArgs e) =>
            typeof(Control).GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { e.GetType() }, null)
                .Invoke(control, new object[] { e });

        private static IEnumerable<Control> Controls(Control parent)
        {
            foreach (Control c in parent.Controls)
            {
                yield return c;
                foreach (var child in Controls(c)) yield return child;
            }
        }

        private static IEnumerable<ToolStripItem> MenuItems(Form form)
        {
            var strips = Controls(form).Select(c => c.ContextMenuStrip).Where(m => m != null).Distinct();
            return strips.SelectMany(s => Items(s.Items));
        }

        private static IEnumerable<ToolStripItem> Items(ToolStripItemCollection items)
        {
            foreach (ToolStripItem item in items)
            {
                yield return item;
                if (item is ToolStripMenuItem m)
                    foreach (var child in Items(m.DropDownItems)) yield return child;
            }
        }

        /// <summary>For the runners: each dialog is written to the console, and actions read from it.</summary>
        public static void WatchConsole() =>
            Watch(form =>
            {
                Console.Write("dialog> ");
                var line = Console.ReadLine();
                if (line != null && Console.IsInputRedirected) Console.WriteLine(line);
                return line;
            }, text => { if (text != "") Console.WriteLine(text); });
    }
}
