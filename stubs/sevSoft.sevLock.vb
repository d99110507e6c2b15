' Stand-in for the sevSoft.sevLock licence lock. It never grants: a key it makes is new on every
' call, so it never matches a key that a user enters, and its demo period is over.
Namespace sevSoft

    Public Class sevLock

        Public Enum sevLockUserMode
            sevLockUserModeLocal
            UM_ADMIN_WITH_USER_DATA
        End Enum

        Public Enum sevLockErrCode
            sevLockErrOK
            sevLockErrInvalidSystemTime
        End Enum

        Public Enum sevLockRemoveData
            sevLockRemoveDataUserRegistry
        End Enum

        Public Enum sevLockUserData
            sevLockUserDataUserName
            sevLockUserDataCompany
            sevLockUserDataAddress
            sevLockUserDataPostalCode
            sevLockUserDataCity
            sevLockUserDataOtherInfo
            sevLockUserDataLastCheckDate
            sevLockUserDataLicenseKey
            UD_NAME = sevLockUserDataUserName
            UD_COMPANY = sevLockUserDataCompany
            UD_ADDRESS = sevLockUserDataAddress
            UD_POSTALCODE = sevLockUserDataPostalCode
            UD_CITY = sevLockUserDataCity
            UD_USER1 = sevLockUserDataOtherInfo
            UD_USER2 = sevLockUserDataLastCheckDate
            UD_LICENSEKEY = sevLockUserDataLicenseKey
        End Enum

        Private ReadOnly data As New Dictionary(Of sevLockUserData, Object)

        Public Sub New(key As String)
        End Sub

        Public Property UserMode As sevLockUserMode
        Public Property AppId As String
        Public Property Expired As Boolean = True
        Public ReadOnly Property ErrCode As sevLockErrCode = sevLockErrCode.sevLockErrOK
        Public ReadOnly Property LastRunDate As Date = Date.Today

        ''' <summary>Days since the first run: always past the 30 days of the demo.</summary>
        Public ReadOnly Property DaysUsed As Integer = 31

        Public Property UserData(field As sevLockUserData) As Object
            Get
                Dim value As Object = Nothing
                data.TryGetValue(field, value)
                Return value
            End Get
            Set(value As Object)
                data(field) = value
            End Set
        End Property

        Public Function VolumeID(drive As String) As Integer
            Return Math.Abs(Environment.MachineName.GetHashCode())
        End Function

        Public Function CreateNewKey(appId As String) As String
            Return Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

        Public Sub ClearUserData()
            data.Clear()
        End Sub

        Public Sub SaveUserData()
        End Sub

        Public Sub ReadUserData()
        End Sub

        Public Sub RemoveData(what As sevLockRemoveData)
            data.Clear()
        End Sub
    End Class

End Namespace
