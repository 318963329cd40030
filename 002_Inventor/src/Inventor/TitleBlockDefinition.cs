/*
 * A title block definition with its name and its drawing sketch.
 */
namespace Inventor
{
    public interface TitleBlockDefinition
    {
        string Name { get; }
        DrawingSketch Sketch { get; }
    }
}
