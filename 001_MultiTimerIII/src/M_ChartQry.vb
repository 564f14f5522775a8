''' <summary>
''' SQL fragments for lap-history chart queries: base LapNo and Time columns, two aliases of
''' T_LapHistory left-joined on LapNo, and a per-lap MAX(CASE) pivot template.
''' </summary>
Friend Module M_ChartQry
    Public Const CLM_BASE As String = "base.LapNo, base.Time"
    Public Const CLM_ADD As String = "addt"
    Public Const CLM_AVG As String = "avgt"
    Public Const JOIN_ADD As String = "LEFT OUTER JOIN T_LapHistory AS addt ON base.LapNo= addt.LapNo"
    Public Const JOIN_AVG As String = "LEFT OUTER JOIN T_LapHistory AS avgt ON base.LapNo= avgt.LapNo"
    Public Const PVOT As String = "MAX(CASE WHEN LapNo=LAPNO THEN Time ELSE 0 END) AS LVLAPNO"
End Module
