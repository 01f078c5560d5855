/*
 * Declares P/Invoke entry points into iTunesMobileDevice.dll, Winsock (Ws2_32.dll) and
 * AirTrafficHost.dll, and adds managed wrappers for the calls that take Core Foundation objects.
 * Each wrapper follows the same pattern: it turns managed strings or values into CF references
 * through quameVik.Device.CoreFoundation, calls the native function, releases the references it
 * created, and returns the native status or a converted result. Device, connection, socket and
 * message handles pass through as raw IntPtr or int values and are never stored here. Handles that
 * a wrapper creates and returns, such as a host connection or a message, are not released. The
 * one-line internal helpers at the end hold the casts, Marshal reads and BitConverter calls that
 * the wrappers use.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Text;
using EjNGuE5pDPX6yk1rkDW;
using Interop.Callbacks;
using Interop.HandleCallbacks;
using Interop.RecordCallbacks;

namespace DeviceInterop
{
	/// <summary>
	/// Holds no state. Every member except the empty constructor is static, so the class acts as
	/// one namespace for native declarations and their wrappers.
	/// </summary>
	internal class MobileDeviceNative
	{
		/// <summary>
		/// The native library calls the delegate back whenever a device event occurs, and it writes
		/// the subscription handle into notification. That handle is what
		/// AMDeviceNotificationUnsubscribe takes. The delegate instance must stay referenced on the
		/// managed side for as long as the subscription is live, because the marshaled function
		/// pointer does not keep it alive.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceNotificationSubscribe(RecordCallback callback, uint unused1, uint unused2, uint context, ref IntPtr notification);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceNotificationUnsubscribe(IntPtr notification);

		/// <summary>
		/// Registers four callbacks, one for each mode and direction. Connect and disconnect are
		/// split between the HandleCallback and RestoreCallbackContext delegate types. Just as with
		/// the subscription above, the garbage collector must not collect these delegates while the
		/// registration is active.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRestoreRegisterForDeviceNotifications(HandleCallback dfuConnect, RestoreCallbackContext recoveryConnect, HandleCallback dfuDisconnect, RestoreCallbackContext recoveryDisconnect, uint unknown, ref IntPtr context);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceIsPaired(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDevicePair(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDevicePairWithOptions(IntPtr device, IntPtr options);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceUnpair(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceValidatePairing(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceRelease(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMSInitialize();

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceConnect(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceDisconnect(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void AMDeviceRetain(IntPtr device);

		/// <summary>
		/// The service handle comes back as an int through the ref argument. The int-handle
		/// overloads of AMDeviceInstallApplication and AMDeviceUninstallApplication below take that
		/// kind of handle.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceStartService(IntPtr device, IntPtr serviceName, ref int serviceHandle, IntPtr unknown);

		/// <summary>
		/// Returns a service connection object rather than an int. AMDServiceConnectionGetSocket
		/// and AMDServiceConnectionGetSecureIOContext read the socket and the secure I/O context
		/// back out of that object.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceSecureStartService(IntPtr device, IntPtr serviceName, IntPtr options, ref IntPtr serviceConnection);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionGetSocket(IntPtr serviceConnection);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionGetSecureIOContext(IntPtr serviceConnection);

		/// <summary>
		/// The ref uint overload marshals the address of one 32-bit managed value, so it fits
		/// lengths up to four bytes. The IntPtr overload below sends from a caller-allocated
		/// unmanaged buffer of any length.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionSend(int serviceConnection, ref uint data, int length);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionSend(int serviceConnection, IntPtr buffer, int length);

		/// <summary>
		/// Mirrors the send overloads. With ref uint, the received bytes land directly in the
		/// caller's 32-bit variable.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionReceive(int serviceConnection, ref uint data, int length);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDServiceConnectionReceive(int serviceConnection, IntPtr buffer, int length);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCConnectionSetSecureContext(IntPtr afcConnection, IntPtr secureContext);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceStartSession(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceStopSession(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRestoreModeDeviceCreate(uint unknown1, int connectionId, uint unknown2);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceTransferApplication(IntPtr serviceHandle, IntPtr path, IntPtr options, IntPtr callback, IntPtr context);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceInstallApplication(int serviceHandle, IntPtr path, IntPtr options, IntPtr callback, IntPtr context);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceUninstallApplication(int serviceHandle, IntPtr bundleId, IntPtr options, IntPtr callback, IntPtr context);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceLookupApplications(IntPtr device, IntPtr options, ref IntPtr applications);

		/// <summary>
		/// Follows the Core Foundation copy rule, so the returned CF string belongs to the caller
		/// and needs CFRelease once it has been read.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMDeviceCopyDeviceIdentifier(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDPostNotification(int socket, IntPtr notification, uint userInfo);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDObserveNotification(int socket, IntPtr notification);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDListenForNotifications(int socket, TransferCallback callback, IntPtr context);

		/// <summary>
		/// CopyDeviceValue reaches this call and converts the copied CF value into a managed
		/// object.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMDeviceCopyValue(IntPtr device, IntPtr domain, IntPtr key);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceSetValue(IntPtr device, IntPtr domain, IntPtr key, IntPtr value);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceEnterRecovery(IntPtr device);

		/// <summary>
		/// Private. It is reached only through ScheduleWakeupOperation, which builds the token and
		/// options arguments.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern IntPtr AMDeviceWakeupOperationCreateWithToken(IntPtr allocator, IntPtr token, IntPtr options);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceWakeupOperationSchedule(IntPtr operation, IntPtr runLoop, IntPtr runLoopMode);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceGetInterfaceType(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern long AMDeviceGetECID(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceGetConnectionID(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int USBMuxConnectByPort(int connectionId, int port, ref int socket);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceSecureTransferPath(IntPtr unknown, IntPtr device, IntPtr url, IntPtr options, IntPtr callback, int context);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMDeviceCopyProvisioningProfiles(IntPtr device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDeviceRemoveProvisioningProfile(IntPtr device, IntPtr profileUuid);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProfileCreateDataRepresentation(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProfileCreateWithData(IntPtr allocator, IntPtr data);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProfileCreateWithFile(IntPtr allocator, IntPtr path);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetCreationDate(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetDeveloperCertificates(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetExpirationDate(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetName(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetProvisionedDevices(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr MISProvisioningProfileGetUUID(IntPtr profile);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int MISProvisioningProfileGetVersion(IntPtr profile);

		/// <summary>
		/// Opens an AFC session over a socket obtained from a started service. Every AFC call below
		/// takes the afcConnection pointer written here, until AFCConnectionClose ends the session.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCConnectionOpen(int socket, uint ioTimeout, ref IntPtr afcConnection);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCConnectionClose(IntPtr afcConnection);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCDeviceInfoOpen(IntPtr afcConnection, ref IntPtr info);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCDirectoryOpen(IntPtr afcConnection, IntPtr path, ref IntPtr directory);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCDirectoryClose(IntPtr afcConnection, IntPtr directory);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCDirectoryCreate(IntPtr afcConnection, IntPtr path);

		/// <summary>
		/// Returns one entry per call and writes a pointer to a NUL-terminated name into entry.
		/// ReadDirectoryEntry wraps this call and decodes that name.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCDirectoryRead(IntPtr afcConnection, IntPtr directory, ref IntPtr entry);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCRemovePath(IntPtr afcConnection, IntPtr path);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCRenamePath(IntPtr afcConnection, IntPtr oldPath, IntPtr newPath);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileInfoOpen(IntPtr afcConnection, IntPtr path, ref IntPtr info);

		/// <summary>
		/// The 64-bit fileRef written here identifies the open file in every AFCFileRef call below.
		/// It is valid only together with the same afcConnection.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefOpen(IntPtr afcConnection, IntPtr path, int mode, int unknown, ref long fileRef);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefClose(IntPtr afcConnection, long fileRef);

		/// <summary>
		/// length is in/out: the caller passes the buffer capacity and reads back the number of
		/// bytes actually filled.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefRead(IntPtr afcConnection, long fileRef, byte[] buffer, ref uint length);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefWrite(IntPtr afcConnection, long fileRef, byte[] buffer, uint length);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefLock(IntPtr afcConnection, long fileRef);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefUnlock(IntPtr afcConnection, long fileRef);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefTell(IntPtr afcConnection, long fileRef, ref long offset);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFlushData(IntPtr afcConnection, long fileRef);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefSeek(IntPtr afcConnection, long fileRef, long offset, uint whence);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCFileRefSetFileSize(IntPtr afcConnection, long fileRef, uint size);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCGetFileInfo(IntPtr afcConnection, IntPtr path, ref IntPtr buffer, ref uint length);

		/// <summary>
		/// Walks a key/value dictionary such as the one returned by AFCDeviceInfoOpen or
		/// AFCFileInfoOpen, one pair per call. AFCKeyValueClose frees the dictionary.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCKeyValueRead(IntPtr dictionary, ref IntPtr key, ref IntPtr value);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AFCKeyValueClose(IntPtr dictionary);

		/// <summary>
		/// The recovery-mode and DFU-mode functions take the device as a byte[]. The marshaler
		/// passes a pointer to the array's first element, so the array must hold the native device
		/// structure the callback supplied.
		/// </summary>
		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMRecoveryModeDeviceCopyAuthlnstallPreflightOptions(byte[] device, IntPtr restoreOptions, IntPtr options);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMRecoveryModeDeviceCopyIMEI(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMRecoveryModeDeviceCopySerialNumber(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceGetLocationID(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceGetProductID(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceGetProductType(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceGetProgress(byte[] device, IntPtr progress, IntPtr total);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceGetTypeID();

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceReboot(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeDeviceSetAutoBoot(byte[] device, byte autoBoot);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMRecoveryModeGetSoftwareBuildVersion();

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern long AMRecoveryModeDeviceGetECID(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMRestoreModeDeviceCopySerialNumber(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr AMDFUModeDeviceCopyAuthlnstallPreflightOptions(byte[] device, IntPtr restoreOptions, IntPtr options);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDFUModeDeviceGetLocationID(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDFUModeDeviceGetProductID(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDFUModeDeviceGetProductType(byte[] device);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDFUModeDeviceGetProgress(byte[] device, IntPtr progress, IntPtr total);

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int AMDFUModeDeviceGetTypeID();

		[DllImport("iTunesMobileDevice.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern long AMDFUModeDeviceGetECID(byte[] device);

		/// <summary>
		/// Winsock exports use the stdcall convention. That is why this group is declared StdCall
		/// while the mobile-device and AirTrafficHost imports use Cdecl.
		/// </summary>
		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern int closesocket(int socket);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern int send(int socket, ref uint buffer, int length, int flags);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern int send(int socket, IntPtr buffer, int length, int flags);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern int recv(int socket, ref uint buffer, int length, int flags);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern int recv(int socket, IntPtr buffer, int length, int flags);

		/// <summary>
		/// These convert between host and network byte order. For example, on a little-endian host
		/// htonl(1) returns 0x01000000.
		/// </summary>
		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern uint htonl(uint value);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern uint ntohl(uint value);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern ushort htons(ushort value);

		[DllImport("Ws2_32.dll", CallingConvention = CallingConvention.StdCall)]
		public static extern ushort ntohs(ushort value);

		/// <summary>
		/// Private three-argument overload. CreateHostConnection calls it with version 0. The
		/// public one-argument overload below takes only the library identifier.
		/// </summary>
		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern IntPtr ATHostConnectionCreateWithLibrary(IntPtr libraryId, IntPtr hostName, int version);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATHostConnectionCreateWithLibrary(IntPtr libraryId);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionSendPowerAssertion(IntPtr connection, IntPtr enable);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionSendHostInfo(IntPtr connection, IntPtr hostInfo);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATHostConnectionReadMessage(IntPtr connection);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionSendSyncRequest(IntPtr connection, IntPtr dataClasses, IntPtr dataClassAnchors, IntPtr hostInfo);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionSendMetadataSyncFinished(IntPtr connection, IntPtr syncTypes, IntPtr dataClassAnchors);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionGetCurrentSessionNumber(IntPtr connection);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionGetGrappaSessionId(IntPtr connection);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern int ATHostConnectionRetain(IntPtr connection);

		/// <summary>
		/// Private. SendFileError converts the managed strings before it calls this.
		/// </summary>
		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern int ATHostConnectionSendFileError(IntPtr connection, IntPtr assetId, IntPtr dataClass, int errorCode);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern int ATHostConnectionSendAssetCompleted(IntPtr connection, IntPtr assetId, IntPtr dataClass, IntPtr path);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATCFMessageGetName(IntPtr message);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATCFMessageGetPara(IntPtr message, IntPtr name);

		/// <summary>
		/// Private. Each 64-bit double arrives here as two 32-bit int arguments, low word first,
		/// and SendFileProgress performs that split.
		/// </summary>
		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern int ATHostConnectionSendFileProgress(IntPtr connection, IntPtr assetId, IntPtr dataClass, int progressLow, int progressHigh, int totalLow, int totalHigh);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATHostConnectionRelease(IntPtr connection);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern IntPtr ATHostConnectionInvalidate(IntPtr connection);

		/// <summary>
		/// Private. CreateMessage reaches it after converting the name and the parameter
		/// dictionary.
		/// </summary>
		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		private static extern IntPtr ATCFMessageCreate(int sessionNumber, IntPtr name, IntPtr parameters);

		[DllImport("AirTrafficHost.dll", CallingConvention = CallingConvention.Cdecl)]
		public static extern void ATProcessLinkSendMessage(IntPtr processLink, IntPtr message);

		public MobileDeviceNative()
		{
		}

		/// <summary>
		/// Reads the next directory entry name. It returns the raw AFCDirectoryRead status and sets
		/// entryName to the decoded name, or to null when the call fails or yields no entry
		/// pointer, so a caller loop can stop on a null name.
		/// </summary>
		public static int ReadDirectoryEntry(IntPtr afcConnection, IntPtr directory, ref string entryName)
		{
			IntPtr entry = IntPtr.Zero;
			int result = AFCDirectoryRead(afcConnection, directory, ref entry);
			// Both conditions are needed. A zero status with a null pointer must not be
			// dereferenced, so it takes the null branch.
			if (result == 0 && entry != IntPtr.Zero)
			{
				int i = 0;
				List<byte> listByte = new List<byte>();
				// Scans the native buffer byte by byte up to the NUL terminator. Each byte is read
				// twice, once for the test and once to store it. With bytes 0x61, 0x62, 0x00, the
				// loop runs twice and collects two bytes.
				while (ReadByteAt(entry, i) != 0)
				{
					listByte.Add(Marshal.ReadByte(entry, i));
					// A checked increment, so an unterminated buffer longer than int.MaxValue
					// throws OverflowException instead of wrapping to a negative offset.
					i = checked(i + 1);
				}
				// Decoding happens only after all bytes are collected, so multi-byte UTF-8
				// sequences are decoded whole. The bytes 0x61, 0x62 become "ab".
				entryName = ((Encoding)GetUtf8Encoding()).GetString((byte[])ToByteArray(listByte));
			}
			else
			{
				entryName = null;
			}
			return result;
		}

		/// <summary>
		/// Fetches one device value by domain and key and converts it to a managed object. If the
		/// native copy returns null, the result is string.Empty, so a missing value and a stored
		/// empty string look the same to callers.
		/// </summary>
		public static object CopyDeviceValue(IntPtr device, string domain, string key)
		{
			object value = null;
			IntPtr domainRef = quameVik.Device.CoreFoundation.StringToCFString(domain);
			IntPtr keyRef = quameVik.Device.CoreFoundation.StringToCFString(key);
			IntPtr valueRef = AMDeviceCopyValue(device, domainRef, keyRef);
			// The domain and key references were created here and the native call has already
			// returned, so they are released before the result is converted.
			if (domainRef != IntPtr.Zero)
			{
				quameVik.Device.CoreFoundation.CFRelease(domainRef);
			}
			if (IsNotEqual(keyRef, IntPtr.Zero))
			{
				quameVik.Device.CoreFoundation.CFRelease(keyRef);
			}
			if (valueRef != IntPtr.Zero)
			{
				// The value is converted before CFRelease, because the CF reference is no longer
				// usable after it is released. GetObjectValue gives a boxed value type its own
				// copy.
				value = RuntimeHelpers.GetObjectValue(quameVik.Device.CoreFoundation.ManagedTypeFromCFType(ref valueRef));
				quameVik.Device.CoreFoundation.CFRelease(valueRef);
			}
			else
			{
				value = string.Empty;
			}
			return value;
		}

		/// <summary>
		/// Writes one device value. It returns true only when AMDeviceSetValue reports 0, and it
		/// releases all three created references whatever the outcome.
		/// </summary>
		public static bool SetDeviceValue(IntPtr device, string domain, string key, object value)
		{
			bool result = true;
			IntPtr domainRef = quameVik.Device.CoreFoundation.StringToCFString(domain);
			IntPtr keyRef = quameVik.Device.CoreFoundation.StringToCFString(key);
			// The managed value can be any type that CFTypeFromManagedType accepts, and it becomes
			// a CF object that this method owns.
			IntPtr valueRef = quameVik.Device.CoreFoundation.CFTypeFromManagedType(RuntimeHelpers.GetObjectValue(value));
			if (AMDeviceSetValue(device, domainRef, keyRef, valueRef) != 0)
			{
				result = false;
			}
			if (IsNotEqual(domainRef, IntPtr.Zero))
			{
				quameVik.Device.CoreFoundation.CFRelease(domainRef);
			}
			if (keyRef != IntPtr.Zero)
			{
				quameVik.Device.CoreFoundation.CFRelease(keyRef);
			}
			if (valueRef != IntPtr.Zero)
			{
				quameVik.Device.CoreFoundation.CFRelease(valueRef);
			}
			return result;
		}

		/// <summary>
		/// Builds a wakeup operation from a token and an XML options value and schedules it on the
		/// main run loop. It returns the schedule status, or 0 when no operation was created, so
		/// the two cases share one return value.
		/// </summary>
		public static int ScheduleWakeupOperation(string token, object optionsXml)
		{
			int result = 0;
			IntPtr tokenRef = ToCFType(token);
			// Converts the managed options value to CF data. The next line parses that data as an
			// XML property list.
			IntPtr optionsData = quameVik.Device.CoreFoundation.CFTypeFromManagedType(RuntimeHelpers.GetObjectValue(optionsXml));
			IntPtr error = IntPtr.Zero;
			// The parse produces an immutable property list. Any parse error reference is written
			// into error.
			IntPtr options = quameVik.Device.CoreFoundation.CFPropertyListCreateFromXMLData(IntPtr.Zero, optionsData, quameVik.Device.CFPropertyListMutabilityOptions.kCFPropertyListImmutable, ref error);
			IntPtr operation = AMDeviceWakeupOperationCreateWithToken(IntPtr.Zero, tokenRef, options);
			if (operation != IntPtr.Zero)
			{
				// The run loop mode name is read from the resource string table. A string made
				// with CFStringMakeConstantString is not released, which is why it has no
				// CFRelease below.
				IntPtr runLoopMode = quameVik.Device.CoreFoundation.CFStringMakeConstantString(ResourceStrings.StringTable.fPWJxQAdM(426490));
				IntPtr runLoop = quameVik.Device.CoreFoundation.CFRunLoopGetMain();
				result = AMDeviceWakeupOperationSchedule(operation, runLoop, runLoopMode);
			}
			// Releases the parsed options, the source data and the token, in that order, after the
			// native call has used them.
			quameVik.Device.CoreFoundation.CFRelease(options);
			quameVik.Device.CoreFoundation.CFRelease(optionsData);
			quameVik.Device.CoreFoundation.CFRelease(tokenRef);
			return result;
		}

		/// <summary>
		/// Creates an AirTrafficHost connection for a library identifier and host name, passing
		/// version 0. The two CF strings are released before returning, but the connection is not,
		/// so it stays usable for the ATHostConnection calls that take it.
		/// </summary>
		public static IntPtr CreateHostConnection(string libraryId, string hostName)
		{
			IntPtr libraryIdRef = quameVik.Device.CoreFoundation.StringToCFString(libraryId);
			IntPtr hostNameRef = quameVik.Device.CoreFoundation.StringToCFString(hostName);
			IntPtr connection = ATHostConnectionCreateWithLibrary(libraryIdRef, hostNameRef, 0);
			quameVik.Device.CoreFoundation.CFRelease(hostNameRef);
			quameVik.Device.CoreFoundation.CFRelease(libraryIdRef);
			return connection;
		}

		/// <summary>
		/// Converts the asset id and data class, reports the error code, and releases both strings.
		/// The int status goes through IntPtr and back to int unchanged, so callers get the native
		/// status.
		/// </summary>
		public static int SendFileError(IntPtr connection, string assetId, string dataClass, int errorCode)
		{
			IntPtr assetIdRef = quameVik.Device.CoreFoundation.StringToCFString(assetId);
			IntPtr dataClassRef = ToCFString(dataClass);
			IntPtr result = (IntPtr)ATHostConnectionSendFileError(connection, assetIdRef, dataClassRef, errorCode);
			quameVik.Device.CoreFoundation.CFRelease(assetIdRef);
			quameVik.Device.CoreFoundation.CFRelease(dataClassRef);
			return ToInt32(result);
		}

		/// <summary>
		/// Unlike the identifiers, the path is converted with StringToUnicode and not
		/// StringToCFString. All three created references are released before the native int status
		/// is returned.
		/// </summary>
		public static int SendAssetCompleted(IntPtr connection, string assetId, string dataClass, string path)
		{
			IntPtr assetIdRef = quameVik.Device.CoreFoundation.StringToCFString(assetId);
			IntPtr dataClassRef = ToCFString(dataClass);
			IntPtr pathRef = ToCFUnicodeString(path);
			IntPtr result = (IntPtr)ATHostConnectionSendAssetCompleted(connection, assetIdRef, dataClassRef, pathRef);
			quameVik.Device.CoreFoundation.CFRelease(assetIdRef);
			quameVik.Device.CoreFoundation.CFRelease(dataClassRef);
			quameVik.Device.CoreFoundation.CFRelease(pathRef);
			return (int)result;
		}

		/// <summary>
		/// Reports transfer progress. Each double is split into two 32-bit halves taken from
		/// BitConverter's machine-order bytes, with bytes 0 to 3 as the low half and bytes 4 to 7
		/// as the high half.
		/// </summary>
		public static int SendFileProgress(IntPtr connection, string assetId, string dataClass, double progress, double total)
		{
			IntPtr assetIdRef = ToCFString(assetId);
			IntPtr dataClassRef = quameVik.Device.CoreFoundation.StringToCFString(dataClass);
			byte[] progressBytes = (byte[])DoubleToBytes(progress);
			byte[] totalBytes = BitConverter.GetBytes(total);
			// On a little-endian host, a progress of 1.0 (bits 0x3FF0000000000000) gives
			// progressLow 0 and progressHigh 0x3FF00000, which is 1072693248.
			int progressLow = BitConverter.ToInt32(progressBytes, 0);
			int progressHigh = BitConverter.ToInt32(progressBytes, 4);
			int totalLow = BitConverter.ToInt32(totalBytes, 0);
			int totalHigh = ReadInt32At(totalBytes, 4);
			IntPtr result = IntToIntPtr(ATHostConnectionSendFileProgress(connection, assetIdRef, dataClassRef, progressLow, progressHigh, totalLow, totalHigh));
			quameVik.Device.CoreFoundation.CFRelease(assetIdRef);
			quameVik.Device.CoreFoundation.CFRelease(dataClassRef);
			return (int)result;
		}

		/// <summary>
		/// Builds an AirTrafficHost message for a session from a name and a managed dictionary. The
		/// name and parameter references are released, and the created message is returned
		/// unreleased for the caller, for example to pass to ATProcessLinkSendMessage.
		/// </summary>
		public static IntPtr CreateMessage(int sessionNumber, string name, Dictionary<object, object> dictParams)
		{
			IntPtr nameRef = quameVik.Device.CoreFoundation.StringToCFString(name);
			IntPtr parameters = quameVik.Device.CoreFoundation.CFTypeFromManagedType(dictParams);

			IntPtr message = ATCFMessageCreate(sessionNumber, nameRef, parameters);
			quameVik.Device.CoreFoundation.CFRelease(nameRef);
			quameVik.Device.CoreFoundation.CFRelease(parameters);

			return message;
		}

		/// <summary>
		/// Reads one unmanaged byte at pointer plus offset. ReadDirectoryEntry uses it for its
		/// terminator test.
		/// </summary>
		internal static byte ReadByteAt(IntPtr pointer, int offset)
		{
			return Marshal.ReadByte(pointer, offset);
		}

		internal static object GetUtf8Encoding()
		{
			return Encoding.UTF8;
		}

		/// <summary>
		/// The argument must be a List&lt;byte&gt;. Any other type throws InvalidCastException.
		/// </summary>
		internal static object ToByteArray(object list)
		{
			return ((List<byte>)list).ToArray();
		}

		/// <summary>
		/// Compares two pointers by value. It is true for any non-null pointer compared with
		/// IntPtr.Zero.
		/// </summary>
		internal static bool IsNotEqual(IntPtr left, IntPtr right)
		{
			return left != right;
		}

		internal static IntPtr ToCFType(object value)
		{
			return quameVik.Device.CoreFoundation.CFTypeFromManagedType(value);
		}

		/// <summary>
		/// Casts to string before conversion, so a non-string argument throws InvalidCastException.
		/// </summary>
		internal static IntPtr ToCFString(object value)
		{
			return quameVik.Device.CoreFoundation.StringToCFString((string)value);
		}

		/// <summary>
		/// On a 64-bit process, the explicit IntPtr-to-int conversion throws OverflowException for
		/// values outside the int range. Values that started as an int, as in SendFileError, are
		/// always in range.
		/// </summary>
		internal static int ToInt32(IntPtr value)
		{
			return (int)value;
		}

		/// <summary>
		/// Used only for the asset path in SendAssetCompleted.
		/// </summary>
		internal static IntPtr ToCFUnicodeString(object value)
		{
			return quameVik.Device.CoreFoundation.StringToUnicode((string)value);
		}

		internal static object DoubleToBytes(double value)
		{
			return BitConverter.GetBytes(value);
		}

		/// <summary>
		/// Reads four bytes in machine order starting at offset, so the array must hold at least
		/// offset + 4 bytes. An 8-byte double array allows offsets 0 through 4.
		/// </summary>
		internal static int ReadInt32At(object bytes, int offset)
		{
			return BitConverter.ToInt32((byte[])bytes, offset);
		}

		/// <summary>
		/// Widens an int to IntPtr with sign extension, so -1 stays -1 and the later cast back to
		/// int returns the same value.
		/// </summary>
		internal static IntPtr IntToIntPtr(int value)
		{
			return (IntPtr)value;
		}
	}
}
