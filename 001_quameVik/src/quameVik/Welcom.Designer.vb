Namespace quameVik

    Public Enum QuestionConnecting
        UnknownQuestions
        Showing3Questions
        Showing2Questions
        ShowingUsbDebugImage
    End Enum
    Public Enum WelcomState
        DriverStartInstall
        DriverInstalling
        DriverInstallSuccess
        DriverInstallFail
        DriverInstallCancel
        DriverDownloading
        DriverDownloadSuccess
        DriverDownloadFail
        DirverDownloadCancel
        DeamonInstalling
        DeamonInstallFail
        DeamonConnecting
        DeamonConnected
        DeamonChecking
        DeamonConnectFail
        NoDevice
    End Enum
End Namespace
