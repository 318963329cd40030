// The Inventor stand-in's runner: makes the application, registers it as "Inventor.Application",
// creates the add-in's server as Inventor does and activates it (first time), then reads typed
// commands: OPEN file, NEW (an unsaved drawing), BUTTON (the add-in's button), HELP (its help),
// RESET (the ribbon reset), SAVE [file], QUIT.
using System;
using System.Linq;
using System.Reflection;
using Inventor;

namespace InventorStandIn
{
    public static class Runner
    {
        [STAThread]
        public static int Main(string[] args)
        {
            var app = new InventorApplication();
            Com.RunningObjects.Register("Inventor.Application", app);
            Screen.Dialogs.WatchConsole();
            // Unlike the real host, which gives a new document to its new-document events, this
            // opens the drawing with no event raised.
            ApplicationAddInServer server = new Inventor_Central_2020.StandardAddInServer();
            Run(() => server.Activate(new Site(app), true));
            var button = app.Definitions().Cast<ControlDefinition>().OfType<Button>().FirstOrDefault();
            Console.WriteLine("Add-in " + server.GetType().FullName + (button == null ? "" : ": button " + button.InternalName));
            foreach (var file in args) Run(() => Open(app, file));
            while (true)
            {
                Console.Write("\n> ");
                var line = Console.ReadLine();
                if (line == null) break;
                if (Console.IsInputRedirected) Console.WriteLine(line);
                var words = line.Trim().Split(new[] { ' ' }, 2);
                var word = words[0].ToUpperInvariant();
                var rest = words.Length > 1 ? words[1].Trim().Trim('"') : "";
                if (word == "QUIT") break;
                switch (word)
                {
                    case "": break;
                    case "OPEN": Run(() => Open(app, rest)); break;
                    // Unlike the real host, which raises its new-document events, this makes the
                    // drawing with no event raised.
                    case "NEW": app.ActiveDocument = new DrawingDocument("", DocumentTypeEnum.kDrawingDocumentObject); break;
                    case "BUTTON": Run(button.Execute); break;
                    case "HELP": Run(() => Console.WriteLine("HandlingCode " + button.Help())); break;
                    case "RESET": Run(app.UserInterface.Reset); break;
                    // Unlike the real host, which raises its save-document events around a save,
                    // this writes the file with no event raised.
                    case "SAVE": Run(() => DrawingFile.Write(app.ActiveDocument, rest == "" ? app.ActiveDocument.FullFileName : rest)); break;
                    default: Console.WriteLine("Unknown command: " + words[0]); break;
                }
            }
            Run(() => app.Events.Quit(EventTimingEnum.kBefore));
            Run(server.Deactivate);
            Console.WriteLine("QUIT");
            return 0;
        }

        private static void Open(InventorApplication app, string file)
        {
            var full = System.IO.Path.GetFullPath(file);
            app.Events.Open(null, full, EventTimingEnum.kBefore);
            app.ActiveDocument = DrawingFile.Read(full);
            app.Events.Open(app.ActiveDocument, full, EventTimingEnum.kAfter);
        }

        private static ControlDefinitions Definitions(this InventorApplication app) => app.CommandManager.ControlDefinitions;

        private static void Run(Action action)
        {
            try { action(); }
            catch (Exception e)
            {
                var inner = e is TargetInvocationException && e.InnerException != null ? e.InnerException : e;
                Console.WriteLine("Error: " + inner.GetType().Name + ": " + inner.Message);
            }
        }
    }
}
