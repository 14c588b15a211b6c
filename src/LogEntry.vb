''' <summary>
''' Holds one measurement record and turns it into a quoted CSV row, with FileHeader giving the
''' matching column titles. Void adds a trailing Void column to both, so a header only fits rows
''' built with the same Void value; subclasses override both functions together to add columns.
''' </summary>
Public Class LogEntry

    Public Property Location As String
    Public Property Name As String
    Public Property InAlarm As Boolean
    Public Property Maxcps As Double
    Public Property countTime As Integer
    Public Property AlarmThresholdcps As Double
    Public Property Backgroundcps As Double
    Public Property BackgroundTimeSecs As Integer
    Public Property DateTime() As Date
    Public Property [Void]() As Boolean

    Public Overridable Function FileHeader() As String
        If Void = True Then
            FileHeader = """Location"",""User Name"",""Alarm"",""Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"",""Void"""
        Else
            FileHeader = """Location"",""User Name"",""Alarm"",""Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"""
        End If
    End Function

    ''' <summary>
    ''' Leaves every property at its default (Nothing, False or 0) for callers that fill the
    ''' properties one by one.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Overridable Function FileEntry() As String
        Dim localFileEntry As String
        ' Embedded quotes are doubled, so a Location of a"b is written as "a""b"; the numbers are
        ' formatted with the current culture's ToString.
        localFileEntry = """" & Replace(Location, """", """""") & """,""" & Replace(Name, """", """""") & """,""" & InAlarm.ToString & """,""" & Maxcps.ToString & """,""" & countTime.ToString & """,""" & AlarmThresholdcps.ToString & """,""" & Backgroundcps.ToString & """,""" & BackgroundTimeSecs.ToString & """,""" & Now & """"
        If Void = True Then
            FileEntry = localFileEntry & ",""Void"""
        Else
            FileEntry = localFileEntry
        End If
    End Function

    Public Sub New(ByVal _location As String, ByVal _userName As String, ByVal _Maxcps As Double, ByVal _countTime As Integer, ByVal _AlarmThresholdcps As Double, ByVal _InAlarm As Boolean, ByVal _backgroundcps As Double, ByVal _BackgroundTime As Integer, ByVal _now As Date, ByVal _void As Boolean)
        Location = _location
        Name = _userName
        ' Math.Round rounds half to even, so 2.5 cps is stored as 2 and 3.5 cps as 4.
        Maxcps = Math.Round(_Maxcps)
        countTime = _countTime
        AlarmThresholdcps = Math.Round(_AlarmThresholdcps)
        InAlarm = _InAlarm
        Backgroundcps = Math.Round(_backgroundcps)
        BackgroundTimeSecs = _BackgroundTime
        DateTime = _now
        [Void] = _void
    End Sub
End Class
