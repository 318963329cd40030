using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [TypeIdentifier("D98A091D-3A0F-4C3E-B36E-61F62068D488", "Inventor.ButtonDisplayEnum")]
    [Guid("CC58B815-103F-42FD-89A4-91DACFAD198D")]
    public enum ButtonDisplayEnum
    {
        kNoTextWithIcon = 0xA801,
        kAlwaysDisplayText = 0xA802,
        kDisplayTextInLearningMode = 0xA803
    }
}
