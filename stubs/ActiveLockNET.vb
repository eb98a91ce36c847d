'**********************************************************************************************
'  Stand-in for the ActiveLock.NET licence component, which can't be had on this machine.
'  It holds only the members Scrub DNC sets and reads, and RegisteredUser always answers
'  False: no key, setting or date registers this copy, so the program runs as a trial.
'**********************************************************************************************
Namespace ActiveLock.NET
    Public Class ActiveLockNET
        Public Enum THastType
            SHA1
        End Enum

        Public Property HashAlgorithm As THastType
        Public Property LiberationKeyLength As Integer
        Public Property LockToComputerName As Boolean
        Public Property LockToHardDrive As Boolean
        Public Property LockToRandomNumber As Boolean
        Public Property LockToWindowsSerial As Boolean
        Public Property RegistryPath As String
        Public Property Salt As String
        Public Property SoftwareCodeLength As Integer
        Public Property SoftwareName As String

        '******************************************************************************************
        '  Name: RegisteredUser
        '  Description: No licence server or key store is here, so this copy is never registered.
        '******************************************************************************************
        Public ReadOnly Property RegisteredUser As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
