// Stand-in for the COM runtime's running-object table and object release, which Mono lacks:
// Marshal.GetActiveObject is not implemented there, and ReleaseComObject/FinalReleaseComObject
// throw on a managed object. A host registers its application object by ProgId; Install patches
// those three Marshal members (with Harmony) to answer for registered and automation objects,
// and Process.Start for the Windows shell (Shell.cs).
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using HarmonyLib;

namespace Com
{
    /// <summary>Marks a stand-in's automation object, which the release calls accept.</summary>
    public interface IAutomationObject { }

    public static class RunningObjects
    {
        private static readonly Dictionary<string, object> table = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        private static bool installed;

        public static void Register(string progId, object application)
        {
            Install();
            table[progId] = application;
        }

        public static void Revoke(string progId) => table.Remove(progId);

        public static void Install()
        {
            if (installed) return;
            installed = true;
            var harmony = new Harmony("stubs.com");
            var self = typeof(RunningObjects);
            harmony.Patch(typeof(Marshal).GetMethod(nameof(Marshal.GetActiveObject), new[] { typeof(string) }),
                prefix: new HarmonyMethod(self.GetMethod(nameof(GetActiveObject), BindingFlags.NonPublic | BindingFlags.Static)));
            foreach (var name in new[] { nameof(Marshal.ReleaseComObject), nameof(Marshal.FinalReleaseComObject) })
                harmony.Patch(typeof(Marshal).GetMethod(name, new[] { typeof(object) }),
                    prefix: new HarmonyMethod(self.GetMethod(nameof(Release), BindingFlags.NonPublic | BindingFlags.Static)));
            Shell.Patch(harmony);
        }

        // Answers for a registered ProgId; otherwise fails as COM does when nothing is running.
        private static bool GetActiveObject(string progID, ref object __result)
        {
            if (!table.TryGetValue(progID, out __result))
                throw new COMException("Operation unavailable", unchecked((int)0x800401E3));
            return false;
        }

        private static bool Release(object o, ref int __result)
        {
            if (o is IAutomationObject || table.ContainsValue(o))
            {
                __result = 0;
                return false;
            }
            return true;
        }
    }
}
