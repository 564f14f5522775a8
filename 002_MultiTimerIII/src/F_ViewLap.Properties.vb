' Exposes three backing fields of the form as properties, letting callers assign or read the
' database object and timer, but only read the shown flag.
Partial Public Class F_ViewLap
    Inherits System.Windows.Forms.Form

    Public Property DBClass() As TcDbClass
        Get
            Return pTcd
        End Get
        Set(ByVal value As TcDbClass)
            pTcd = value
        End Set
    End Property

    Public Property TimerInfo() As C_Timer
        Get
            Return pTimer
        End Get
        Set(ByVal value As C_Timer)
            pTimer = value
        End Set
    End Property

    ''' <summary>
    ''' Has no setter, so pIsShown can only be changed from within the class.
    ''' </summary>
    Public ReadOnly Property IsShown As Boolean
        Get
            Return pIsShown
        End Get
    End Property

End Class
