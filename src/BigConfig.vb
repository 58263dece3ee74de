''' <summary>
''' One configuration register: the value the program holds (IndataValue), the value last read from
''' or written to the controller (ModValue) and its default (InitValue).
''' </summary>
Public Class Config
    Public IndataValue As UInt16
    Public ModValue As UInt16
    Public InitValue As UInt16
End Class

''' <summary>
''' A block of consecutive configuration registers, read with function 3 and written with function 6.
''' </summary>
Public Class BigConfig
    Public Name As String
    Public ConfigList As New List(Of Config)
    Private ReadOnly StartAddr As UInt16
    Private ReadOnly Count As UInt16

    Public Sub New(ByVal values() As UInt16, ByVal startAddr As UInt16, ByVal count As UInt16, ByVal name As String)
        Me.StartAddr = startAddr
        Me.Count = count
        Me.Name = name
        For i As Integer = 0 To count - 1
            ConfigList.Add(New Config With {.IndataValue = values(i), .InitValue = values(i)})
        Next
    End Sub

    ''' <summary>Reads the block into IndataValue and ModValue.</summary>
    Public Function ReadConfig() As Boolean
        If Not ReadModValue() Then Return False
        For Each c As Config In ConfigList
            c.IndataValue = c.ModValue
        Next
        Return True
    End Function

    ''' <summary>Reads the block into ModValue only.</summary>
    Public Function ReadModValue() As Boolean
        If Not ReadWriteData(ModAddr, 3, StartAddr, Count, 0) Then Return False
        For i As Integer = 0 To Count - 1
            ConfigList(i).ModValue = InData(i)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes each entry whose IndataValue differs from ModValue; the password entry only when
    ''' IFWriteContrPassword is set. The progress bar moves from progressStart by progressSpan.
    ''' </summary>
    Public Function WriteConfig(ByVal progressStart As Integer, ByVal progressSpan As Integer) As Boolean
        For i As Integer = 0 To Count - 1
            Dim c As Config = ConfigList(i)
            NorleNix.Common.ProgressBar.Value = progressStart + progressSpan * i \ Count
            If c.IndataValue = c.ModValue Then Continue For
            If StartAddr + i = Addr_Config_1000 + Config_1000.口令 AndAlso Not IFWriteContrPassword Then Continue For
            If Not ReadWriteData(ModAddr, 6, StartAddr + i, c.IndataValue, 0) Then Return False
            c.ModValue = c.IndataValue
        Next
        Return True
    End Function
End Class
