namespace Interop.Errors
{
    /// <summary>
    /// An ICU status code: 0 is success, the negative codes are warnings, the positive ones errors.
    /// ErrorHandling.ErrorThrower maps each number to its exception.
    /// </summary>
    internal enum ErrorCode
    {
    }
}
