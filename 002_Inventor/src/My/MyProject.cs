namespace Inventor_Central_2020.My
{
    /// <summary>
    /// C# has no Visual Basic My namespace; this gives the add-in My.MyProject.Application, whose
    /// Info.DirectoryPath is the running program's folder, as it is in the VB parts.
    /// </summary>
    internal static class MyProject
    {
        internal static Microsoft.VisualBasic.ApplicationServices.ApplicationBase Application { get; } =
            new Microsoft.VisualBasic.ApplicationServices.ApplicationBase();
    }
}
