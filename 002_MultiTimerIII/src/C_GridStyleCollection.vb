''' <summary>
''' Builds a set of grid cell styles from one base style. Each derived style is a separate copy of
''' the base with only its back colour changed, one per type and status. Most colours come from
''' MCommon, and one is fixed to light cyan. Callers pick a style through its property and assign it
''' to cells. The properties are plain get/set, so replacing one style touches no other.
''' </summary>
Public Class C_GridStyleCollection
    Dim pDef As DataGridViewCellStyle
    Dim pTypeSW As DataGridViewCellStyle
    Dim pTypeCD As DataGridViewCellStyle
    Dim pStatusI As DataGridViewCellStyle
    Dim pStatusR As DataGridViewCellStyle
    Dim pStatusL As DataGridViewCellStyle
    Dim pStatusP As DataGridViewCellStyle
    Dim pStatusS As DataGridViewCellStyle
    Dim pStatusT As DataGridViewCellStyle
    Public Sub New(ByVal initstyle As DataGridViewCellStyle)
        ' If initstyle is Nothing, the first copy throws ArgumentNullException and the catch
        ' swallows it, leaving every derived style as Nothing.
        Try
            pDef = initstyle
            ' The copy constructor gives each derived style its own instance, so changing one
            ' BackColor never alters pDef or the other styles.
            pTypeSW = New DataGridViewCellStyle(pDef)
            pTypeSW.BackColor = MCommon.SW_BGCOLOR

            pTypeCD = New DataGridViewCellStyle(pDef)
            pTypeCD.BackColor = MCommon.CD_BGCOLOR

            pStatusI = New DataGridViewCellStyle(pDef)
            pStatusI.BackColor = MCommon.IDLE_BGCOLOR

            pStatusR = New DataGridViewCellStyle(pDef)
            pStatusR.BackColor = MCommon.RUN_BGCOLOR

            pStatusL = New DataGridViewCellStyle(pDef)
            pStatusL.BackColor = MCommon.LAP_BGCOLOR

            pStatusP = New DataGridViewCellStyle(pDef)
            pStatusP.BackColor = MCommon.PAUSE_BGCOLOR

            pStatusS = New DataGridViewCellStyle(pDef)
            ' Unlike the others, this colour is fixed here rather than read from MCommon.
            pStatusS.BackColor = Color.LightCyan

            pStatusT = New DataGridViewCellStyle(pDef)
            pStatusT.BackColor = MCommon.TMOUT_BGCOLOR
        Catch ex As Exception
        End Try
    End Sub

    Public Property DefStyle As DataGridViewCellStyle
        Get
            Return pDef
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            ' Replacing the base style later does not rebuild the derived styles; they keep the
            ' copies made in the constructor.
            pDef = value
        End Set
    End Property

    Public Property TypeSW As DataGridViewCellStyle
        Get
            Return pTypeSW
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pTypeSW = value
        End Set
    End Property

    Public Property TypeCD As DataGridViewCellStyle
        Get
            Return pTypeCD
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pTypeCD = value
        End Set
    End Property

    Public Property StatusI As DataGridViewCellStyle
        Get
            Return pStatusI
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusI = value
        End Set
    End Property

    Public Property StatusR As DataGridViewCellStyle
        Get
            Return pStatusR
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusR = value
        End Set
    End Property

    Public Property StatusL As DataGridViewCellStyle
        Get
            Return pStatusL
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusL = value
        End Set
    End Property

    Public Property StatusP As DataGridViewCellStyle
        Get
            Return pStatusP
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusP = value
        End Set
    End Property

    Public Property StatusS As DataGridViewCellStyle
        Get
            Return pStatusS
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusS = value
        End Set
    End Property

    Public Property StatusT As DataGridViewCellStyle
        Get
            Return pStatusT
        End Get
        Set(ByVal value As DataGridViewCellStyle)
            pStatusT = value
        End Set
    End Property
End Class
