// The Revit stand-in's runner: makes the host, registers it as "Revit.Application", opens the
// project named on the command line, loads the add-in's external commands, then reads typed
// commands: an external command's class name, OPEN file, SAVE [file], QUIT.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using Autodesk.Revit.DB;
using Autodesk.Revit.UI;

namespace Autodesk.Revit
{
    public static class Runner
    {
        [STAThread]
        public static int Main(string[] args)
        {
            Com.RunningObjects.Register("Revit.Application", new RevitApplication());
            Screen.Dialogs.WatchConsole();
            var ui = new UIApplication();
            void Open(string file) => ui.ActiveUIDocument = new UIDocument(ProjectFile.Read(file));
            if (args.Length > 0) Open(args[0]);

            var addin = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RevitCentral2020.dll"));
            var commands = addin.GetTypes().Where(t => typeof(IExternalCommand).IsAssignableFrom(t)).ToList();
            Console.WriteLine("Add-in " + addin.GetName().Name + ": " + string.Join(", ", commands.Select(c => c.Name)));
            string line;
            while (true)
            {
                Console.Write("\n> ");
                if ((line = Console.ReadLine()) == null) break;
                if (Console.IsInputRedirected) Console.WriteLine(line);
                var words = line.Trim().Split(new[] { ' ' }, 2);
                var rest = words.Length > 1 ? words[1].Trim().Trim('"') : "";
                var command = commands.FirstOrDefault(c => string.Equals(c.Name, words[0], StringComparison.OrdinalIgnoreCase));
                try
                {
                    if (words[0] == "") continue;
                    if (words[0].ToUpperInvariant() == "QUIT") break;
                    if (words[0].ToUpperInvariant() == "OPEN") Open(rest);
                    else if (words[0].ToUpperInvariant() == "SAVE")
                        ProjectFile.Write(ui.ActiveUIDocument.Document, rest == "" ? ui.ActiveUIDocument.Document.PathName : rest);
                    else if (command != null)
                    {
                        var message = "";
                        // Unlike Revit, this never reads the command's Transaction attribute.
                        // Revit refuses a command without one and forbids starting transactions in
                        // ReadOnly mode. The element set passed in is always empty and is not read
                        // back.
                        var result = ((IExternalCommand)Activator.CreateInstance(command)).Execute(new ExternalCommandData(ui), ref message, new ElementSet());
                        Console.WriteLine(command.Name + ": " + result + (message == "" ? "" : " " + message));
                    }
                    else Console.WriteLine("Unknown command: " + words[0]);
                }
                catch (Exception e)
                {
                    var inner = e is TargetInvocationException && e.InnerException != null ? e.InnerException : e;
                    Console.WriteLine("Error: " + inner.GetType().Name + ": " + inner.Message);
                }
            }
            Console.WriteLine("QUIT");
            return 0;
        }
    }
}
