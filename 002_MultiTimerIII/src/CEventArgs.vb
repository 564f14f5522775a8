''' <summary>
''' Groups two EventArgs subclasses, one carrying a voice status and one a CDType, alongside the
''' CDType enumeration.
''' </summary>
Public Class CEventArgs
    Public Class VoiceStatusChangeEventArgs
        Inherits System.EventArgs
        Property Status As C_VoiceRec.VoiceStatus
    End Class
    Public Class MakeUpTimerEventArgs
        Inherits System.EventArgs
        Property CDTimerType As CDType
    End Class
    Enum CDType
        CDValue
        CDPoint
    End Enum
End Class
