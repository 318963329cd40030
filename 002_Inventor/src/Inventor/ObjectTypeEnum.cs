/*
 * Type codes for the application object and the document object.
 */
namespace Inventor
{
    public enum ObjectTypeEnum
    {
        kApplicationObject = 50331904,
        kDocumentObject = 50332160
    }
}
