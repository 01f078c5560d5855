/*
 * Abstract header base whose constructor runs a shared static startup routine, requiring each
 * subclass to supply a settable string Data property.
 */
namespace ChunkCore
{
  internal abstract class DataElementBase : SharePodLib.Headers.SectionHeader
  {
    protected DataElementBase()
    {
      DataElementBase.EnsureLoaded();
    }

    internal static void EnsureLoaded()
    {
      Bootstrap2.StartupHelper.h5yx5uizhIbFe();
    }

    public abstract string Data { get; set; }

    internal static bool IsTrueFlag()
    {
      return true;
    }

    internal static bool IsFalseFlag()
    {
      return false;
    }
  }
}
