''' <summary>
''' Shared enumerations for encoding choices, version comparison outcomes and min/max bounds.
''' </summary>
Public Enum enumEncoding
    eUTF8
    eASCII
End Enum
Public Enum enumVersionValidity
    eLocalNewer
    eLatestInstalled
    eServerNewer
    eError
End Enum
Public Enum enumEnvelope
    min
    max
End Enum
