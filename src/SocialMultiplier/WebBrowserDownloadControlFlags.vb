''' <summary>
''' Each member is a single bit, so Flags lets callers combine options with Or and test them with
''' And.
''' </summary>
<Flags()>
Public Enum WebBrowserDownloadControlFlags As UInteger
    DLIMAGES = &H10
    VIDEOS = &H20
    BGSOUNDS = &H40
    NO_SCRIPTS = &H80
    NO_JAVA = &H100
    NO_RUNACTIVEXCTLS = &H200
    NO_DLACTIVEXCTLS = &H400
    DOWNLOADONLY = &H800
    NO_FRAMEDOWNLOAD = &H1000
    RESYNCHRONIZE = &H2000
    PRAGMA_NO_CACHE = &H4000
    NO_BEHAVIORS = &H8000
    NO_METACHARSET = &H10000
    URL_ENCODING_DISABLE_UTF8 = &H20000
    URL_ENCODING_ENABLE_UTF8 = &H40000
    NOFRAMES = &H80000
    FORCEOFFLINE = &H10000000
    NO_CLIENTPULL = &H20000000
    SILENT = &H40000000
    ''' <summary>
    ''' The UI suffix keeps this top bit in UInteger range rather than a negative Integer literal.
    ''' </summary>
    OFFLINEIFNOTCONNECTED = &H80000000UI
    ''' <summary>
    ''' Alias with the same bit, so setting either name sets both.
    ''' </summary>
    OFFLINE = OFFLINEIFNOTCONNECTED
End Enum
