/*
 * An exception type for a missing artwork database, with no members of its own.
 */
namespace SharePodLib.Exceptions {
    public class ArtworkDBNotFoundException : BaseSharePodLibException {
    }
}
