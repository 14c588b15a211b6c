' Stateless numeric helpers: bit-mask tests, clamping and range checks for several numeric types,
' linear remapping between ranges, percentages, a bytewise CRC-16 step, a two-point line fit, and
' parsing of eight hex digits as an IEEE single. Most results come back as return values. The
' snap, range-default, mask-test and regression routines also write through ByRef parameters, so
' callers must pass variables to receive them. The running-average region keeps module-level
' fields that persist between calls, so each call builds on the previous ones.
Option Explicit On


Module moduleMathBox
    '-------------------------------------------------
#Region "Math Box"

    Public Sub MathBoxByteMaskTest(ByVal flags As Byte, ByVal mask As Byte, ByRef result As Boolean)
        ' True when flags and mask share any set bit, e.g. flags 6 and mask 2 give 2 > 0.
        If (flags And mask) > 0 Then
            result = True
        Else
            result = False
        End If
    End Sub
    ''' <summary>
    ''' Turns a Boolean into either the given bit value or zero.
    ''' </summary>
    Public Function MathBoxByteFlagValue(ByVal flag As Boolean, ByVal value As Byte) As Byte
        If flag Then Return value Else Return 0
    End Function
    Public Function MathBoxByteSnap(ByRef value As Byte, ByVal min As Byte, ByVal max As Byte) As Byte
        ' Clamps into min..max and also writes the clamped value back to the caller's variable,
        ' e.g. 250 in 10..200 becomes 200.
        If value < min Then value = min Else If value > max Then value = max
        Return value
    End Function
    '----- Integers -----
    Public Sub MathBoxIntMaskTest(ByVal flags As Int32, ByVal mask As Int32, ByRef result As Boolean)
        If (flags And mask) > 0 Then
            result = True
        Else
            result = False
        End If
    End Sub
    Public Function MathBoxIntFlagValue(ByVal flag As Boolean, ByVal value As Int32) As Int32
        If flag Then Return value Else Return 0
    End Function
    Public Function MathBoxIntIsInRange(ByVal v As Integer, ByVal min As Integer, ByVal max As Integer) As Boolean
        ' Both bounds are inclusive.
        If v >= min And v <= max Then Return True Else Return False
    End Function
    Public Sub MathBoxIntRangeTestDefault(ByRef value As Integer, ByVal min As Integer, ByVal max As Integer, ByVal def As Integer)
        ' Out-of-range values are replaced by def rather than clamped, e.g. 150 in 0..100 with def
        ' 50 becomes 50.
        If value < min Or value > max Then value = def
    End Sub
    Public Sub MathBoxIntSnapUp(ByRef value As Integer, ByVal min As Integer)
        If value < min Then value = min
    End Sub
    Public Sub MathBoxIntSnapDn(ByRef value As Integer, ByVal max As Integer)
        If value > max Then value = max
    End Sub
    Public Function MathBoxIntSnap(ByRef value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        If value < min Then value = min Else If value > max Then value = max
        Return value
    End Function
    Public Function MathBoxIntPercentOf(ByVal value As Integer, ByVal pc As Double) As Integer
        ' pc is a percentage, so 200 at 12.5 gives 25. CInt rounds half to even, so 5 at 50 gives
        ' 2.
        Return CInt(value * (pc / 100#))
    End Function
    ''' <summary>
    ''' Maps value linearly from vMin..vMax onto oMin..oMax and clamps at the ends. For example, 50
    ''' in 0..200 onto 0..1000 gives a fraction of 0.25 and a result of 250.
    ''' </summary>
    Public Function MathBoxIntRatio(ByVal value As Integer, ByVal vMin As Integer, ByVal vMax As Integer, ByVal oMin As Integer, ByVal oMax As Integer) As Integer
        Dim outputRange As Integer
        Dim inputRange As Integer
        Dim fraction As Double
        Dim valueOffset As Integer

        ' This function returns an input signal value after being transformed from a range of 'value minimum' to 'value maximum' to a range of 'output minimum' to 'output maximum'

        If value >= vMax Then Return oMax
        If value <= vMin Then Return oMin

        ' The two early returns also cover an empty or inverted input range: if vMax <= vMin,
        ' every value meets one of them, so inputRange here is always positive.
        outputRange = oMax - oMin
        inputRange = vMax - vMin
        valueOffset = value - vMin
        ' Dividing two Integers with / yields a Double in VB, so the fraction keeps its decimals.
        fraction = valueOffset / inputRange

        ' CInt rounds the mapped value to the nearest integer, with ties to even.
        Return CInt(oMin + (outputRange * fraction))

    End Function


    '----- Singles -----
    Public Function MathBoxSingleIsInRange(ByVal value As Single, ByVal min As Single, ByVal max As Single) As Boolean
        If value >= min And value <= max Then Return True Else Return False
    End Function
    Public Function MathBoxSingleSnap(ByRef value As Single, ByVal min As Single, ByVal max As Single) As Single
        If value < min Then value = min Else If value > max Then value = max
        Return value
    End Function

    '----- Doubles -----
    Public Sub MathBoxDoubleRangeTestDefault(ByRef value As Double, ByVal min As Double, ByVal max As Double, ByVal def As Double)
        If value < min Or value > max Then value = def
    End Sub
    Public Sub MathBoxDoubleSnapUp(ByRef value As Double, ByVal min As Double)
        If value < min Then value = min
    End Sub
    Public Sub MathBoxDoubleSnapDn(ByRef value As Double, ByVal max As Double)
        If value > max Then value = max
    End Sub
    ''' <summary>
    ''' Same mapping as MathBoxIntRatio, but the output bounds are Integer and the result is not
    ''' rounded.
    ''' </summary>
    Public Function MathBoxDoubleRatio(ByVal value As Double, ByVal vMin As Double, ByVal vMax As Double, ByVal oMin As Integer, ByVal oMax As Integer) As Double
        Dim outputRange As Integer
        Dim inputRange As Double
        Dim fraction As Double
        Dim valueOffset As Double

        ' This function returns an input signal value after being transformed from a range of 'value minimum' to 'value maximum' to a range of 'output minimum' to 'output maximum'

        If value >= vMax Then Return oMax
        If value <= vMin Then Return oMin

        outputRange = oMax - oMin
        inputRange = vMax - vMin
        valueOffset = value - vMin
        fraction = valueOffset / inputRange

        Return ((outputRange * fraction) + oMin)
    End Function
    ''' <summary>
    ''' Fully Double mapping, e.g. 0.5 in 0..1 onto 10..20 gives 15.
    ''' </summary>
    Public Function MathBoxDoubleDoubleRatio(ByVal value As Double, ByVal vMin As Double, ByVal vMax As Double, ByVal oMin As Double, ByVal oMax As Double) As Double
        Dim outputRange As Double
        Dim inputRange As Double
        Dim fraction As Double
        Dim valueOffset As Double

        ' This function returns an input signal value after being transformed from a range of 'value minimum' to 'value maximum' to a range of 'output minimum' to 'output maximum'

        If value >= vMax Then Return oMax
        If value <= vMin Then Return oMin

        outputRange = oMax - oMin
        inputRange = vMax - vMin
        valueOffset = value - vMin
        fraction = valueOffset / inputRange

        Return ((outputRange * fraction) + oMin)
    End Function
    Public Function MathBoxLongDoubleRatio(ByVal value As Long, ByVal vMin As Long, ByVal vMax As Long, ByVal oMin As Double, ByVal oMax As Double) As Double
        Dim outputRange As Double
        Dim inputRange As Long
        Dim fraction As Double
        Dim valueOffset As Long

        ' This function returns an input signal value after being transformed from a range of 'value minimum' to 'value maximum' to a range of 'output minimum' to 'output maximum'

        If value >= vMax Then Return oMax
        If value <= vMin Then Return oMin

        outputRange = oMax - oMin
        inputRange = vMax - vMin
        valueOffset = value - vMin
        ' / between Longs produces a Double, so the fraction is not truncated to zero.
        fraction = valueOffset / inputRange

        Return ((outputRange * fraction) + oMin)
    End Function

    Public Function MathBoxDoublePercentOf(ByVal value As Double, ByVal pc As Double) As Double
        Return value * (pc / 100#)
    End Function
    '----- 16-bit CRC -----
    Public Function MathBoxCRC16Char(ByVal crc16 As UInt16, ByVal c As Char) As UInt16
        Dim k As Integer
        Dim c16 As UInt16

        ' Only the low eight bits of the character code take part, because the loop shifts it
        ' eight times.
        c16 = Asc(c)
        For k = 0 To 7
            ' When the low bits of register and data differ, the shifted register is XORed with
            ' the polynomial; otherwise it is only shifted.
            If ((crc16 Xor c16) And &H1) > 0 Then
                crc16 = (crc16 >> 1) Xor &HA001
            Else
                crc16 = (crc16 >> 1)
            End If

            c16 = c16 >> 1
        Next

        Return crc16
    End Function
    '----- Misc -----
    Public Function MathBoxAccuracyPercent(ByVal value As Double, ByVal base As Double) As Double
        Dim retval As Double
        ' A zero base returns 100 instead of dividing by zero.
        retval = 100#
        If base <> 0.0# Then
            ' Signed deviation as a percentage of base, e.g. 105 against 100 gives 5 and 95 gives
            ' -5.
            retval = ((value - base) / base) * 100#
        End If
        Return retval
    End Function

    ''' <summary>
    ''' Least-squares fit of y = mult*x + bias with n = 2, which for two points is the line through
    ''' both. For example, (1,3) and (3,7) give d2 4, mult 2 and bias 1.
    ''' </summary>
    Public Sub MathBoxLinearRegressionDoubleMath(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByRef mult As Single, ByRef bias As Single, ByRef isok As Boolean)
        Dim xy(0 To 2) As Double
        Dim xx(0 To 2) As Double
        Dim m1 As Double
        Dim m2 As Double
        Dim d1 As Double
        Dim d2 As Double
        Dim n1 As Double
        Dim n2 As Double
        Dim multd As Double
        Dim biasd As Double

        xy(0) = x1 * y1
        xy(1) = x2 * y2
        xx(0) = x1 * x1
        xx(1) = x2 * x2

        n1 = x1 + x2
        n2 = y1 + y2
        m1 = xy(0) + xy(1)
        m2 = xx(0) + xx(1)
        d1 = n1 * n1
        ' d2 equals (x1 - x2) squared, so it is zero exactly when both x values match and the
        ' slope is undefined.
        d2 = (2 * m2) - d1

        If d2 <> 0 Then
            multd = ((2 * m1) - (n1 * n2)) / d2
            biasd = (n2 - (multd * n1)) / 2
            mult = CSng(multd)
            bias = CSng(biasd)
            ' Fits with a slope outside -100..100 or a bias outside ±1e6 are rejected. A False
            ' isok always comes with the identity fallback of mult 1 and bias 0.
            If MathBoxSingleIsInRange(mult, -100.0, 100.0) And MathBoxSingleIsInRange(bias, -1000000.0, 1000000.0) Then
                isok = True
            Else
                isok = False
                mult = 1.0
                bias = 0.0
            End If
        Else
            isok = False
            mult = 1.0
            bias = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Reads eight hex digits at offset as an IEEE 754 single, first pair most significant. If they
    ''' equal blanktest, the field counts as empty and yields 0.
    ''' </summary>
    Public Function MathBoxParseIEEESingle(ByVal buffer As String, ByVal offset As Integer, ByVal blanktest As String, ByRef resultvalue As Single) As Boolean
        ' The text's first byte goes into bytes(3) so that BitConverter, which reads the machine's
        ' byte order, treats it as most significant on little-endian hardware. ToSingle uses only
        ' elements 0 to 3.
        Dim bytes(0 To 4) As Byte

        Try
            ' A buffer too short for eight characters after offset, or a non-hex pair, throws. The
            ' catch below turns that into False with a result of 0.
            If buffer.Substring(offset, 8) = blanktest Then
                resultvalue = 0.0
                Return True
            End If

            ' parse
            bytes(3) = Byte.Parse(buffer.Substring(offset + 0, 2), System.Globalization.NumberStyles.AllowHexSpecifier, System.Globalization.CultureInfo.CurrentCulture)
            bytes(2) = Byte.Parse(buffer.Substring(offset + 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier, System.Globalization.CultureInfo.CurrentCulture)
            bytes(1) = Byte.Parse(buffer.Substring(offset + 4, 2), System.Globalization.NumberStyles.AllowHexSpecifier, System.Globalization.CultureInfo.CurrentCulture)
            bytes(0) = Byte.Parse(buffer.Substring(offset + 6, 2), System.Globalization.NumberStyles.AllowHexSpecifier, System.Globalization.CultureInfo.CurrentCulture)

            ' convert bytes to single
            resultvalue = BitConverter.ToSingle(bytes, 0)

            Return True
        Catch ex As Exception
            resultvalue = 0.0
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns how far value1 falls short of value2 as a percentage of value2, e.g. 75 against 100
    ''' gives 25. A value2 of zero or less returns 100.
    ''' </summary>
    Public Function MathBoxPercentageRatioInt(ByVal value1 As Integer, ByVal value2 As Integer) As Double
        Dim retval As Double

        retval = 100.0
        If value2 > 0 Then
            retval = value2 - value1
            retval /= value2
            retval *= 100.0
        End If
        Return retval
    End Function

    '--
#Region "Average Gain Method"

    ''' <summary>
    ''' Running state for agmCalculation, kept between calls so that each new value blends into the
    ''' previous mean.
    ''' </summary>
    Private agm_mean As Double = 0.0
    Private agm_mean_old As Double = 0.0
    Private agm_wf As Double = 1.0
    Private agm_wf_old As Double = 1.0

    Private Sub agmCalculation(ByVal newvalue As UInt16)
        Try
            agm_wf_old = agm_wf
            ' The weight is log10((mean + 1) / 4444), divided by the new value and then by the
            ' previous weight.
            agm_wf = Math.Log10((agm_mean + 1.0) / 4444.0)
            agm_wf /= newvalue
            agm_wf /= agm_wf_old
            ' A newvalue of 0 or a previous weight of 0 makes the weight infinite or NaN, and
            ' these checks reset it to 0.
            If Double.IsNegativeInfinity(agm_wf) Then agm_wf = 0.0
            If Double.IsPositiveInfinity(agm_wf) Then agm_wf = 0.0
            If Double.IsInfinity(agm_wf) Then agm_wf = 0.0
            If Double.IsNaN(agm_wf) Then agm_wf = 0.0
            agm_mean_old = agm_mean
            ' The new mean is (newvalue + oldMean * w) / (w + 1), a weighted blend. With w at 0 it
            ' simply becomes newvalue.
            agm_mean = newvalue + (agm_mean_old * agm_wf)
            agm_mean /= agm_wf + 1.0
        Catch ex As Exception
            ' Any exception discards the running mean and restarts it from zero.
            agm_mean = 0.0
        End Try
    End Sub

#End Region
#End Region

End Module
