''' <summary>
''' Extends the record with separate left-hand and right-hand alarm flags and peak rates, and writes
''' those two pairs in place of the single Alarm and Max Measured Rate columns. The row has 11
''' quoted columns, 12 with Void, in the same order as FileHeader.
''' </summary>
Public Class LogEntryLHRH
    Inherits LogEntry

    Public Property InAlarmLH As Boolean
    Public Property MaxcpsLH As Double
    Public Property InAlarmRH As Boolean
    Public Property MaxcpsRH As Double

    Public Overrides Function FileHeader() As String
        If Void = True Then
            FileHeader = """Location"",""User Name"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm"",""RH Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"",""Void"""
        Else
            FileHeader = """Location"",""User Name"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm"",""RH Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"""
        End If
    End Function

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The inherited InAlarm and Maxcps are not written; only the LH and RH values appear in their
    ''' place.
    ''' </summary>
    Public Overrides Function FileEntry() As String
        Dim localFileEntry As String
        localFileEntry = """" & Replace(Location, """", """""") & """,""" & Replace(Name, """", """""") & """,""" & InAlarmLH.ToString & """,""" & MaxcpsLH.ToString & """,""" & InAlarmRH.ToString & """,""" & MaxcpsRH.ToString & """,""" & countTime.ToString & """,""" & AlarmThresholdcps.ToString & """,""" & Backgroundcps.ToString & """,""" & BackgroundTimeSecs.ToString & """,""" & Now & """"
        If Void = True Then
            FileEntry = localFileEntry & ",""Void"""
        Else
            FileEntry = localFileEntry
        End If
    End Function

    ''' <summary>
    ''' Parameters come in a different order from the base constructor: both rates first, then count
    ''' time and threshold, then both alarm flags, so positional calls must follow this list.
    ''' </summary>
    Public Sub New(ByVal _location As String, ByVal _userName As String, ByVal _MaxcpsLH As Double, ByVal _MaxcpsRH As Double, ByVal _countTime As Integer, ByVal _AlarmThresholdcps As Double, ByVal _InAlarmLH As Boolean, ByVal _InAlarmRH As Boolean, ByVal _backgroundcps As Double, ByVal _BackgroundTime As Integer, ByVal _now As Date, ByVal _void As Boolean)
        Location = _location
        Name = _userName
        ' Each side is rounded half to even on its own, as with the base rates, while the base
        ' InAlarm and Maxcps stay at their defaults.
        MaxcpsLH = Math.Round(_MaxcpsLH)
        MaxcpsRH = Math.Round(_MaxcpsRH)
        countTime = _countTime
        AlarmThresholdcps = Math.Round(_AlarmThresholdcps)
        InAlarmLH = _InAlarmLH
        InAlarmRH = _InAlarmRH
        Backgroundcps = Math.Round(_backgroundcps)
        BackgroundTimeSecs = _BackgroundTime
        DateTime = _now
        [Void] = _void
    End Sub
End Class
