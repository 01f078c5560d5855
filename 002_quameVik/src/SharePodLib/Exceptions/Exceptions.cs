/*
 * Declares four empty exception types that derive from BaseSharePodLibException, so callers can
 * catch each one separately or all of them through that base.
 */
namespace SharePodLib.Exceptions
{
    public class UnsupportedIPodException : BaseSharePodLibException
    {
    }

    public class ParseException : BaseSharePodLibException
    {
    }

    public class ITunesLockException : BaseSharePodLibException
    {
    }

    public class InvalidValueException : BaseSharePodLibException
    {
    }
}
