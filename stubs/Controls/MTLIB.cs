// Stands in for the types of the chip card reader's SDK (MTLIB) that 008 names: only its
// delegate declarations use them.
namespace MTLIB
{
    public class MTDeviceInformation
    {
    }

    public enum MTConnectionState
    {
    }
}
