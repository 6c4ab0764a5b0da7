''' <summary>
''' Holds the shared license state that callers fill before showing LicenseDialog and read
''' afterwards: product details, license state, registry root, two native SetSeed entry points, and
''' the exit flags.
''' </summary>
Module LicenseGlobal
    Public sProductName As String
    Public sProductVer As Integer
    Public sProductCode As String
    Public sRequestCode As String
    Public sExpiredDate As String
    Public stLicense As LicenseInfo.LicenseState


    Public Declare Sub SetSeedEncrypt Lib "SeedV2.dll" (ByRef pbData As Byte, ByRef pbUserKey As Byte)
    Public Declare Sub SetSeedDecrypt Lib "SeedV2.dll" (ByRef pbData As Byte, ByRef pbUserKey As Byte)

    Public Const sKeyRoot As String = "SYVODEX\LicenseManager"

    Public bUserExit As Boolean
    Public bRegBtnClicked As Boolean
End Module
