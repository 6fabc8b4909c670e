/*
 * Maps a QuickBooks edition value to a short country code string by position in a fixed array.
 */
using Interop.QBFC8;
namespace BRILAVAN.QBWrapper.Session_Framework
{
internal static class QBEdition
{
    public static string getEdition(ENEdition ed)
    {
        // The enum value is the array index, so any value outside 0 to 2 throws
        // IndexOutOfRangeException.
        return (codes[(int)ed]);
    }

    public static readonly string[] codes = { "US", "CA", "UK" };
}
}
