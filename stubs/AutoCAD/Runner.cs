// The AutoCAD stand-in's runner: makes the host, registers it as "AutoCAD.Application", opens the
// drawings named on the command line, NETLOADs the plug-in, then reads typed commands:
// the plug-in's command names, (LispFunction args), OPEN file, SAVE [file], RIBBON (the ribbon
// button's command handler), QUIT. Option -nomenu: the AUTOCAD_CENTRAL menu group is not loaded.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using Autodesk.AutoCAD.ApplicationServices;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.Runtime;
using CoreApp = Autodesk.AutoCAD.ApplicationServices.Core.Application;

namespace Autodesk.AutoCAD
{
    public static class Runner
    {
        [STAThread]
        public static int Main(string[] args)
        {
            Com.RunningObjects.Register("AutoCAD.Application", new Interop.AcadApplication());
            Screen.Dialogs.WatchConsole();
            if (!args.Contains("-nomenu")) ApplicationServices.Application.MenuGroups.Loaded.Add("AUTOCAD_CENTRAL");
            foreach (var file in args.Where(a => !a.StartsWith("-"))) CoreApp.DocumentManager.Open(file);
            if (CoreApp.DocumentManager.Count == 0)
                CoreApp.DocumentManager.MdiActiveDocument = new Document(Path.GetFullPath("Drawing1.dwg"), new Database());

            var plugin = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoCADCentral2020AutoCADCentral.dll"));
            var apps = plugin.GetTypes().Where(t => typeof(IExtensionApplication).IsAssignableFrom(t))
                .Select(t => (IExtensionApplication)Activator.CreateInstance(t)).ToList();
            var commands = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);
            var lisp = new Dictionary<string, MethodInfo>(StringComparer.OrdinalIgnoreCase);
            foreach (var m in plugin.GetTypes().SelectMany(t => t.GetMethods()))
            {
                var c = m.GetCustomAttribute<CommandMethodAttribute>();
                if (c != null) commands[c.GlobalName] = m;
                var l = m.GetCustomAttribute<LispFunctionAttribute>();
                if (l != null) lisp[l.GlobalName] = m;
            }
            var instances = new Dictionary<Type, object>();
            // One instance per class serves every document here, whereas AutoCAD makes a separate
            // command-class instance for each document.
            object Instance(Type t) => instances.TryGetValue(t, out var o) ? o : instances[t] = Activator.CreateInstance(t);

            Console.WriteLine("NETLOAD " + plugin.GetName().Name);
            apps.ForEach(a => Run(() => a.Initialize()));
            string line;
            while ((line = Prompt()) != null)
            {
                var words = line.Trim().Split(new[] { ' ' }, 2);
                var word = words[0].ToUpperInvariant();
                var rest = words.Length > 1 ? words[1].Trim().Trim('"') : "";
                if (word == "") continue;
                if (word == "QUIT") break;
                if (word == "OPEN") Run(() => CoreApp.DocumentManager.Open(rest));
                else if (word == "SAVE")
                    Run(() => DrawingFile.Write(CoreApp.DocumentManager.MdiActiveDocument.Database, rest == "" ? CoreApp.DocumentManager.MdiActiveDocument.Name : rest));
                else if (word == "RIBBON")
                    Run(() =>
                    {
                        // Each call makes a fresh instance of the first ICommand type, whereas
                        // AutoCAD calls the object set as the button's CommandHandler.
                        var handler = (System.Windows.Input.ICommand)Activator.CreateInstance(plugin.GetTypes().First(t => typeof(System.Windows.Input.ICommand).IsAssignableFrom(t)));
                        // The handler gets null, whereas AutoCAD's ribbon passes the clicked
                        // RibbonButton as the parameter.
                        if (handler.CanExecute(null)) handler.Execute(null);
                    });
                else if (word.StartsWith("("))
                {
                    // Arguments arrive as bare strings split on spaces, so quoted text with spaces
                    // is broken up and numbers stay text, unlike AutoCAD's typed values.
                    var call = line.Trim().Trim('(', ')').Split(' ');
                    if (lisp.TryGetValue(call[0], out var fn))
                        Run(() => Console.WriteLine(fn.Invoke(Instance(fn.DeclaringType), new object[] { new ResultBuffer(call.Skip(1).ToArray<object>()) })));
                    else Console.WriteLine("; error: no function definition: " + call[0].ToUpperInvariant());
                }
                else if (commands.TryGetValue(word, out var cmd)) Run(() => cmd.Invoke(Instance(cmd.DeclaringType), null));
                else
                {
                    // A public method of a command class, as a menu or ribbon macro calls it.
                    var method = commands.Values.Select(m => m.DeclaringType).Distinct()
                        .Select(t => t.GetMethod(word, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase, null, Type.EmptyTypes, null))
                        .FirstOrDefault(m => m != null);
                    if (method != null) Run(() => method.Invoke(Instance(method.DeclaringType), null));
                    else Console.WriteLine("Unknown command \"" + word + "\".  Press F1 for help.");
                }
            }
            Run(CoreApp.RaiseBeginQuit);
            apps.ForEach(a => Run(() => a.Terminate()));
            Console.WriteLine("QUIT");
            return 0;
        }

        private static string Prompt()
        {
            Console.Write("\nCommand: ");
            var line = Console.ReadLine();
            if (line != null && Console.IsInputRedirected) Console.WriteLine(line);
            return line;
        }

        private static void Run(Action action)
        {
            try { action(); }
            catch (System.Exception e)
            {
                var inner = e is TargetInvocationException && e.InnerException != null ? e.InnerException : e;
                Console.WriteLine("\n; error: " + inner.GetType().Name + ": " + inner.Message);
            }
        }
    }
}
