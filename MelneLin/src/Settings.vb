' Holds an in-memory copy of the user's stored settings: the constructor reads them from
' My.Settings, the properties read and change only that copy, and nothing is persisted until one
' of the save methods runs. SaveSettings writes the name, company, email and Key fields;
' SaveOldKey and SaveDelay each write one encoded value. Each save method calls My.Settings.Save
' right away.
Imports Microsoft.Win32
Imports MelneLin.modMain
Public Class Settings

#Region "Variables"

    Private varFirstName As String
    Private varLastName As String
    Private varCoName As String
    Private varEmail As String
    Private varKey As String
    Private varDelay As String
    Private varOldKey As String

#End Region

    ''' <summary>
    ''' Loads all seven values at construction, so later changes to My.Settings are not seen by an
    ''' existing instance.
    ''' </summary>
    Public Sub New()
        varFirstName = My.Settings.UserFirstName
        varLastName = My.Settings.UserLastName
        varCoName = My.Settings.UserCoName
        varEmail = My.Settings.EmailAdress
        varKey = My.Settings.Key
        varDelay = My.Settings.Delay
        varOldKey = My.Settings.OldKey
    End Sub

#Region "Properties"

    Public Property FirstName() As String
        Get
            FirstName = varFirstName
        End Get
        Set(ByVal Value As String)
            varFirstName = Value
        End Set
    End Property

    Public Property LastName() As String
        Get
            LastName = varLastName
        End Get
        Set(ByVal Value As String)
            varLastName = Value

        End Set
    End Property

    Public Property CoName() As String
        Get
            CoName = varCoName
        End Get
        Set(ByVal Value As String)
            varCoName = Value

        End Set
    End Property

    Public Property Email() As String
        Get
            Email = varEmail
        End Get
        Set(ByVal Value As String)
            varEmail = Value

        End Set
    End Property

    Public Property Key() As String
        Get
            Key = varKey
        End Get
        Set(ByVal Value As String)
            varKey = Value

        End Set
    End Property

    Public Property Delay() As String
        Get
            Delay = varDelay
        End Get
        Set(ByVal Value As String)
            varDelay = Value

        End Set
    End Property

    Public Property OldKey() As String
        Get
            OldKey = varOldKey
        End Get
        Set(ByVal Value As String)
            varOldKey = Value

        End Set
    End Property

#End Region

#Region "Functions"


    ''' <summary>
    ''' Writes back five fields and saves; Delay and OldKey are left as they are.
    ''' </summary>
    Public Sub SaveSettings()
        My.Settings.UserFirstName = varFirstName
        My.Settings.UserLastName = varLastName
        My.Settings.UserCoName = varCoName
        My.Settings.EmailAdress = varEmail
        ' In Visual Basic, Nothing compares equal to vbNullString, so a Nothing key is stored as
        ' an empty string.
        My.Settings.Key = IIf(varKey = vbNullString, "", varKey)
        My.Settings.Save()
    End Sub

    Public Sub SaveOldKey()
        ' Stores the current Key, not varOldKey, passed through StrFuncs.Base32Enc; IIf evaluates
        ' both branches, so the encoding call runs even when Key is empty.
        My.Settings.OldKey = IIf(varKey = vbNullString, "", StrFuncs.Base32Enc(varKey))
        My.Settings.Save()
    End Sub

    Public Sub SaveDelay()
        My.Settings.Delay = IIf(varKey = vbNullString, "", StrFuncs.Base32Enc(varDelay))
        My.Settings.Save()
    End Sub

#End Region

End Class
