Namespace SMDRAppSvc
    ''' <summary>
    ''' Id delle voci scritte nel registro eventi "Lansavo". Gli id 10, 1005, 4000, 4100, 4101 e
    ''' 8100 sono già usati come letterali (creazione registro e Logger).
    ''' </summary>
    Public Enum EvLogId
        InitPhaseStarted = 1000
        Started = 1001
        StoppedByUser = 1002
        StoppedByTimeout = 1003
        ConfigFileNotFound = 1004
        UnhandledException = 1006
        LicenseNotValid = 2000
        TrialLicenseFound = 2001
        CriticalPBXConStatus = 3000
        ModhotelConfigWriteError = 5000
        DBPurgeError = 6000
        LogPurgeError = 6001
    End Enum
End Namespace
