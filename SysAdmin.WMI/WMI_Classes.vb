' Turns numeric classification codes into readable labels through two classes of shared lookup
' functions, one for operating-system codes and one for memory-module codes. Each function takes
' an Integer, runs it through a Select Case of exact matches and returns the label of the matching
' case. No state is kept and no function calls another, so they can be called in any order. What
' an unmatched code yields differs by function: FormFactor and MemoryType fall back to "Unknown",
' while the other four return an empty string.
Imports System.Management

#Region "Win32_OperatingSystem"
''' <summary>
''' Groups four shared decoders for operating-system codes; the class declares no instance members,
''' so callers use it as Win32_OperatingSystem.OSType(code) without creating an object.
''' </summary>
Public Class Win32_OperatingSystem
    ''' <summary>
    ''' Covers the contiguous range 0 through 25; any other value, whether negative or 26 and above,
    ''' matches no case and the initial empty string is returned, so 8 gives "Datacenter Server
    ''' Edition" while 26 gives an empty string.
    ''' </summary>
    Public Shared Function OperatingSystemSKU(Value As Integer) As String
        ' Starting from an empty string rather than Nothing means an unmatched code still yields a
        ' String that callers can concatenate or display without a null check.
        Dim ReturnValue As String = ""
        Select Case Value
            ' Zero has its own label here, so 0 and an out-of-range code give different results:
            ' "Undefined" versus an empty string.
            Case 0
                ReturnValue = "Undefined"
            Case 1
                ReturnValue = "Ultimate Edition"
            Case 2
                ReturnValue = "Home Basic Edition"
            Case 3
                ReturnValue = "Home Premium Edition"
            Case 4
                ReturnValue = "Enterprise Edition"
            Case 5
                ReturnValue = "Home Basic N Edition"
            Case 6
                ReturnValue = "Business Edition"
            Case 7
                ReturnValue = "Standard Server Edition"
            Case 8
                ReturnValue = "Datacenter Server Edition"
            Case 9
                ReturnValue = "Small Business Server Edition"
            Case 10
                ReturnValue = "Enterprise Server Edition"
            Case 11
                ReturnValue = "Starter Edition"
            Case 12
                ReturnValue = "Datacenter Server Core Edition"
            Case 13
                ReturnValue = "Standard Server Core Edition"
            Case 14
                ReturnValue = "Enterprise Server Core Edition"
            Case 15
                ReturnValue = "Enterprise Server Edition for Itanium-Based Systems"
            Case 16
                ReturnValue = "Business N Edition"
            Case 17
                ReturnValue = "Web Server Edition"
            Case 18
                ReturnValue = "Cluster Server Edition"
            Case 19
                ReturnValue = "Home Server Edition"
            Case 20
                ReturnValue = "Storage Express Server Edition"
            Case 21
                ReturnValue = "Storage Standard Server Edition"
            Case 22
                ReturnValue = "Storage Workgroup Server Edition"
            Case 23
                ReturnValue = "Storage Enterprise Server Edition"
            Case 24
                ReturnValue = "Server For Small Business Edition"
            Case 25
                ReturnValue = "Small Business Server Premium Edition"
        End Select
        ' Returning once after the Select Case keeps the fallback in one place, so adding a code
        ' needs only another Case and its assignment.
        Return ReturnValue
    End Function
    ''' <summary>
    ''' The table is sparse: it holds three small codes (1, 4, 9) and then scattered codes from 1025
    ''' up to 20490, each matched only exactly. Gaps inside the run are real misses, e.g. 1064 and
    ''' 1067 have no case and return an empty string, and 0 has no case either.
    ''' </summary>
    Public Shared Function OSLanguage(Value As Integer) As String
        Dim ReturnValue As String = ""
        Select Case Value
            ' The bare codes 1, 4 and 9 give a language without a region, while regional variants
            ' sit at higher codes; for English, 9 gives "English" but 1033 gives "English – United
            ' States", so a caller must pass the full code to get the regional label.
            Case 1
                ReturnValue = "Arabic"
            Case 4
                ReturnValue = "Chinese (Simplified)– China "
            Case 9
                ReturnValue = "English"
            Case 1025
                ReturnValue = "Arabic – Saudi Arabia"
            Case 1026
                ReturnValue = "Bulgarian"
            Case 1027
                ReturnValue = "Catalan"
            Case 1028
                ReturnValue = "Chinese (Traditional) – Taiwan"
            Case 1029
                ReturnValue = "Czech"
            Case 1030
                ReturnValue = "Danish"
            Case 1031
                ReturnValue = "German – Germany"
            Case 1032
                ReturnValue = "Greek"
            Case 1033
                ReturnValue = "English – United States"
            Case 1034
                ReturnValue = "Spanish – Traditional Sort"
            Case 1035
                ReturnValue = "Finnish"
            Case 1036
                ReturnValue = "French – France"
            Case 1037
                ReturnValue = "Hebrew"
            Case 1038
                ReturnValue = "Hungarian"
            Case 1039
                ReturnValue = "Icelandic"
            Case 1040
                ReturnValue = "Italian – Italy"
            Case 1041
                ReturnValue = "Japanese"
            Case 1042
                ReturnValue = "Korean"
            Case 1043
                ReturnValue = "Dutch – Netherlands"
            Case 1044
                ReturnValue = "Norwegian – Bokmal"
            Case 1045
                ReturnValue = "Polish"
            Case 1046
                ReturnValue = "Portuguese – Brazil"
            Case 1047
                ReturnValue = "Rhaeto-Romanic"
            Case 1048
                ReturnValue = "Romanian"
            Case 1049
                ReturnValue = "Russian"
            Case 1050
                ReturnValue = "Croatian"
            Case 1051
                ReturnValue = "Slovak"
            Case 1052
                ReturnValue = "Albanian"
            Case 1053
                ReturnValue = "Swedish"
            Case 1054
                ReturnValue = "Thai"
            Case 1055
                ReturnValue = "Turkish"
            Case 1056
                ReturnValue = "Urdu"
            Case 1057
                ReturnValue = "Indonesian"
            Case 1058
                ReturnValue = "Ukrainian"
            Case 1059
                ReturnValue = "Belarusian"
            Case 1060
                ReturnValue = "Slovenian"
            Case 1061
                ReturnValue = "Estonian"
            Case 1062
                ReturnValue = "Latvian"
            Case 1063
                ReturnValue = "Lithuanian"
            Case 1065
                ReturnValue = "Persian"
            Case 1066
                ReturnValue = "Vietnamese"
            Case 1069
                ReturnValue = "Basque"
            Case 1070
                ReturnValue = "Serbian"
            Case 1071
                ReturnValue = "Macedonian (F.Y.R.O. Macedonia)"
            Case 1072
                ReturnValue = "Sutu"
            Case 1073
                ReturnValue = "Tsonga"
            Case 1074
                ReturnValue = "Tswana"
            Case 1076
                ReturnValue = "Xhosa"
            Case 1077
                ReturnValue = "Zulu"
            Case 1078
                ReturnValue = "Afrikaans"
            Case 1080
                ReturnValue = "Faeroese"
            Case 1081
                ReturnValue = "Hindi"
            Case 1082
                ReturnValue = "Maltese"
            Case 1084
                ReturnValue = "Scottish Gaelic"
            Case 1085
                ReturnValue = "Yiddish"
            Case 1086
                ReturnValue = "Malay – Malaysia"
            ' From here the codes climb in steps of 1024 within a language: the English variants,
            ' for instance, sit at 1033, 2057, 3081, 4105 and 5129, each 1024 above the last, so
            ' one language's variants are spread through the table rather than grouped together.
            Case 2049
                ReturnValue = "Arabic – Iraq"
            Case 2052
                ReturnValue = "Chinese (Simplified) – PRC"
            Case 2055
                ReturnValue = "German – Switzerland"
            Case 2057
                ReturnValue = "English – United Kingdom"
            Case 2058
                ReturnValue = "Spanish – Mexico"
            Case 2060
                ReturnValue = "French – Belgium"
            Case 2064
                ReturnValue = "Italian – Switzerland"
            Case 2067
                ReturnValue = "Dutch – Belgium"
            Case 2068
                ReturnValue = "Norwegian – Nynorsk"
            Case 2070
                ReturnValue = "Portuguese – Portugal"
            Case 2072
                ReturnValue = "Romanian – Moldova"
            Case 2073
                ReturnValue = "Russian – Moldova"
            Case 2074
                ReturnValue = "Serbian – Latin"
            Case 2077
                ReturnValue = "Swedish – Finland"
            Case 3073
                ReturnValue = "Arabic – Egypt"
            Case 3076
                ReturnValue = "Chinese (Traditional) – Hong Kong SAR"
            Case 3079
                ReturnValue = "German – Austria"
            Case 3081
                ReturnValue = "English – Australia"
            Case 3082
                ReturnValue = "Spanish – International Sort"
            Case 3084
                ReturnValue = "French – Canada"
            Case 3098
                ReturnValue = "Serbian – Cyrillic"
            Case 4097
                ReturnValue = "Arabic – Libya"
            Case 4100
                ReturnValue = "Chinese (Simplified) – Singapore"
            Case 4103
                ReturnValue = "German – Luxembourg"
            Case 4105
                ReturnValue = "English – Canada"
            Case 4106
                ReturnValue = "Spanish – Guatemala"
            Case 4108
                ReturnValue = "French – Switzerland"
            Case 5121
                ReturnValue = "Arabic – Algeria"
            Case 5127
                ReturnValue = "German – Liechtenstein"
            Case 5129
                ReturnValue = "English – New Zealand"
            Case 5130
                ReturnValue = "Spanish – Costa Rica"
            Case 5132
                ReturnValue = "French – Luxembourg"
            Case 6145
                ReturnValue = "Arabic – Morocco"
            Case 6153
                ReturnValue = "English – Ireland"
            Case 6154
                ReturnValue = "Spanish – Panama"
            Case 7169
                ReturnValue = "Arabic – Tunisia"
            Case 7177
                ReturnValue = "English – South Africa"
            Case 7178
                ReturnValue = "Spanish – Dominican Republic"
            Case 8193
                ReturnValue = "Arabic – Oman"
            Case 8201
                ReturnValue = "English – Jamaica"
            Case 8202
                ReturnValue = "Spanish – Venezuela"
            Case 9217
                ReturnValue = "Arabic – Yemen"
            Case 9226
                ReturnValue = "Spanish – Colombia"
            Case 10241
                ReturnValue = "Arabic – Syria"
            Case 10249
                ReturnValue = "English – Belize"
            Case 10250
                ReturnValue = "Spanish – Peru"
            Case 11265
                ReturnValue = "Arabic – Jordan"
            Case 11273
                ReturnValue = "English – Trinidad"
            Case 11274
                ReturnValue = "Spanish – Argentina"
            Case 12289
                ReturnValue = "Arabic – Lebanon"
            Case 12298
                ReturnValue = "Spanish – Ecuador"
            Case 13313
                ReturnValue = "Arabic – Kuwait"
            Case 13322
                ReturnValue = "Spanish – Chile"
            Case 14337
                ReturnValue = "Arabic – U.A.E."
            Case 14346
                ReturnValue = "Spanish – Uruguay"
            Case 15361
                ReturnValue = "Arabic – Bahrain"
            Case 15370
                ReturnValue = "Spanish – Paraguay"
            Case 16385
                ReturnValue = "Arabic – Qatar"
            Case 16394
                ReturnValue = "Spanish – Bolivia"
            ' Above 16394 only Spanish variants remain, ending at 20490, the largest code this
            ' function recognizes; any larger value returns an empty string.
            Case 17418
                ReturnValue = "Spanish – El Salvador"
            Case 18442
                ReturnValue = "Spanish – Honduras"
            Case 19466
                ReturnValue = "Spanish – Nicaragua"
            Case 20490
                ReturnValue = "Spanish – Puerto Rico"

        End Select
        ' Unmatched codes reach here with the initial empty value, so an empty result means the
        ' code is outside this table, not that a language name is blank.
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Covers 0 through 57 contiguously, with 0 as "Unknown" and 1 as "Other"; codes above 57 or
    ''' below 0 return an empty string rather than "Unknown", so a caller wanting a fallback label
    ''' must supply its own. Worked case: 18 gives "WINNT" and 58 gives an empty string.
    ''' </summary>
    Public Shared Function OSType(Value As Integer) As String
        Dim ReturnValue As String = ""
        Select Case Value
            Case 0
                ReturnValue = "Unknown"
            ' 0 and 1 are the two catch-all labels inside the range; every code from 2 upward
            ' names a specific system.
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "MACROS"
            Case 3
                ReturnValue = "ATTUNIX"
            Case 4
                ReturnValue = "DGUX"
            Case 5
                ReturnValue = "DECNT "
            Case 6
                ReturnValue = "Digital UNIX"
            Case 7
                ReturnValue = "OpenVMS"
            Case 8
                ReturnValue = "HPUX"
            Case 9
                ReturnValue = "AIX"
            Case 10
                ReturnValue = "MVS"
            Case 11
                ReturnValue = "OS400"
            Case 12
                ReturnValue = "OS/2"
            Case 13
                ReturnValue = "JavaVM"
            Case 14
                ReturnValue = "MSDOS"
            Case 15
                ReturnValue = "WIN3x"
            Case 16
                ReturnValue = "WIN95"
            Case 17
                ReturnValue = "WIN98"
            Case 18
                ReturnValue = "WINNT"
            Case 19
                ReturnValue = "WINCE"
            Case 20
                ReturnValue = "NCR3000"
            Case 21
                ReturnValue = "NetWare"
            Case 22
                ReturnValue = "OSF"
            Case 23
                ReturnValue = "DC/OS"
            Case 24
                ReturnValue = "Reliant UNIX"
            Case 25
                ReturnValue = "SCO UnixWare"
            Case 26
                ReturnValue = "SCO OpenServer"
            Case 27
                ReturnValue = "Sequent"
            Case 28
                ReturnValue = "IRIX"
            Case 29
                ReturnValue = "Solaris"
            Case 30
                ReturnValue = "SunOS"
            Case 31
                ReturnValue = "U6000"
            Case 32
                ReturnValue = "ASERIES"
            Case 33
                ReturnValue = "TandemNSK"
            Case 34
                ReturnValue = "TandemNT"
            Case 35
                ReturnValue = "BS2000"
            Case 36
                ReturnValue = "LINUX"
            Case 37
                ReturnValue = "Lynx"
            Case 38
                ReturnValue = "XENIX"
            Case 39
                ReturnValue = "VM/ESA"
            Case 40
                ReturnValue = "Interactive UNIX"
            Case 41
                ReturnValue = "BSDUNIX"
            Case 42
                ReturnValue = "FreeBSD"
            Case 43
                ReturnValue = "NetBSD"
            Case 44
                ReturnValue = "GNU Hurd"
            Case 45
                ReturnValue = "OS9"
            Case 46
                ReturnValue = "MACH Kernel"
            Case 47
                ReturnValue = "Inferno"
            Case 48
                ReturnValue = "QNX"
            Case 49
                ReturnValue = "EPOC"
            Case 50
                ReturnValue = "IxWorks"
            Case 51
                ReturnValue = "VxWorks"
            Case 52
                ReturnValue = "MiNT"
            Case 53
                ReturnValue = "BeOS"
            Case 54
                ReturnValue = "HP MPE"
            Case 55
                ReturnValue = "NextStep"
            Case 56
                ReturnValue = "PalmPilot"
            Case 57
                ReturnValue = "Rhapsody"
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Only 1, 2 and 3 are mapped; 0 and every other value return an empty string, so testing the
    ''' result for emptiness tells a caller the code was outside this set.
    ''' </summary>
    Public Shared Function ProductType(Value As Integer) As String
        Dim ReturnValue As String = ""
        Select Case Value
            Case 1
                ReturnValue = "Work Station"
            Case 2
                ReturnValue = "Domain Controller"
            Case 3
                ReturnValue = "Server"
        End Select
        Return ReturnValue
    End Function
End Class
#End Region

#Region "Win32_PhysicalMemory"
''' <summary>
''' Groups three shared decoders for memory-module codes, used like the operating-system class: pass
''' an Integer, get a label, with no object to create.
''' </summary>
Public Class Win32_PhysicalMemory
    ''' <summary>
    ''' Maps 0 through 23; any other value keeps the initial "Unknown", so FormFactor(24) and
    ''' FormFactor(0) return the same text and the caller cannot tell an explicit unknown from an
    ''' unmapped code by the result alone.
    ''' </summary>
    Public Shared Function FormFactor(Value As Integer) As String
        ' This seed decides what unmatched codes return; changing it alters every out-of-range
        ' result, while Case 0 below keeps mapping 0 to "Unknown" either way.
        Dim ReturnValue As String = "Unknown"
        Select Case Value
            Case 0
                ReturnValue = "Unknown"
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "SIP"
            Case 3
                ReturnValue = "DIP"
            Case 4
                ReturnValue = "ZIP"
            Case 5
                ReturnValue = "SOJ"
            Case 6
                ReturnValue = "Proprietary"
            Case 7
                ReturnValue = "SIMM"
            Case 8
                ReturnValue = "DIMM"
            Case 9
                ReturnValue = "TSOP"
            Case 10
                ReturnValue = "PGA"
            Case 11
                ReturnValue = "RIMM"
            Case 12
                ReturnValue = "SODIMM"
            Case 13
                ReturnValue = "SRIMM"
            Case 14
                ReturnValue = "SMD"
            Case 15
                ReturnValue = "SSMP"
            Case 16
                ReturnValue = "QFP"
            Case 17
                ReturnValue = "TQFP"
            Case 18
                ReturnValue = "SOIC"
            Case 19
                ReturnValue = "LCC"
            Case 20
                ReturnValue = "PLCC"
            Case 21
                ReturnValue = "BGA"
            Case 22
                ReturnValue = "FPBGA"
            Case 23
                ReturnValue = "LGA"
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Only three codes are mapped: 0 for no interleaving and 1 or 2 for the position; unlike the
    ''' other two functions in this class, an unmatched value such as 3 yields an empty string
    ''' rather than "Unknown".
    ''' </summary>
    Public Shared Function InterleavePosition(Value As Integer) As String
        Dim ReturnValue As String = ""
        Select Case Value
            Case 0
                ReturnValue = "Noninterleaved"
            Case 1
                ReturnValue = "First position"
            Case 2
                ReturnValue = "Second position"
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Maps 0 through 21 and, like FormFactor, seeds the result with "Unknown", so codes of 22 and
    ''' above or below 0 read the same as an explicit 0; for example 20 gives "DDR" and 24 gives
    ''' "Unknown".
    ''' </summary>
    Public Shared Function MemoryType(Value As Integer) As String
        ' Same fallback rule as FormFactor: this seed is what any code without a case returns.
        Dim ReturnValue As String = "Unknown"
        Select Case Value
            ' 0 is mapped explicitly so the table lists every code in its range, even though the
            ' seed would give the same text.
            Case 0
                ReturnValue = "Unknown"
            Case 1
                ReturnValue = "Other"
            Case 2
                ReturnValue = "DRAM"
            Case 3
                ReturnValue = "Synchronous DRAM"
            Case 4
                ReturnValue = "Cache DRAM"
            Case 5
                ReturnValue = "EDO"
            Case 6
                ReturnValue = "EDRAM"
            Case 7
                ReturnValue = "VRAM"
            Case 8
                ReturnValue = "SRAM"
            Case 9
                ReturnValue = "RAM"
            Case 10
                ReturnValue = "ROM"
            Case 11
                ReturnValue = "Flash"
            Case 12
                ReturnValue = "EEPROM"
            Case 13
                ReturnValue = "FEPROM"
            Case 14
                ReturnValue = "EPROM"
            Case 15
                ReturnValue = "CDRAM"
            Case 16
                ReturnValue = "3DRAM"
            Case 17
                ReturnValue = "SDRAM"
            Case 18
                ReturnValue = "SGRAM"
            Case 19
                ReturnValue = "RDRAM"
            Case 20
                ReturnValue = "DDR"
            Case 21
                ReturnValue = "DDR-2"
        End Select
        ' Every path returns a non-empty string here, since the seed is replaced only by non-empty
        ' labels.
        Return ReturnValue
    End Function
End Class
#End Region
