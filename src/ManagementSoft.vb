''' <summary>Which fees frmReportFee_Owner lists: MainForm opens it with 0 (物业缴费) or 1 (停车缴费).</summary>
Public Class ManagementSoft
    Public Enum DepType
        [Property] = 0
        Park = 1
    End Enum
End Class
