/*
 * Button text display modes accepted by AddButtonDefinition; the numeric values must match the
 * host's own codes.
 */
using System.Runtime.InteropServices;
using Inventor;

namespace Inventor
{

    [Guid("CC58B815-103F-42FD-89A4-91DACFAD198D")]
    public enum ButtonDisplayEnum
    {
        kNoTextWithIcon = 0xA801,
        kAlwaysDisplayText = 0xA802,
        kDisplayTextInLearningMode = 0xA803
    }
}
