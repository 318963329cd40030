using Inventor;
using Microsoft.VisualBasic;
using AlreRo_2020.AlreRo_2020;

namespace Inventor_Central_2020
{
    public partial class StandardAddInServer
    {
        // Kept so that Deactivate can unhook them.
        private ApplicationEventsSink_OnOpenDocumentEventHandler _OnOpenDocument;
        private ApplicationEventsSink_OnQuitEventHandler _OnQuit;

        /// <summary>
        ///     This method is called by Inventor when it loads the AddIn: it keeps the application,
        ///     hooks the events, makes the button and, on the first load, adds the ribbon panel.
        /// </summary>
        public void Activate(ApplicationAddInSite AddInSiteObject, bool FirstTime)
        {
            InventorApplication = AddInSiteObject.Application;

            // The handlers take HandlingCode by ref; Inventor's delegates give it as out.
            _AppEvents = InventorApplication.ApplicationEvents;
            _AppEvents.OnOpenDocument += _OnOpenDocument = (_Document DocumentObject, string FullDocumentName, EventTimingEnum BeforeOrAfter,
                NameValueMap Context, out HandlingCodeEnum HandlingCode) =>
            {
                HandlingCode = HandlingCodeEnum.kEventNotHandled;
                ApplicationEvents_OnOpenDocument(DocumentObject, FullDocumentName, BeforeOrAfter, Context, ref HandlingCode);
            };
            _AppEvents.OnQuit += _OnQuit = (EventTimingEnum BeforeOrAfter, NameValueMap Context, out HandlingCodeEnum HandlingCode) =>
            {
                HandlingCode = HandlingCodeEnum.kEventNotHandled;
                ApplicationEvents_OnQuit(BeforeOrAfter, Context, ref HandlingCode);
            };

            _UiEvents = InventorApplication.UserInterfaceManager.UserInterfaceEvents;
            _UiEvents.OnResetRibbonInterface += UiEvents_OnResetRibbonInterface;

            // No icons: PictureDispConverter needs OleAut32.dll.
            _DrawingCentralButton = InventorApplication.CommandManager.ControlDefinitions.AddButtonDefinition(
                "Drawing" + "\n" + "Central", "Inventor_Central_2020:DrawingCentral", CommandTypesEnum.kNonShapeEditCmdType,
                AddInClientID(), "This Application updates the Title Block text in ALL Sheets",
                "Just 'Link' this Drawing to your choice of Drawing Register", null, null, ButtonDisplayEnum.kAlwaysDisplayText);
            _DrawingCentralButton.OnExecute += DrawingCentralButton_OnExecute;
            _DrawingCentralButton.OnHelp += ButtonDefinition_OnHelp;

            if (FirstTime) AddToUserInterface();

            My_Central_Code.Current_App = "I";
            My_Central_Code.Foot_Print();
            var inv_I = "I";
            My_Central_Code.Get_Reg_Set(ref inv_I);

            // Failure is swallowed, so Excel_Obj stays unset when Excel cannot be started.
            try
            {
                My_Central_Code.Excel_Obj = Interaction.CreateObject("Excel.Application");
            }
            catch
            {
            }
        }
    }
}
