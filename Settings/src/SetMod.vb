''' <summary>
''' Holds the open Settings form: set on load, cleared to Nothing on close.
''' </summary>
Friend Module SetMod
    Friend MySettings As Settings
End Module
