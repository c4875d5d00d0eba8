' Holds the userAccountControl settings of an account as one Boolean per flag, with no conversion
' logic of its own. None of its properties carries an ADAttribute tag, so code has to fill it; no
' directory attribute maps onto it. Option Strict On rejects implicit narrowing conversions in
' this file.
Option Strict On
Imports SysAdmin.ActiveDirectory

Public Class UserAccountControl
    Public Property Script As Boolean
    Public Property AccountDisable As Boolean
    Public Property HomeDirRequired As Boolean
    Public Property Lockout As Boolean
    Public Property PasswordNotRequired As Boolean
    Public Property PasswdCantChange As Boolean
    Public Property EncryptedTextPwdAllowed As Boolean
    Public Property TempDuplicateAccount As Boolean
    Public Property NormalAccount As Boolean
    Public Property InterDomainTrustAccount As Boolean
    Public Property WorkstationTrustAccount As Boolean
    Public Property ServerTrustAccount As Boolean
    Public Property DontExpirePassword As Boolean
    Public Property MnsLogonAccount As Boolean
    Public Property SmartCardRequired As Boolean
    Public Property TrustedForDelegation As Boolean
    Public Property NotDelegated As Boolean
    Public Property UseDesKeyOnly As Boolean
    Public Property DontReqPreAuth As Boolean
    Public Property PasswordExpired As Boolean
    Public Property TrustedToAuthForDelegation As Boolean

    ''' <summary>
    ''' The four Reserved properties sit alongside the named flags and, like every other property
    ''' here, default to False.
    ''' </summary>
    Public Property Reserved4 As Boolean
    Public Property Reserved1024 As Boolean
    Public Property Reserved16384 As Boolean
    Public Property Reserved32768 As Boolean
End Class
