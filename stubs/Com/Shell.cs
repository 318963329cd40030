// Stand-in for the Windows shell, which Process.Start hands a document or a web address to when
// it shell-executes (Mono 6.8 here finds xdg-open but never runs it). Patched into Process.Start
// (with Harmony) by RunningObjects.Install: a web address or a local document is written as
// "Shell opens: <target>"; a missing local document fails as the shell does. Programs, and
// starts that are not shell-executes, go on to Mono unchanged.
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
using System.Linq;
using HarmonyLib;

namespace Com
{
    internal static class Shell
    {
        private static readonly string[] Programs = { "", ".exe", ".com", ".bat", ".cmd" };

        internal static void Patch(Harmony harmony) =>
            harmony.Patch(typeof(Process).GetMethod(nameof(Process.Start), Type.EmptyTypes),
                prefix: new HarmonyMethod(typeof(Shell).GetMethod(nameof(Start), System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static)));

        private static bool Start(Process __instance, ref bool __result)
        {
            var info = __instance.StartInfo;
            var target = info.FileName;
            if (!info.UseShellExecute) return true;
            if (!Uri.TryCreate(target, UriKind.Absolute, out var uri) || uri.IsFile)
            {
                // A local path, with backslashes as folder separators as MONO_IOMAP reads them.
                var path = target.Replace('\\', '/');
                if (Programs.Contains(Path.GetExtension(path).ToLowerInvariant())) return true;
                target = Path.GetFullPath(path);
                if (!File.Exists(target)) throw new Win32Exception(2, "The system cannot find the file specified");
            }
            Console.WriteLine("Shell opens: " + target);
            __result = false; // no new process: the shell hands the target on
            return false;
        }
    }
}
