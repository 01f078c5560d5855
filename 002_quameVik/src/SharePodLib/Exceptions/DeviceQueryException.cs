/*
 * Library exception subtype adding nothing beyond two constant-returning static helpers.
 */
namespace SharePodLib.Exceptions
{
  public class DeviceQueryException : BaseSharePodLibException
  {
    internal static bool IsAlwaysTrue()
    {
      return true;
    }

    internal static bool IsAlwaysFalse()
    {
      return false;
    }
  }
}
