/*
 * Delegate type for handlers that receive a single MultiThreadDownloadItemInfo argument.
 */
using quameVik.CoreFoundation;

namespace n0hvLcnbLdObauJd7pN
{
	internal delegate void MultiThreadDownloadItemHandler(MultiThreadDownloadItemInfo _multiThreadDownloadItemInfo);
}
