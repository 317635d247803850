' Stand-in for the licence library dn_crypt (not served here). It stands in for a licence server, so it
' always refuses: no licence is ever Valid or Trial, every activation key is refused and no date is valid.

Public Enum LicenseFlags
    Standard
    Activation
End Enum

Public Enum LicenseStatus
    Invalid
    Valid
    Trial
    GracePeriod
End Enum

Public Enum CheckMode
    Expiration
End Enum

''' <summary>
''' The activation key is wrong.
''' </summary>
Public Class LicenseKeyException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>
''' The activation key belongs to another installation.
''' </summary>
Public Class LicenseInstanceException
    Inherits Exception
End Class

''' <summary>
''' The activation key is corrupted.
''' </summary>
Public Class ThirdDescriptor
    Inherits Exception
End Class

''' <summary>
''' The local licence store is corrupted.
''' </summary>
Public Class LicenseStoreException
    Inherits Exception
End Class

Public Class LicenseClient
    Private ReadOnly _product As String

    Public Sub New(ByVal product As String, ByVal keyFilePath As String)
        _product = product
    End Sub

    Public Sub Activate(ByVal key As String, ByVal flags As LicenseFlags)
        Throw New LicenseKeyException("Activation refused for " & _product)
    End Sub

    Public Sub SetLicenseText(ByVal text As String)
    End Sub

    Public Sub Synchronize(ByVal force As Boolean)
    End Sub

    Public Sub ApplyFlags(ByVal flags As LicenseFlags, ByVal options As Object)
    End Sub

    Public Function GetFlagValue(ByVal flags As LicenseFlags) As UInteger
        Return 0UI
    End Function

    Public Function CheckLicense(ByVal graceDays As UInteger, ByVal warningDays As UInteger, ByVal online As Boolean, ByVal silent As Boolean) As LicenseStatus
        Return LicenseStatus.Invalid
    End Function

    Public Function GetStatus() As LicenseStatus
        Return LicenseStatus.Invalid
    End Function

    Public Function GetProperty(ByVal name As String) As String
        Return String.Empty
    End Function

    Public Function ValidateDate(ByVal dateText As String, ByVal mode As CheckMode) As Boolean
        Return False
    End Function
End Class
