' Holds program-wide shared state for serial communication and display: link flags and the port,
' buffers for real-time, monitor and adjustment data, configuration and password values, event
' records, curve definitions and fonts. A Module's members are shared, so all code uses the same
' instances. The buffers are sized from the 总数 members of the Enum_MGC120 enums, so their sizes
' change whenever those enums change.
Option Strict Off
Option Explicit On
Imports System.IO.Ports

Module Define_MGC120
    Public Enum ComType
        Com = 1
        USB = 2
        TCP_IP = 3
    End Enum

    ''' <summary>
    ''' Stays Nothing until assigned, whereas CurrentMonitorContr is created with New.
    ''' </summary>
    Public CurrentContr As NorleNix.Common
    Public CurrentMonitorContr As New NorleNix.Common

    ''' <summary>
    ''' One byte per JianKong member: 总数 is 10, and VB upper bounds are inclusive, so indices run 0
    ''' to 9.
    ''' </summary>
    Public RealTimeByteData(JianKong.总数 - 1) As Byte
    ''' <summary>
    ''' One word per Monitor member, indexed in Monitor's order.
    ''' </summary>
    Public RealTimeData(Monitor.总数 - 1) As UInt16
    Public JZSJData(Adjust.总数 - 1) As UInt16
    Public JZDataBuf() As Long
    ''' <summary>
    ''' Starts empty rather than Nothing, so Length reads 0 before any data is stored.
    ''' </summary>
    Public InData() As UInt16 = {}
    Public BigConfig_1000 As BigConfig
    Public BigConfig_1063 As BigConfig
    Public BigConfig_2000 As BigConfig
    Public WorkNum As Byte = 0
    Public ReadModdataCount As Integer
    Public ReadValueFlag As Boolean = False
    Public WithEvents fr As New Form
    Public isLoadPictrue As Boolean
    Public ComStyle As Byte
    Public Tmr_Rxd_Flag As Boolean
    Public Com_Hold As Boolean
    ''' <summary>
    ''' Both error flags start True until code clears them.
    ''' </summary>
    Public Com_Err As Boolean = True
    Public ComData_Err As Boolean = True
    Public COM As New SerialPort
    Public ModAddr As Byte
    Public USB_Com As Boolean
    Public YzCode As Byte
    Public ComPort As String
    ''' <summary>
    ''' Seven keys, indices 0 to 6, parallel to the seven slots of InitValue(6).
    ''' </summary>
    Public InitStr() As String = {"模块", "语言", "端口", "技术员1", "技术员2", "工程师", "Update"}
    Public InitValue(6) As String
    Public OperatePW(1, 1) As String
    Public OperatePower As Byte
    Public KeyName As String
    Public NewController As Boolean
    Public FirstConnect As Boolean
    Public CurrentMonitorModuleName As String
    Public CurrentMonitorModuleVer As String
    Public ErrorFunNumFlag As Boolean = False

    Public ledTag As Boolean

    Public Structure Curve
        Public Points() As Point
    End Structure

    Public Structure _CurveDefine
        Public Curve_Type As _Curve_Type
        Public Curve_User As Boolean
        Public Curve_DefineName As _Curve_DefineName
        Public Curve_Index As Byte
        Public Curve_Name As String
        Public Curve_Caption As String
    End Structure

    Public Enum _Curve_DefineName
        自定义电阻曲线 = 0
        自定义4_20mA = 1
        自定义0_5V = 2
    End Enum

    Public Enum _Curve_Type
        温度 = 0
        油压 = 1
        液位 = 2
    End Enum

    Public DisCurve As Curve
    Public CurveDefine As _CurveDefine


    Public IFWriteContrPassword As Boolean
    Public ContrPassword As UInt16 = &H13E
    Public ModPassword As UInt16

    Public Structure _EventRecord
        Public EventType As String
        Public EventItem As String
        Public EventDate As String
        Public EventTime As String
    End Structure

    Public Const EventAddr As UInt32 = 10000
    Public Const EventCount As UInt16 = 398
    Public EventRecord() As _EventRecord

    Public selectPic As Bitmap
    Public Font1 As Font
    Public Font2 As Font
    Public Font3 As Font
    Public Font4 As Font
    Public Font5 As Font

End Module
