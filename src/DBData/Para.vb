' Holds plain data records with no logic of their own: a fee ratio entry, a group with its
' per-door access list and optional lift floor data, and a periodic person-sync setting. Callers
' fill and read the public fields directly.
Imports SemacV14
Imports System.Collections.Generic
Imports Pool
Namespace DBData
#Region "信息类"
''' <summary>
'''特别收费率实体类
''' </summary>
''' <remarks></remarks>
Public Class FeeRatio
    Public FeeID As Integer = 0
    Public FeeValue As Double = 0.0
    Public FeeName As String = String.Empty
    Public Note As String = String.Empty
End Class


''' <summary>
'''住户实体
''' </summary>
''' <remarks></remarks>
Public Class GroupEntity
    ''' <summary>
    ''' Defaults to Integer.MinValue rather than 0, so an unassigned ID can be told apart from a
    ''' real one.
    ''' </summary>
    Public GroupID As Integer = Integer.MinValue                'ID
    Public Name As String = String.Empty                       '名称
    Public Note As String = String.Empty                       '备注

    Public AccessionList As New List(Of GroupAccession)        '权限
    Public IsLift As Boolean = False                           '是否为电梯权限
    Public FloorData As Byte() = Nothing                       '电梯权限数据
    Public Class GroupAccession
        Public GroupID As Integer = Integer.MinValue
        Public DoorID As Integer = Integer.MinValue
        Public Accessible As Boolean = False
        ''' <summary>
        ''' Each door access entry starts on time zone 1 unless set otherwise.
        ''' </summary>
        Public TimeZoneID As Integer = 1
    End Class
End Class

Public Class PersonAutoSyncSetting
    Public IsEnabled As Boolean = False               '是否启动定期同步（0/1）
    Public Enum CheckMode
        Interval = 0                                  '间隔
        EveryDay = 1                                  '每天
    End Enum
    Public Mode As CheckMode = CheckMode.Interval     '定期类型
    Public Interval As Integer = 0                    '间隔时间值
    ''' <summary>
    ''' Used when Mode is EveryDay. Per the field comment, only the hour and minute of each entry
    ''' are meaningful.
    ''' </summary>
    Public TimeList As New List(Of DateTime)          '每天(时,分)列表
End Class
#End Region
End Namespace
