' Holds flags, counts and dates as auto-implemented properties, with IsAbroad, Loaded and
' Registered starting True.
Namespace quameVik
Public Class ChargeObject
    Private m_PayVersion As PayVersions
    Private m_IsAbroad As Boolean
    Private m_Loaded As Boolean
    Private m_Registered As Boolean
    Private m_CanExportMedias As Integer
    Private m_CanExportPhotos As Integer
    Private m_CanExportContacts As Integer
    Private m_CanExportSMS As Integer
    Private m_EndTime As Date
    Private m_Today As Date

    Public Property PayVersion() As PayVersions
    Public Property IsAbroad() As Boolean = True
    Public Property Loaded() As Boolean = True
    Public Property Registered() As Boolean = True

    ''' <summary>
    ''' These counts start at 0 and have no range check, so negative values are stored as given.
    ''' </summary>
    Public Property CanExportMedias() As Integer
    Public Property CanExportPhotos() As Integer
    Public Property CanExportContacts() As Integer
    Public Property CanExportSMS() As Integer


    Public Property EndTime As Date
    Public Property Today As Date

    ''' <summary>
    ''' Overdue reads neither EndTime nor Today and returns True every time.
    ''' </summary>
    Public ReadOnly Property Overdue As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
