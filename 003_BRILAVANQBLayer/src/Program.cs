/*
 * Declares an empty public class with no members in this namespace.
 */
namespace BRILAVAN.QBLayer
{
    public class Program
    {
    }
}
