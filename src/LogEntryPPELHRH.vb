''' <summary>
''' Adds a PPE alarm flag and peak rate to the left/right-hand record, written as a PPE pair ahead
''' of the LH and RH pairs. FileEntry and FileHeader both give 13 columns, 14 with Void, and must be
''' edited together if a column is added or moved.
''' </summary>
Public Class LogEntryPPELHRH
    Inherits LogEntryLHRH

    Public Property InAlarmPPE As Boolean
    Public Property MaxcpsPPE As Double

    Public Overrides Function FileHeader() As String
        If Void = True Then
            FileHeader = """Location"",""User Name"",""PPE Alarm"",""PPE Max Measured Rate (cps)"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm"",""RH Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"",""Void"""
        Else
            FileHeader = """Location"",""User Name"",""PPE Alarm"",""PPE Max Measured Rate (cps)"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm"",""RH Max Measured Rate (cps)"",""Count Time (secs)"",""Alarm Threshold (cps)"",""Background (cps)"",""Background Time (secs)"",""Date"""
        End If
    End Function

    ''' <summary>
    ''' Builds the whole row itself rather than extending the base row, because the PPE pair must
    ''' sit between Name and the LH columns.
    ''' </summary>
    Public Overrides Function FileEntry() As String
        Dim localFileEntry As String
        localFileEntry = """" & Replace(Location, """", """""") & """,""" & Replace(Name, """", """""") & """,""" & InAlarmPPE.ToString & """,""" & MaxcpsPPE.ToString & """,""" & InAlarmLH.ToString & """,""" & MaxcpsLH.ToString & """,""" & InAlarmRH.ToString & """,""" & MaxcpsRH.ToString & """,""" & countTime.ToString & """,""" & AlarmThresholdcps.ToString & """,""" & Backgroundcps.ToString & """,""" & BackgroundTimeSecs.ToString & """,""" & Now & """"
        If Void = True Then
            FileEntry = localFileEntry & ",""Void"""
        Else
            FileEntry = localFileEntry
        End If
    End Function

    ''' <summary>
    ''' With no parameterless constructor declared here, instances come only from this one; the
    ''' three rates come in LH, RH, PPE order, and the alarm flags follow in that same order further
    ''' down.
    ''' </summary>
    Public Sub New(ByVal _location As String, ByVal _userName As String, ByVal _MaxcpsLH As Double, ByVal _MaxcpsRH As Double, ByVal _MaxcpsPPE As Double, ByVal _countTime As Integer, ByVal _AlarmThresholdcps As Double, ByVal _InAlarmLH As Boolean, ByVal _InAlarmRH As Boolean, ByVal _InAlarmPPE As Boolean, ByVal _backgroundcps As Double, ByVal _BackgroundTime As Integer, ByVal _now As Date, ByVal _void As Boolean)
        Location = _location
        Name = _userName
        MaxcpsLH = Math.Round(_MaxcpsLH)
        MaxcpsRH = Math.Round(_MaxcpsRH)
        ' Rounded half to even like the other rates, so 0.5 cps is stored as 0.
        MaxcpsPPE = Math.Round(_MaxcpsPPE)
        countTime = _countTime
        AlarmThresholdcps = Math.Round(_AlarmThresholdcps)
        InAlarmLH = _InAlarmLH
        InAlarmRH = _InAlarmRH
        InAlarmPPE = _InAlarmPPE
        Backgroundcps = Math.Round(_backgroundcps)
        BackgroundTimeSecs = _BackgroundTime
        DateTime = _now
        [Void] = _void
    End Sub
End Class
