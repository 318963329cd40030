/*
 * Command type values; Activate registers its button with kNonShapeEditCmdType.
 */
namespace Inventor
{
    public enum CommandTypesEnum
    {
        kShapeEditCmdType = 1,
        kQueryOnlyCmdType = 2,
        kFilePropertyEditCmdType = 4,
        kNonShapeEditCmdType = 16
    }
}
