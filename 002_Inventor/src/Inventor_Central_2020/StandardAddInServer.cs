/*
 * Acts as the host's add-in server. The host drives it through ApplicationAddInServer, and it
 * reacts to document-open, quit, ribbon-reset and button events by calling into the AlreRo_2020
 * central code and My_Inventor_Code. Opening an IDW file, or a DWG the host recognises as its own,
 * updates the title block once opening has finished; any other DWG gets an optional warning. The
 * ribbon panel is added again whenever the host resets its ribbon. PictureDispConverter turns .NET
 * icons and bitmaps into OLE pictures for COM calls.
 */
using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor_Central_2020
{
    /// <summary>
    ///     This is the primary AddIn Server class that implements the ApplicationAddInServer interface
    ///     that all Inventor AddIns are required to implement. The communication between Inventor and
    ///     the AddIn is via the methods on this interface.
    /// </summary>
    [GuidAttribute("b9390f18-3e3c-4d32-8379-67e1c1259c8f")]
    [ComVisibleAttribute(true)]
    [ProgIdAttribute("Inventor_Central_2020.StandardAddInServer")]
    public partial class StandardAddInServer : ApplicationAddInServer
    {
        /// <summary>
        /// Host application reference through which FileManager and UserInterfaceManager are read;
        /// Deactivate clears it.
        /// </summary>
        private Inventor.Application InventorApplication;

        /// <summary>
        /// Ribbon event source, kept in a field so the reset subscription stays attached until
        /// Deactivate removes it.
        /// </summary>
        private UserInterfaceEvents _UiEvents;

        private UserInterfaceEvents UiEvents
        {
            get { return _UiEvents; }
        }

        /// <summary>
        /// Button definition that AddToUserInterface places on the panel; its execute and help
        /// handlers are removed in Deactivate.
        /// </summary>
        private ButtonDefinition _DrawingCentralButton;

        private ButtonDefinition DrawingCentralButton
        {
            get { return _DrawingCentralButton; }
        }

        public Type xLoaded;

        /// <summary>
        /// Application event source that carries the open and quit subscriptions detached in
        /// Deactivate.
        /// </summary>
        private ApplicationEvents _AppEvents;

        private ApplicationEvents AppEvents
        {
            get { return _AppEvents; }
        }

        /// <summary>
        /// Classifies an opened file by the last three characters of its name, upper-cased and
        /// stored in Temp_Txt for the central code. For example, "Part.idw" gives "IDW", so the
        /// title block is updated in the kAfter phase. "Plan.dwg" gives "DWG", which updates only
        /// when IsInventorDWG is true and otherwise warns, unless Temp_Msg_I is "Stop Msg". A name
        /// shorter than three characters makes Substring throw.
        /// </summary>
        public void ApplicationEvents_OnOpenDocument(_Document DocumentObject, string FullFileName,
            EventTimingEnum BeforeOrAfter, NameValueMap Context, ref HandlingCodeEnum HandlingCode)
        {
            AlreRo_2020.AlreRo_2020.My_Central_Code.Temp_Txt =
                FullFileName.Substring(FullFileName.Length - 3, 3).ToUpper();
            // This is asked for every opened file and in every timing phase, before the extension
            // is checked.
            var dwg = InventorApplication.FileManager.IsInventorDWG(FullFileName);
            // The non-short-circuit | evaluates both comparisons; for these side-effect-free tests
            // the result is the same as with ||.
            if (AlreRo_2020.AlreRo_2020.My_Central_Code.Temp_Txt == "IDW" | AlreRo_2020.AlreRo_2020.My_Central_Code.Temp_Txt == "DWG")
            {
                if (AlreRo_2020.AlreRo_2020.My_Central_Code.Temp_Txt == "IDW" | dwg)
                {
                    if (BeforeOrAfter == EventTimingEnum.kAfter)
                    {
                        AlreRo_2020.AlreRo_2020.My_Central_Code.Update_TitleBlock(true);
                    }
                }
                else
                {
                    // A Temp_Msg_I of "Stop Msg" suppresses the warning. Like the update, the
                    // warning is shown only in the kAfter phase.
                    if (BeforeOrAfter == EventTimingEnum.kAfter && AlreRo_2020.AlreRo_2020.My_Central_Code.Temp_Msg_I != "Stop Msg")
                    {
                        AlreRo_2020.AlreRo_2020.My_Central_Code.Optional_Msg(
                            "AlreRo for Inventor cannot use AutoCAD.dwg");
                    }
                }
            }
        }

        /// <summary>
        /// The central quit logic runs only in the kBefore phase. HandlingCode is passed back
        /// unchanged.
        /// </summary>
        public void ApplicationEvents_OnQuit(EventTimingEnum BeforeOrAfter, NameValueMap Context,
            ref HandlingCodeEnum HandlingCode)
        {
            if (BeforeOrAfter == EventTimingEnum.kBefore)
            {
                AlreRo_2020.AlreRo_2020.My_Central_Code.On_Quit();
            }
        }

        /// <summary>
        ///     This method is called by Inventor when it is unloading the AddIn.
        /// </summary>
        public void Deactivate()
        {
            // Every handler is detached before the fields are nulled, because the events are
            // reached through these fields and a handler left attached would keep this object
            // reachable from the host's event sources.
            _AppEvents.OnOpenDocument -= _OnOpenDocument;
            _AppEvents.OnQuit -= _OnQuit;
            _UiEvents.OnResetRibbonInterface -= UiEvents_OnResetRibbonInterface;
            _DrawingCentralButton.OnExecute -= DrawingCentralButton_OnExecute;
            _DrawingCentralButton.OnHelp -= ButtonDefinition_OnHelp;
            // Dropping the references allows the COM wrappers to be released when the runtime
            // collects them.
            _AppEvents = null;
            _UiEvents = null;
            _DrawingCentralButton = null;
            InventorApplication = null;
        }

        /// <summary>
        /// Returns null, so no automation object is offered to other clients.
        /// </summary>
        public object Automation
        {
            get
            {
                return null;
            }
        }

        /// <summary>
        /// The add-in's button action runs through DrawingCentralButton_OnExecute instead, so this
        /// numeric entry point does nothing.
        /// </summary>
        public void ExecuteCommand(int commandID)
        {
        }

        public void ButtonDefinition_OnHelp(Inventor.NameValueMap Context, out HandlingCodeEnum HandlingCode)
        {
            // Takes the parent folder of the application directory and appends the help page path;
            // for example, a DirectoryPath of X\bin yields X\Help\help.html.
            Process.Start(Path.GetDirectoryName(My.MyProject.Application.Info.DirectoryPath) +
                          @"\Help\help.html");
            // Reporting kEventHandled tells the host the help request was dealt with here.
            HandlingCode = HandlingCodeEnum.kEventHandled;
        }

        private void AddToUserInterface()
        {
            // Looks up the Drawing ribbon and its id_TabPlaceViews tab by internal name. It then
            // adds a "Doc Control" panel tagged with this add-in's client id and puts
            // DrawingCentralButton on it with a large icon and text. If AddInClientID failed, the
            // panel gets an empty client id.
            var DrawRibbon = InventorApplication.UserInterfaceManager.Ribbons["Drawing"];

            var PlaceViewsTab = DrawRibbon.RibbonTabs["id_TabPlaceViews"];
            var DocControlPanel = PlaceViewsTab.RibbonPanels.Add("Doc Control", "MySample", AddInClientID(), "", false);
            DocControlPanel.CommandControls.AddButton(DrawingCentralButton, true, true, "", false);
        }

        private void UiEvents_OnResetRibbonInterface(NameValueMap Context)
        {
            // Calling AddToUserInterface here re-adds the panel each time the host rebuilds its
            // ribbon.
            AddToUserInterface();
        }

        private void DrawingCentralButton_OnExecute(NameValueMap Context)
        {
            // The button's action is the title-block update in My_Inventor_Code.
            My_Inventor_Code.Update_Inventor_TitleBlock();
        }

        public string AddInClientID()
        {
            // Reads the class's GuidAttribute and wraps its value in braces, so
            // "b9390f18-3e3c-4d32-8379-67e1c1259c8f" becomes
            // "{b9390f18-3e3c-4d32-8379-67e1c1259c8f}". If the lookup throws, the empty catch
            // leaves result as "", and that is returned.
            string result = "";
            try
            {
                var ga = (GuidAttribute)typeof(StandardAddInServer).GetCustomAttributes(typeof(GuidAttribute), false)[0];
                result = "{" + ga.Value + "}";
            }
// ReSharper disable once CatchAllClause
            catch
            {
            }

            return result;
        }

        /// <summary>
        /// Holds a native window handle that is fixed at construction and returned unchanged by
        /// Handle.
        /// </summary>
        public class WindowWrapper
        {
            private readonly IntPtr _hwnd;
            // Constructor.


            public WindowWrapper(IntPtr handle)
            {
                _hwnd = handle;
            }


            public IntPtr Handle
            {
                get { return _hwnd; }
            }
        }

        /// <summary>
        /// Converts System.Drawing images into OLE IPictureDisp objects by filling a PICTDESC
        /// layout and passing it to OleCreatePictureIndirect.
        /// </summary>
        public sealed class PictureDispConverter
        {
            /// <summary>
            /// Interface id requested from OleCreatePictureIndirect, taken from the interop type so
            /// it matches stdole.IPictureDisp; it is passed by ref because the API expects a
            /// pointer to a GUID.
            /// </summary>
            private static Guid iPictureDispGuid = typeof(stdole.IPictureDisp).GUID;


            public PictureDispConverter()
            {
            }


            /// <summary>
            /// PreserveSig = false turns a failing HRESULT into an exception and makes the created
            /// interface the return value. AsAny marshals the PICTDESC class by its sequential
            /// layout, and fOwn true gives the GDI handle to the picture, which frees it when
            /// released.
            /// </summary>
            [DllImport("OleAut32.dll", ExactSpelling = true, PreserveSig = false)]
            private static extern stdole.IPictureDisp OleCreatePictureIndirect([MarshalAs(UnmanagedType.AsAny)] object picdesc, ref Guid iid, [MarshalAs(UnmanagedType.Bool)] bool fOwn);


            public static stdole.IPictureDisp ToIPictureDisp(Icon icon)
            {
                return OleCreatePictureIndirect(new PICTDESC.Icon(icon), ref iPictureDispGuid, true);
            }


            public static stdole.IPictureDisp ToIPictureDisp(Bitmap bmp)
            {
                return OleCreatePictureIndirect(new PICTDESC.Bitmap(bmp), ref iPictureDispGuid, true);
            }


            private sealed class PICTDESC
            {
                /// <summary>
                /// These match the OLE PICTYPE values; picType tells OleCreatePictureIndirect which
                /// handle layout follows the two header fields.
                /// </summary>
                public const short PICTYPE_BITMAP = 1;
                public const short PICTYPE_ICON = 3;


                private PICTDESC()
                {
                }

                /// <summary>
                /// PICTDESC layout for icons: struct size, picture type, then the icon handle.
                /// unused1 and unused2 are never set, so they stay zero.
                /// </summary>
                [StructLayout(LayoutKind.Sequential)]
                public class Icon
                {
                    internal int cbSizeOfStruct;
                    internal int picType;
                    internal IntPtr hicon = IntPtr.Zero;
                    internal int unused1;
                    internal int unused2;

                    internal Icon(System.Drawing.Icon icon)
                    {
                        // Marshal.SizeOf measures the unmanaged layout, so the reported size
                        // follows the process's pointer width.
                        cbSizeOfStruct = Marshal.SizeOf(typeof(Icon));
                        picType = PICTYPE_ICON;
                        // The icon is drawn into a temporary bitmap and a new HICON is created
                        // from it; disposing the bitmap afterwards does not affect that handle.
                        using (var bitmap = icon.ToBitmap()) hicon = bitmap.GetHicon();
                    }
                }

                /// <summary>
                /// PICTDESC layout for bitmaps; hpal stays zero, so no palette is supplied with the
                /// bitmap.
                /// </summary>
                [StructLayout(LayoutKind.Sequential)]
                public class Bitmap
                {
                    internal int cbSizeOfStruct;
                    internal int picType;
                    internal IntPtr hbitmap = IntPtr.Zero;
                    internal IntPtr hpal = IntPtr.Zero;
                    internal int unused;

                    internal Bitmap(System.Drawing.Bitmap bitmap)
                    {
                        cbSizeOfStruct = Marshal.SizeOf(typeof(Bitmap));
                        picType = PICTYPE_BITMAP;
                        // GetHbitmap creates a new GDI bitmap, which the picture then owns because
                        // ToIPictureDisp passes fOwn as true.
                        hbitmap = bitmap.GetHbitmap();
                    }
                }
            }
        }

    }
}
