''' <summary>
''' Keeps a service's SID and PMT numbers together with a list of typed PIDs. AddPID appends entries
''' in call order, and each accessor filters that list by one type, so the arrays it returns keep
''' insertion order and can hold duplicates.
''' </summary>
Public Enum PIDType
    Audio = 0
    Video = 1
    Subpicture = 2
    Teletext = 3
End Enum
Public Class TransportStreamInfo
    Public SID As Integer
    Public PMT As Integer
    ''' <summary>
    ''' Holds boxed PID structures, and only GetPIDs reads them back.
    ''' </summary>
    Private m_pids As New ArrayList

    Private Structure PID
        Public Type As PIDType
        Public Value As Integer
        Public Sub New(ByVal Type As PIDType, ByVal Value As Integer)
            Me.Type = Type
            Me.Value = Value
        End Sub
    End Structure
    Public Sub AddPID(ByVal Type As PIDType, ByVal Value As Integer)
        m_pids.Add(New PID(Type, Value))
    End Sub
    Public Function VideoPIDs() As Integer()
        Return GetPIDs(PIDType.Video)
    End Function
    Public Function AudioPIDs() As Integer()
        Return GetPIDs(PIDType.Audio)
    End Function
    Public Function TeletextPIDs() As Integer()
        Return GetPIDs(PIDType.Teletext)
    End Function
    Public Function SubpicturePIDs() As Integer()
        Return GetPIDs(PIDType.Subpicture)
    End Function
    Private Function GetPIDs(ByVal PIDType As PIDType) As Integer()
        Dim ret As New ArrayList
        For Each PID As PID In m_pids
            If PID.Type = PIDType Then
                ret.Add(PID.Value)
            End If
        Next
        ' ToArray with the Integer type gives a typed Integer() that CType can convert. When no
        ' PID matches, the result is a zero-length array rather than Nothing.
        Return CType(ret.ToArray(GetType(Integer)), Integer())
    End Function

End Class
