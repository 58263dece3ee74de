' Stand-in for the vendor library's Common class: the state shared between the program and a
' controller class, and the members a controller class overrides. Only what the program calls.
Namespace NorleNix
    Public Class Common
        Public Enum _Language
            CHN
            TW
            EN
        End Enum

        Public Enum _AlarmType
            notAlarm
            Alarm
            Shutoff
        End Enum

        ''' <summary>
        ''' Commands waiting for the polling cycle. RemoteControl holds a coil address plus one
        ''' (0 = none); WriteJZData the register of the first queued write (0 = none).
        ''' </summary>
        Public Structure _ComCmd
            Public RConfig As Boolean
            Public WConfig As Boolean
            Public RLCDDisPlay As Boolean
            Public RModeConfig As Boolean
            Public ReadEventLog As Boolean
            Public ClrEventLog As Boolean
            Public WritePicture As Boolean
            Public ReadMonitorData As Boolean
            Public ReadJZData As Boolean
            Public RData As Integer
            Public RemoteControl As Integer
            Public WriteJZData As ULong
        End Structure

        Public Shared Language As _Language
        Public Shared USB_Com As Boolean
        Public Shared Com_Err As Boolean
        Public Shared ComData_Err As Boolean
        Public Shared Com_Refresh As Boolean
        Public Shared CurrentDiffName As String
        Public Shared ContrConfigName As String
        Public Shared ContrMonitorName As String
        Public Shared TopLable As Label
        Public Shared Frm_MDI As Form
        Public Shared ProgressBar As ProgressBar
        Public Shared ComCmd As _ComCmd
        Public Shared AlarmType As _AlarmType

        Public Overridable Sub LoadTree(ByRef TV As TreeView)
        End Sub

        Public Overridable Sub TreeViewEvents(ByVal e As TreeViewEventArgs)
        End Sub

        Public Overridable Sub Main_Cycle()
        End Sub

        Public Overridable Function SaveFile(ByVal FileName As String) As Boolean
            Return False
        End Function

        Public Overridable Function LoadFile(ByVal FileName As String) As Boolean
            Return False
        End Function

        Public Overridable Function ConvertConfigFile(ByVal Filename As String, ByVal tempStr As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
