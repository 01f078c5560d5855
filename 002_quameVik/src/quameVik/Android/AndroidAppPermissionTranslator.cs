using System.Collections.Generic;

// ApkInfoForm.Install.cs imports the namespace Android beside quameVik.Android, and this is the one
// type of it that the file calls.
namespace Android
{
    /// <summary>
    /// Tells the user, in the window's language, what a permission that an Android package asks for
    /// lets the app do. Permissions not in the table have no description ("").
    /// </summary>
    public static class AndroidAppPermissionTranslator
    {
        private static readonly Dictionary<string, string> descriptions = new Dictionary<string, string>
        {
            { "android.permission.INTERNET", "访问网络" },
            { "android.permission.ACCESS_NETWORK_STATE", "查看网络连接状态" },
            { "android.permission.CHANGE_NETWORK_STATE", "更改网络连接" },
            { "android.permission.ACCESS_WIFI_STATE", "查看 WLAN 连接状态" },
            { "android.permission.CHANGE_WIFI_STATE", "连接或断开 WLAN" },
            { "android.permission.CHANGE_WIFI_MULTICAST_STATE", "接收 WLAN 多播数据" },
            { "android.permission.BLUETOOTH", "与蓝牙设备配对" },
            { "android.permission.BLUETOOTH_ADMIN", "更改蓝牙设置" },
            { "android.permission.NFC", "使用近场通信（NFC）" },
            { "android.permission.READ_PHONE_STATE", "读取手机状态和身份" },
            { "android.permission.READ_PHONE_NUMBERS", "读取本机号码" },
            { "android.permission.CALL_PHONE", "直接拨打电话（可能产生费用）" },
            { "android.permission.PROCESS_OUTGOING_CALLS", "查看并更改拨出的电话" },
            { "android.permission.READ_CALL_LOG", "读取通话记录" },
            { "android.permission.WRITE_CALL_LOG", "修改通话记录" },
            { "android.permission.READ_CONTACTS", "读取联系人" },
            { "android.permission.WRITE_CONTACTS", "修改联系人" },
            { "android.permission.GET_ACCOUNTS", "查找设备上的帐户" },
            { "android.permission.READ_SMS", "读取短信" },
            { "android.permission.SEND_SMS", "发送短信（可能产生费用）" },
            { "android.permission.RECEIVE_SMS", "接收短信" },
            { "android.permission.RECEIVE_MMS", "接收彩信" },
            { "android.permission.READ_CALENDAR", "读取日历活动" },
            { "android.permission.WRITE_CALENDAR", "添加或修改日历活动" },
            { "android.permission.CAMERA", "拍摄照片和视频" },
            { "android.permission.RECORD_AUDIO", "录音" },
            { "android.permission.MODIFY_AUDIO_SETTINGS", "更改音频设置" },
            { "android.permission.ACCESS_FINE_LOCATION", "获取精确位置（GPS 和网络定位）" },
            { "android.permission.ACCESS_COARSE_LOCATION", "获取大致位置（网络定位）" },
            { "android.permission.BODY_SENSORS", "使用身体传感器（如心率监测器）" },
            { "android.permission.USE_FINGERPRINT", "使用指纹硬件" },
            { "android.permission.READ_EXTERNAL_STORAGE", "读取 SD 卡中的内容" },
            { "android.permission.WRITE_EXTERNAL_STORAGE", "修改或删除 SD 卡中的内容" },
            { "android.permission.MOUNT_UNMOUNT_FILESYSTEMS", "装载和卸载文件系统" },
            { "android.permission.VIBRATE", "控制振动" },
            { "android.permission.FLASHLIGHT", "控制闪光灯" },
            { "android.permission.WAKE_LOCK", "防止手机休眠" },
            { "android.permission.DISABLE_KEYGUARD", "停用屏幕锁定" },
            { "android.permission.RECEIVE_BOOT_COMPLETED", "开机时自动启动" },
            { "android.permission.FOREGROUND_SERVICE", "运行前台服务" },
            { "android.permission.SYSTEM_ALERT_WINDOW", "在其他应用之上显示内容" },
            { "android.permission.WRITE_SETTINGS", "修改系统设置" },
            { "android.permission.SET_WALLPAPER", "设置壁纸" },
            { "android.permission.EXPAND_STATUS_BAR", "展开或收起状态栏" },
            { "android.permission.GET_TASKS", "检索正在运行的应用" },
            { "android.permission.KILL_BACKGROUND_PROCESSES", "关闭其他应用" },
            { "android.permission.READ_LOGS", "读取系统日志" },
            { "android.permission.REQUEST_INSTALL_PACKAGES", "请求安装应用" },
            { "com.android.launcher.permission.INSTALL_SHORTCUT", "创建桌面快捷方式" },
        };

        public static string PermissonDesp(string permission)
        {
            string description;
            return permission != null && descriptions.TryGetValue(permission, out description) ? description : string.Empty;
        }
    }
}
