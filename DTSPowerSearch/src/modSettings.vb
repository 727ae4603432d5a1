Option Strict On
Option Explicit On 
Imports System.Text.RegularExpressions


''' <summary>
''' Persists user options and counters through the Visual Basic settings functions, and keeps the
''' derived regex flags in step with them.
''' </summary>
Module modSettings

    ''' <summary>
    ''' Flags used for regex matching. The field holds 0 (no options) until ComputeRegexOptions
    ''' first runs, and only ComputeRegexOptions changes it after that.
    ''' </summary>
    Public RegexOptions As RegexOptions
    ''' <summary>
    ''' GetSetting and SaveSetting keep values in the per-user registry area for Visual Basic
    ''' programs, under this application and section name. Changing either string leaves every
    ''' stored setting unreachable.
    ''' </summary>
    Public Const AppName As String = "__dps"
    Public Const SectionName As String = "1"

    ''' <summary>
    ''' Each member's numeric value is its registry key name, because CStr of an enum gives the
    ''' number: CaseSensitive is '1' and PasswordOption is '32'. Inserting or reordering members
    ''' shifts the keys and orphans stored values, so new members belong at the end.
    ''' </summary>
    Public Enum SettingsField
        CaseSensitive = 1
        MaxSearchResults
        REGISTERED
        RegistrationCode
        Name
        OrganizationName
        EmailAddress
        LastUsageReported
        LicenseAgreed
        InstallationDate
        LatestUsage
        ScanForServers
        Compiled
        CultureInvariant
        EcmaScript
        ExplicitCapture
        IgnorePatternWhitespace
        Multiline
        RightToLeft
        SingleLine
        NbrServers
        NbrDtsPackages
        NbrObjects
        NbrProperties
        NbrMatches
        NbrReports
        NbrRegistrationAttempts
        NbrPackagesExported
        NbrPackagesImported
        Servers
        Passwords
        PasswordOption
    End Enum

    ''' <summary>
    ''' Booleans are stored as the text CStr gives, such as 'True' or 'False'.
    ''' </summary>
    Private Sub SaveBoolOption(ByRef key As SettingsField, ByRef setting As Boolean)

        SaveOption(key, CStr(setting))

    End Sub

    ''' <summary>
    ''' Reads a Boolean, or defaultValue when the key has never been written.
    ''' </summary>
    Private Function GetBoolOption(ByRef key As SettingsField, _
                          Optional ByVal defaultValue As Boolean = False) As Boolean

        ' The default is passed as text and converted back, so a missing key yields defaultValue.
        ' Stored text that CBool cannot parse throws InvalidCastException.
        GetBoolOption = CBool(GetSetting(AppName, SectionName, CStr(key), _
                          CStr(defaultValue)))

    End Function

    Private Sub SaveIntOption(ByRef key As SettingsField, ByRef setting As Integer)

        SaveOption(key, CStr(setting))

    End Sub

    ''' <summary>
    ''' Reads an Integer counter, or defaultValue (0) when the key is missing.
    ''' </summary>
    Private Function GetIntOption(ByRef key As SettingsField, _
                          Optional ByVal defaultValue As Integer = 0) As Integer

        ' CInt parses the stored text. A value outside the Integer range, or non-numeric text,
        ' throws instead of falling back to the default.
        GetIntOption = CInt(GetSetting(AppName, SectionName, CStr(key), _
                          CStr(defaultValue)))

    End Function

    ''' <summary>
    ''' Same scheme as GetIntOption with the wider Long range. Within this module, only
    ''' MaxSearchResults uses it.
    ''' </summary>
    Private Function GetLongOption(ByRef key As SettingsField, _
                          Optional ByVal defaultValue As Long = 0) As Long

        GetLongOption = CLng(GetSetting(AppName, SectionName, CStr(key), _
                          CStr(defaultValue)))

    End Function

    Private Sub SaveLongOption(ByRef key As SettingsField, ByRef setting As Long)

        SaveOption(key, CStr(setting))

    End Sub

    ''' <summary>
    ''' Dates are stored as text in the current culture's format and read back with CDate. The round
    ''' trip therefore depends on the regional settings in effect when the value is saved and when
    ''' it is read.
    ''' </summary>
    Private Sub SaveDateOption(ByRef key As SettingsField, ByRef setting As Date)

        SaveOption(key, CStr(setting))

    End Sub

    Private Function GetDateOption(ByRef key As SettingsField) As Date

        ' A missing key defaults to the current time, so an unset date reads as the moment of the
        ' call and changes on every read.
        GetDateOption = CDate(GetSetting(AppName, SectionName, CStr(key), _
                            CStr(Now)))

    End Function

    ''' <summary>
    ''' Every Save*Option helper ends here, with the key converted to its enum number.
    ''' </summary>
    Private Sub SaveOption(ByVal key As SettingsField, _
                           ByVal setting As String)

        SaveSetting(AppName, SectionName, CStr(key), setting)

    End Sub

    Private Function GetOption(ByVal key As SettingsField) As String

        ' A missing key reads as an empty string.
        GetOption = GetSetting(AppName, SectionName, CStr(key), "")

    End Function

#Region "Options"

    '*****************************************************
    ' ScanForServers
    '*****************************************************
    Public Property ScanForServers() As Boolean
        Get
            ' Defaults to True, so server scanning stays on until it is turned off.
            Return GetBoolOption(SettingsField.ScanForServers, True)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.ScanForServers, Setting)
        End Set
    End Property

    '*****************************************************
    ' CaseSensitive
    '*****************************************************
    Public Property CaseSensitive() As Boolean
        Get
            ' False when never set, so matching starts out case-insensitive once
            ' ComputeRegexOptions has run.
            Return GetBoolOption(SettingsField.CaseSensitive)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.CaseSensitive, Setting)
            ' Recomputes the cached flags after saving, because IgnoreCase is derived from this
            ' setting.
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' LicenseAgreed
    '*****************************************************
    Public Property LicenseAgreed() As Boolean
        Get
            ' False until explicitly saved as True.
            Return GetBoolOption(SettingsField.LicenseAgreed)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.LicenseAgreed, Setting)
        End Set
    End Property

    '*****************************************************
    ' Registered
    '*****************************************************
    Public Property Registered() As Boolean
        Get
            ' Read from the registry on every access; DetermineIfTrialVersion caches it in
            ' IsTrialVersion.
            Return GetBoolOption(SettingsField.REGISTERED)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.REGISTERED, Setting)
        End Set
    End Property

    '*****************************************************
    ' Registration Code
    '*****************************************************
    Public Property RegistrationCode() As String
        Get
            ' Stored as entered, without the SimpleCrypt transform applied to Servers and
            ' Passwords.
            Return GetOption(SettingsField.RegistrationCode)
        End Get
        Set(ByVal Setting As String)
            SaveOption(SettingsField.RegistrationCode, Setting)
        End Set
    End Property

    '*****************************************************
    ' User's Name
    '*****************************************************
    Public Property Name() As String
        Get
            Return GetOption(SettingsField.Name)
        End Get
        Set(ByVal Setting As String)
            SaveOption(SettingsField.Name, Setting)
        End Set
    End Property

    '*****************************************************
    ' User's organization name
    '*****************************************************
    Public Property OrganizationName() As String
        Get
            Return GetOption(SettingsField.OrganizationName)
        End Get
        Set(ByVal Setting As String)
            SaveOption(SettingsField.OrganizationName, Setting)
        End Set
    End Property

    '*****************************************************
    ' User's email address
    '*****************************************************
    Public Property EmailAddress() As String
        Get
            Return GetOption(SettingsField.EmailAddress)
        End Get
        Set(ByVal Setting As String)
            SaveOption(SettingsField.EmailAddress, Setting)
        End Set
    End Property

    '*****************************************************
    ' Date of installation
    '*****************************************************
    Public Property InstallationDate() As Date
        Get
            ' When unset, this reads as the current moment (see GetDateOption), not as a fixed
            ' past date.
            Return GetDateOption(SettingsField.InstallationDate)
        End Get
        Set(ByVal Setting As Date)
            SaveDateOption(SettingsField.InstallationDate, Setting)
        End Set
    End Property

    '*****************************************************
    ' Date of latest usage
    '*****************************************************
    Public Property LatestUsage() As Date
        Get
            ' Shares the same default-to-now behaviour when the key is missing.
            Return GetDateOption(SettingsField.LatestUsage)
        End Get
        Set(ByVal Setting As Date)
            SaveDateOption(SettingsField.LatestUsage, Setting)
        End Set
    End Property

    '*****************************************************
    ' Date usage was last reported
    '*****************************************************
    Public Property LastUsageReported() As Date
        Get
            Return GetDateOption(SettingsField.LastUsageReported)
        End Get
        Set(ByVal Setting As Date)
            SaveDateOption(SettingsField.LastUsageReported, Setting)
        End Set
    End Property

#Region "Regex Options"

    '*****************************************************
    ' Compiled
    '*****************************************************
    Public Property Compiled() As Boolean
        Get
            ' Each regex flag setter saves first and then recomputes, so ComputeRegexOptions reads
            ' the new value back from the registry.
            Return GetBoolOption(SettingsField.Compiled)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.Compiled, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' CultureInvariant
    '*****************************************************
    Public Property CultureInvariant() As Boolean
        Get
            Return GetBoolOption(SettingsField.CultureInvariant)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.CultureInvariant, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' EcmaScript
    '*****************************************************
    Public Property EcmaScript() As Boolean
        Get
            Return GetBoolOption(SettingsField.EcmaScript)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.EcmaScript, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' ExplicitCapture
    '*****************************************************
    Public Property ExplicitCapture() As Boolean
        Get
            Return GetBoolOption(SettingsField.ExplicitCapture)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.ExplicitCapture, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' IgnorePatternWhitespace
    '*****************************************************
    Public Property IgnorePatternWhitespace() As Boolean
        Get
            Return GetBoolOption(SettingsField.IgnorePatternWhitespace)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.IgnorePatternWhitespace, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' Multiline
    '*****************************************************
    Public Property Multiline() As Boolean
        Get
            Return GetBoolOption(SettingsField.Multiline)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.Multiline, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' RightToLeft
    '*****************************************************
    Public Property RightToLeft() As Boolean
        Get
            ' Maps to RegexOptions.RightToLeft, which makes matches scan from the end of the
            ' input.
            Return GetBoolOption(SettingsField.RightToLeft)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.RightToLeft, Setting)
            ComputeRegexOptions()
        End Set
    End Property

    '*****************************************************
    ' SingleLine
    '*****************************************************
    Public Property SingleLine() As Boolean
        Get
            Return GetBoolOption(SettingsField.SingleLine)
        End Get
        Set(ByVal Setting As Boolean)
            SaveBoolOption(SettingsField.SingleLine, Setting)
            ComputeRegexOptions()
        End Set
    End Property

#End Region

    '*****************************************************
    ' NbrServers
    '*****************************************************
    Public Property NbrServers() As Long
        Get
            ' The Nbr* counters are declared Long but stored through the Integer helpers. Setting
            ' a value above 2,147,483,647 makes CInt throw OverflowException, and the get side has
            ' the same Integer limit.
            Return GetIntOption(SettingsField.NbrServers)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrServers, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrDtsPackages
    '*****************************************************
    Public Property NbrDtsPackages() As Long
        Get
            Return GetIntOption(SettingsField.NbrDtsPackages)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrDtsPackages, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrObjects
    '*****************************************************
    Public Property NbrObjects() As Long
        Get
            Return GetIntOption(SettingsField.NbrObjects)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrObjects, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrProperties
    '*****************************************************
    Public Property NbrProperties() As Long
        Get
            Return GetIntOption(SettingsField.NbrProperties)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrProperties, CInt(Setting))
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other counters this one is declared Integer, so no narrowing happens on the way
    ''' in or out.
    ''' </summary>
    Public Property NbrMatches() As Integer
        Get
            Return GetIntOption(SettingsField.NbrMatches)
        End Get
        Set(ByVal Setting As Integer)
            SaveIntOption(SettingsField.NbrMatches, Setting)
        End Set
    End Property

    Public Property NbrReports() As Long
        Get
            Return GetIntOption(SettingsField.NbrReports)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrReports, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrRegistrationAttempts
    '*****************************************************
    Public Property NbrRegistrationAttempts() As Long
        Get
            Return GetIntOption(SettingsField.NbrRegistrationAttempts)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrRegistrationAttempts, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrPackagesExported
    '*****************************************************
    Public Property NbrPackagesExported() As Long
        Get
            Return GetIntOption(SettingsField.NbrPackagesExported)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrPackagesExported, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' NbrPackagesImported
    '*****************************************************
    Public Property NbrPackagesImported() As Long
        Get
            Return GetIntOption(SettingsField.NbrPackagesImported)
        End Get
        Set(ByVal Setting As Long)
            SaveIntOption(SettingsField.NbrPackagesImported, CInt(Setting))
        End Set
    End Property

    '*****************************************************
    ' MaxSearchResults
    '*****************************************************
    Public Property MaxSearchResults() As Long
        Get
            ' Defaults to 1000 when never set. This is the only option stored through the Long
            ' helpers, so it is not bound by the Integer limit.
            Return GetLongOption(SettingsField.MaxSearchResults, 1000)
        End Get
        Set(ByVal Setting As Long)
            SaveLongOption(SettingsField.MaxSearchResults, Setting)
        End Set
    End Property

    '*****************************************************
    ' Servers
    '*****************************************************
    Public Property Servers() As String
        Get
            Dim s As String = GetOption(SettingsField.Servers)
            ' The stored value passes through SimpleCrypt, and applying it again on read restores
            ' the characters: a stored code 193 reads back as 'A'.
            s = modMain.SimpleCrypt(s)
            Return s
        End Get
        Set(ByVal Setting As String)
            Dim s As String = modMain.SimpleCrypt(Setting)
            SaveOption(SettingsField.Servers, s)
        End Set
    End Property

    '*****************************************************
    ' Passwords
    '*****************************************************
    Public Property Passwords() As String
        Get
            ' Holds the saved package passwords joined by CR-LF. LoadDtsPackage appends to this
            ' setting and splits it into PackagePasswords.
            Dim s As String = GetOption(SettingsField.Passwords)
            s = modMain.SimpleCrypt(s)
            Return s
        End Get
        Set(ByVal Setting As String)
            Dim s As String = modMain.SimpleCrypt(Setting)
            SaveOption(SettingsField.Passwords, s)
        End Set
    End Property

    '*****************************************************
    ' Password Option
    '*****************************************************
    Public Property PasswordOption() As String
        Get
            ' Calls GetSetting directly so that the default is 'Skip package', which
            ' LoadDtsPackage's 'SKIP*' test matches. GetOption would default to an empty string,
            ' which does not match, and so would turn prompting on.
            Return GetSetting(AppName, SectionName, CStr(SettingsField.PasswordOption), "Skip package")
        End Get
        Set(ByVal Setting As String)
            SaveOption(SettingsField.PasswordOption, Setting)
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Rebuilds the cached flags from the stored settings. The setters here call it after a change,
    ''' but nothing in this module calls it on load, so saved preferences take effect only once it
    ''' has run.
    ''' </summary>
    Public Sub ComputeRegexOptions()
        RegexOptions = CType(0, RegexOptions)
        ' Each setting contributes its flag bit or 0, and the bits are OR'd together; IgnoreCase
        ' is added when CaseSensitive is False. With CaseSensitive False and Multiline True, the
        ' result is IgnoreCase (1) Or Multiline (2) = 3. Each property read hits the registry, so
        ' this makes nine reads.
        RegexOptions = CType(CInt(IIf(CaseSensitive, 0, RegexOptions.IgnoreCase)) Or _
                             CInt(IIf(Compiled, RegexOptions.Compiled, 0)) Or _
                             CInt(IIf(CultureInvariant, RegexOptions.CultureInvariant, 0)) Or _
                             CInt(IIf(EcmaScript, RegexOptions.ECMAScript, 0)) Or _
                             CInt(IIf(ExplicitCapture, RegexOptions.ExplicitCapture, 0)) Or _
                             CInt(IIf(IgnorePatternWhitespace, RegexOptions.IgnorePatternWhitespace, 0)) Or _
                             CInt(IIf(Multiline, RegexOptions.Multiline, 0)) Or _
                             CInt(IIf(RightToLeft, RegexOptions.RightToLeft, 0)) Or _
                             CInt(IIf(SingleLine, RegexOptions.Singleline, 0)), RegexOptions)

    End Sub

End Module
