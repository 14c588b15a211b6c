' Holds one decoded RadHound stream packet and moves it between three forms. strParse decodes a
' hex-character packet string, csvRecord writes a comma-separated log line and csvParseRecord
' reads that line back, and read-only properties format the public fields for a categorized
' property view. strParse and csvParseRecord fill the same public fields that the properties,
' csvRecord, CopyFrom and the status helpers read; Reset restores defaults at the start of each
' strParse call and again after any decode exception. Five readings (gross, alpha, window,
' battery, high voltage) share one structRHRingBuffer layout in rh_buffers, indexed by the
' RINGBUFFER_ constants, and the CSV column order is fixed by the FIELDINDEX_ constants. Freshness
' is judged from packet_datestamp, which a successful strParse sets to the local time of decoding.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Public Class classRadHoundStreamData
    ''' <summary>
    ''' Column positions of each value in a CSV record, counted from the offset passed to
    ''' csvParseRecord. csvRecord writes values in this same order, so the two must change together.
    ''' </summary>
    Private Const FIELDINDEX_DATESTAMP As Integer = 0
    Private Const FIELDINDEX_CRC16 As Integer = 1
    Private Const FIELDINDEX_LENGTH As Integer = 2
    Private Const FIELDINDEX_PARSERESULT As Integer = 3
    Private Const FIELDINDEX_VMAJOR As Integer = 4
    Private Const FIELDINDEX_VBUILD As Integer = 5
    Private Const FIELDINDEX_VSTREAM As Integer = 6
    Private Const FIELDINDEX_UID As Integer = 7
    Private Const FIELDINDEX_CFGCRC As Integer = 8
    Private Const FIELDINDEX_OPMODE As Integer = 9
    Private Const FIELDINDEX_DPAGE As Integer = 10
    Private Const FIELDINDEX_DMODE As Integer = 11
    ''' <summary>
    ''' Start of the ring buffer columns: buffer i's first column is 18 + 5 * i, so the battery
    ''' block (i = 3) starts at 33 and the HV block (i = 4) at 38, in the new, mean, ring n, ring
    ''' max, units order csvParseRecord relies on.
    ''' </summary>
    Private Const FIELDINDEX_COUNTER As Integer = 12
    Private Const FIELDINDEX_FLAGS_GENERAL As Integer = 13
    Private Const FIELDINDEX_FLAGS_FAULT As Integer = 14
    Private Const FIELDINDEX_FLAGS_OVERRANGE As Integer = 15
    Private Const FIELDINDEX_FLAGS_SOUND As Integer = 16
    Private Const FIELDINDEX_FLAGS_ALARM As Integer = 17
    Private Const FIELDINDEX_GC_NEW As Integer = 18
    Private Const FIELDINDEX_GC_MEAN As Integer = 19
    Private Const FIELDINDEX_GC_RINGN As Integer = 20
    Private Const FIELDINDEX_GC_RINGM As Integer = 21
    Private Const FIELDINDEX_GC_UNITS As Integer = 22
    Private Const FIELDINDEX_AC_NEW As Integer = 23
    Private Const FIELDINDEX_AC_MEAN As Integer = 24
    Private Const FIELDINDEX_AC_RINGN As Integer = 25
    Private Const FIELDINDEX_AC_RINGM As Integer = 26
    Private Const FIELDINDEX_AC_UNITS As Integer = 27
    Private Const FIELDINDEX_WC_NEW As Integer = 28
    Private Const FIELDINDEX_WC_MEAN As Integer = 29
    Private Const FIELDINDEX_WC_RINGN As Integer = 30
    Private Const FIELDINDEX_WC_RINGM As Integer = 31
    Private Const FIELDINDEX_WC_UNITS As Integer = 32
    Private Const FIELDINDEX_BAT_NEW As Integer = 33
    Private Const FIELDINDEX_BAT_MEAN As Integer = 34
    Private Const FIELDINDEX_BAT_RINGN As Integer = 35
    Private Const FIELDINDEX_BAT_RINGM As Integer = 36
    ''' <summary>
    ''' After the five buffer blocks end at column 42, the four cached HV settings and the battery
    ''' profile take the last columns, 43 to 47.
    ''' </summary>
    Private Const FIELDINDEX_BAT_UNITS As Integer = 37
    Private Const FIELDINDEX_HVT_NEW As Integer = 38
    Private Const FIELDINDEX_HVT_MEAN As Integer = 39
    Private Const FIELDINDEX_HVT_RINGN As Integer = 40
    Private Const FIELDINDEX_HVT_RINGM As Integer = 41
    Private Const FIELDINDEX_HVT_UNITS As Integer = 42
    Private Const FIELDINDEX_HVT_LIMITER As Integer = 43
    Private Const FIELDINDEX_HVT_DESIRED As Integer = 44
    Private Const FIELDINDEX_HVT_EXPECTED As Integer = 45
    Private Const FIELDINDEX_HVT_TOLERANCE As Integer = 46
    Private Const FIELDINDEX_BAT_PROFILE As Integer = 47


    ''' <summary>
    ''' Number of CSV columns, 0 to 47; field_names and field_descriptions are sized from it.
    ''' </summary>
    Private Const FIELDINDEX_COUNT As Integer = 48
    ''' <summary>
    ''' Short column names that buildNamesAndDescriptions stores into field_names at their
    ''' FIELDINDEX_ position.
    ''' </summary>
    Private Const FIELDNAME_DATESTAMP As String = "DateStamp"
    Private Const FIELDNAME_CRC16 As String = "CRC16"
    Private Const FIELDNAME_LENGTH As String = "Length"
    Private Const FIELDNAME_PARSERESULT As String = "ParseResult"
    Private Const FIELDNAME_VMAJOR As String = "VerMajor"
    Private Const FIELDNAME_VBUILD As String = "VerBuild"
    Private Const FIELDNAME_VSTREAM As String = "VerStream"
    Private Const FIELDNAME_UID As String = "UID"
    Private Const FIELDNAME_CFGCRC As String = "CFGCRC"
    Private Const FIELDNAME_OPMODE As String = "OpMode"
    Private Const FIELDNAME_DPAGE As String = "DisplayPage"
    Private Const FIELDNAME_DMODE As String = "DisplayMode"
    Private Const FIELDNAME_COUNTER As String = "Counter"
    Private Const FIELDNAME_FLAGS_GENERAL As String = "FlagsGeneral"
    Private Const FIELDNAME_FLAGS_FAULT As String = "FlagsFault"
    Private Const FIELDNAME_FLAGS_OVERRANGE As String = "FlagsOverrange"
    Private Const FIELDNAME_FLAGS_SOUND As String = "FlagsSound"
    Private Const FIELDNAME_FLAGS_ALARM As String = "FlagsAlarm"
    Private Const FIELDNAME_RING_NEW As String = "New"
    Private Const FIELDNAME_RING_MEAN As String = "Mean"
    Private Const FIELDNAME_RING_N As String = "RingN"
    Private Const FIELDNAME_RING_M As String = "RingMax"
    Private Const FIELDNAME_RING_UNITS As String = "Units"
    Private Const FIELDNAME_HV_LIMITER As String = "HV_Limiter"
    Private Const FIELDNAME_HV_DESIRED As String = "HV_Desired"
    Private Const FIELDNAME_HV_EXPECTED As String = "HV_Expected"
    Private Const FIELDNAME_HV_TOLERANCE As String = "HV_Tolerance"
    Private Const FIELDNAME_BAT_PROFILE As String = "BAT_Profile"

    ''' <summary>
    ''' Description strings shared by the Description attributes on the display properties and by
    ''' field_descriptions.
    ''' </summary>
    Private Const FIELDDESC_DATESTAMP As String = "datestamp for this packet"
    Private Const FIELDDESC_CRC16 As String = "checksum for this packet"
    Private Const FIELDDESC_LENGTH As String = "packet length in bytes"
    Private Const FIELDDESC_PARSERESULT As String = "result of last parse operation"
    Private Const FIELDDESC_VMAJOR As String = "major version number of firmware"
    Private Const FIELDDESC_VBUILD As String = "minor build number of firmware"
    Private Const FIELDDESC_VSTREAM As String = "stream version number"
    Private Const FIELDDESC_UID As String = "unique ID for this NEMO"
    Private Const FIELDDESC_CFGCRC As String = "current checksum of configuration block for this NEMO"
    Private Const FIELDDESC_OPMODE As String = "radhound op mode"
    Private Const FIELDDESC_DPAGE As String = "radhound display page"
    Private Const FIELDDESC_DMODE As String = "radhound display mode"
    Private Const FIELDDESC_COUNTER As String = "streamt counter"
    Private Const FIELDDESC_FLAGS_GENERAL As String = "general flags"
    Private Const FIELDDESC_FLAGS_FAULT As String = "fault flags"
    Private Const FIELDDESC_FLAGS_OVERRANGE As String = "overrange flags"
    Private Const FIELDDESC_FLAGS_SOUND As String = "sound flags"
    Private Const FIELDDESC_FLAGS_ALARM As String = "alarm flags"
    Private Const FIELDDESC_RING_NEW As String = "new"
    Private Const FIELDDESC_RING_MEAN As String = "mean"
    Private Const FIELDDESC_RING_N As String = "buffer size"
    Private Const FIELDDESC_RING_M As String = "buffer max"
    Private Const FIELDDESC_RING_UNITS As String = "units"
    Private Const FIELDDESC_HV_LIMITER As String = "HV_Limiter"
    Private Const FIELDDESC_HV_DESIRED As String = "HV_Desired"
    Private Const FIELDDESC_HV_EXPECTED As String = "HV_Expected"
    Private Const FIELDDESC_HV_TOLERANCE As String = "HV_Tolerance"
    Private Const FIELDDESC_BAT_PROFILE As String = "BAT_Profile"

    ''' <summary>
    ''' The number prefix makes the property categories sort in this order.
    ''' </summary>
    Private Const PROPERTYGROUP_PACKET As String = "01 Packet"
    Private Const PROPERTYGROUP_RADHOUND As String = "02 Radhound"
    Private Const PROPERTYGROUP_REGISTERS As String = "03 Flags"
    Private Const PROPERTYGROUP_GROSS As String = "04 Gross Counts"
    Private Const PROPERTYGROUP_ALPHA As String = "05 Alpha Counts"
    Private Const PROPERTYGROUP_WINDOW As String = "06 Window Counts"
    Private Const PROPERTYGROUP_BATTERY As String = "07 Battery"
    Private Const PROPERTYGROUP_HV As String = "08 High Voltage"

    ''' <summary>
    ''' Selects which flag byte isStatusBitSet tests. Numbering starts at 1, so 0 or any undefined
    ''' value matches no case and is tested against an all-zero register.
    ''' </summary>
    Public Enum enumRadHoundRegister
        Flags_General = 1
        Flags_Fault
        Flags_Overrange
        Flags_Sound
        Flags_Alarm
    End Enum
    ''' <summary>
    ''' Numbered from 1, one higher than the matching RINGBUFFER_ constants (Gross = 1 but
    ''' RINGBUFFER_GROSS = 0), so its values cannot index rh_buffers directly.
    ''' </summary>
    Public Enum enumRadHoundValue
        Gross = 1
        Alpha
        BetaGamma
        Battery
        HV
    End Enum
    ''' <summary>
    ''' Bit masks for isStatusBitSet: the fault masks test bits 0, 1 and 2 of rh_flags_fault, and
    ''' the general mask tests bit 3 of rh_flags_general. Combining masks with Or tests several bits
    ''' at once, and the test then passes if any one of them is set.
    ''' </summary>
    Public Const MASK_GENERAL_USEDEADTIME As Integer = 8
    Public Const MASK_FAULT_NVRFAIL As Byte = 1
    Public Const MASK_FAULT_HVFAIL As Byte = 2
    Public Const MASK_FAULT_BATFAIL As Byte = 4

#Region "Enumerations"
    ''' <summary>
    ''' Outcome kept in packet_parseresult. Empty is the state after Reset, and csvRecord stores the
    ''' integer value, so a log line carries the outcome it was written with.
    ''' </summary>
    Public Enum enumPacketParseResult As Integer
        Success = 0
        Empty
        Error_BadChecksum
        Error_UnknownPacketVersion
        Error_ParseException
    End Enum
    ''' <summary>
    ''' Backed by Byte so csvRecord can write each value with CByte and csvParseRecord can read it
    ''' back with Byte.Parse.
    ''' </summary>
    Public Enum enumRHBatteryProfile As Byte
        Li_Ion = 0
        Alkaline = 1
    End Enum
    Public Enum enumRHDisplayMode As Byte
        GrossCounts = 0
        Integrator
        Histogram
        AlphaCounts
        WindowCounts
        AlphaAndBeta
        HighVoltageReadback
        BatteryReadback
    End Enum
    Public Enum enumRHDisplayPage As Byte
        SplashScreen = 0
        Menu
        Activity
        HVSetup
        SystemMessage
        StatusScreen
        PasscodeEntry
    End Enum
    Public Enum enumRHOpMode As Byte
        Ratemeter = 0
        AlphaBeta
        DoseRate
    End Enum
    ''' <summary>
    ''' Unit code stored in each ring buffer: count units take 0 to 2 and voltage units 10 and 11. A
    ''' value with its units displays as, for example, "12.5 CPS", while an unlisted code prints as
    ''' a bare number.
    ''' </summary>
    Public Enum enumRHUnits As Byte
        CPS
        CPM
        Sv_h
        mV = 10
        V
    End Enum
#End Region

#Region " PACKET ELEMENTS "
    ''' <summary>
    ''' Uses the DateTime default string form for the current culture, unlike csvRecord, which
    ''' writes a fixed dd/MM/yyyy pattern with tenths of a second.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_PACKET), Description(FIELDDESC_DATESTAMP)> ReadOnly Property DateStamp() As String
        Get
            Return packet_datestamp.ToString
        End Get
    End Property
    ''' <summary>
    ''' Lower-case hex of at least four digits behind 0x; a CRC of 4660 shows as 0x1234.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_PACKET), Description(FIELDDESC_CRC16)> ReadOnly Property ChecksumPacket() As String
        Get
            Return "0x" & packet_crc16.ToString("x4")
        End Get
    End Property
    ''' <summary>
    ''' Payload length in characters, fixed by the stream version in strParse (155 for version 1)
    ''' rather than measured from the input. It stays 0 after Reset or for an unknown version.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_PACKET), Description(FIELDDESC_LENGTH)> ReadOnly Property PacketLength() As Byte
        Get
            Return packet_length
        End Get
    End Property
    ''' <summary>
    ''' The text strParse cut from the input, or "empty" after Reset. A decode exception resets it
    ''' to "empty", while a checksum failure keeps the cut text.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_PACKET), Description("Raw Data")> ReadOnly Property RawData() As String
        Get
            Return packet_raw
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_PACKET), Description(FIELDDESC_PARSERESULT)> ReadOnly Property ParseResult() As enumPacketParseResult
        Get
            Return packet_parseresult
        End Get
    End Property
    ''' <summary>
    ''' Shows "&lt;Unknown&gt;" unless packet_parseresult is Success, whether that came from
    ''' strParse or from a loaded CSV record.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description("firmware version")> ReadOnly Property FirmwareVersion() As String
        Get
            Return versionString()
        End Get
    End Property
#End Region
#Region " RADHOUND DATA ELEMENTS "
    ''' <summary>
    ''' The packet holds the UID in four hex digits and csvParseRecord uses UInt16.Parse, so the
    ''' value is always 0 to 65535.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_UID)> ReadOnly Property UID() As Integer
        Get
            Return rh_uid
        End Get
    End Property

    ''' <summary>
    ''' Op mode, display page and display mode are single hex digits in the packet, cast to their
    ''' enums without a range check. Values 0 to 15 can therefore arrive, and undefined ones display
    ''' as numbers.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_OPMODE)> ReadOnly Property OpMode() As enumRHOpMode
        Get
            Return rh_opmode
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_DPAGE)> ReadOnly Property DisplayPage() As enumRHDisplayPage
        Get
            Return rh_dpage
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_DMODE)> ReadOnly Property DisplayMode() As enumRHDisplayMode
        Get
            Return rh_dmode
        End Get
    End Property
    ''' <summary>
    ''' Backed by a Byte, so it runs 0 to 255 even though the property is typed Integer.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_COUNTER)> ReadOnly Property EventCounter() As Integer
        Get
            Return rh_counter
        End Get
    End Property

    ''' <summary>
    ''' Same 0x-prefixed lower-case hex form as ChecksumPacket, for the configuration CRC decoded
    ''' after the five flag bytes.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_RADHOUND), Description(FIELDDESC_CFGCRC)> ReadOnly Property ChecksumConfig() As String
        Get
            Return "0x" & rh_cfg_crc16.ToString("x4")
        End Get
    End Property
#End Region
    ' REGISTER DATA
#Region " REGISTER DATA "
    ''' <summary>
    ''' Each flag property passes the raw byte to moduleStringBox.StringBoxBinaryByte with the
    ''' WithDecimal format. Individual bits are tested through isStatusBitSet instead.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_REGISTERS), Description(FIELDDESC_FLAGS_GENERAL)> ReadOnly Property FlagsGeneral() As String
        Get
            Return moduleStringBox.StringBoxBinaryByte(rh_flags_general, moduleStringBox.enumStringBoxBinaryFormat.WithDecimal)
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_REGISTERS), Description(FIELDDESC_FLAGS_GENERAL)> ReadOnly Property FlagsFault() As String
        Get
            Return moduleStringBox.StringBoxBinaryByte(rh_flags_fault, moduleStringBox.enumStringBoxBinaryFormat.WithDecimal)
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_REGISTERS), Description(FIELDDESC_FLAGS_GENERAL)> ReadOnly Property FlagsOverrange() As String
        Get
            Return moduleStringBox.StringBoxBinaryByte(rh_flags_overrange, moduleStringBox.enumStringBoxBinaryFormat.WithDecimal)
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_REGISTERS), Description(FIELDDESC_FLAGS_GENERAL)> ReadOnly Property FlagsSound() As String
        Get
            Return moduleStringBox.StringBoxBinaryByte(rh_flags_sound, moduleStringBox.enumStringBoxBinaryFormat.WithDecimal)
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_REGISTERS), Description(FIELDDESC_FLAGS_GENERAL)> ReadOnly Property FlagsAlarm() As String
        Get
            Return moduleStringBox.StringBoxBinaryByte(rh_flags_alarm, moduleStringBox.enumStringBoxBinaryFormat.WithDecimal)
        End Get
    End Property

#End Region
#Region " GROSS COUNTS "
    ''' <summary>
    ''' Concatenation converts the Single in the current culture and appends the unit enum name:
    ''' 12.5 with CPS gives "12.5 CPS". The alpha, window, battery and HV value properties follow
    ''' the same pattern on their own rh_buffers entry.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_GROSS), Description("new (gross)")> ReadOnly Property GrossNewValue() As String
        Get
            Return rh_buffers(RINGBUFFER_GROSS).value_new & " " & rh_buffers(RINGBUFFER_GROSS).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_GROSS), Description("mean (gross)")> ReadOnly Property GrossMeanValue() As String
        Get
            Return rh_buffers(RINGBUFFER_GROSS).value_mean & " " & rh_buffers(RINGBUFFER_GROSS).value_units.ToString
        End Get
    End Property
    ''' <summary>
    ''' Shows fill against capacity as "n of max": ring_n 8 with ring_max 16 gives "8 of 16". Both
    ''' values are bytes, so 0 to 255.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_GROSS), Description("ringbuffer (gross)")> ReadOnly Property GrossRingBuffer() As String
        Get
            Return rh_buffers(RINGBUFFER_GROSS).ring_n & " of " & rh_buffers(RINGBUFFER_GROSS).ring_max
        End Get
    End Property

#End Region
#Region " ALPHA COUNTS "
    <CategoryAttribute(PROPERTYGROUP_ALPHA), Description("new (alpha)")> ReadOnly Property AlphaNewValue() As String
        Get
            Return rh_buffers(RINGBUFFER_ALPHA).value_new & " " & rh_buffers(RINGBUFFER_ALPHA).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_ALPHA), Description("mean (alpha)")> ReadOnly Property AlphaMeanValue() As String
        Get
            Return rh_buffers(RINGBUFFER_ALPHA).value_mean & " " & rh_buffers(RINGBUFFER_ALPHA).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_ALPHA), Description("Alpha RingBuffer")> ReadOnly Property AlphaRingBuffer() As String
        Get
            Return rh_buffers(RINGBUFFER_ALPHA).ring_n & " of " & rh_buffers(RINGBUFFER_ALPHA).ring_max
        End Get
    End Property

#End Region
#Region " WINDOW COUNTS "
    <CategoryAttribute(PROPERTYGROUP_WINDOW), Description("new (window)")> ReadOnly Property WindowNewValue() As String
        Get
            Return rh_buffers(RINGBUFFER_WINDOW).value_new & " " & rh_buffers(RINGBUFFER_WINDOW).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_WINDOW), Description("mean (window)")> ReadOnly Property WindowMeanValue() As String
        Get
            Return rh_buffers(RINGBUFFER_WINDOW).value_mean & " " & rh_buffers(RINGBUFFER_WINDOW).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_WINDOW), Description("Window RingBuffer")> ReadOnly Property WindowRingBuffer() As String
        Get
            Return rh_buffers(RINGBUFFER_WINDOW).ring_n & " of " & rh_buffers(RINGBUFFER_WINDOW).ring_max
        End Get
    End Property

#End Region
#Region " BATTERY "
    <CategoryAttribute(PROPERTYGROUP_BATTERY), Description("new (battery)")> ReadOnly Property BatteryNewValue() As String
        Get
            Return rh_buffers(RINGBUFFER_BAT).value_new & " " & rh_buffers(RINGBUFFER_BAT).value_units.ToString
        End Get
    End Property
    ''' <summary>
    ''' Unlike the count means, the battery and HV means are rounded to whole units by the "0"
    ''' format, so a mean of 3712.6 mV shows as "3713 mV".
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_BATTERY), Description("mean (battery)")> ReadOnly Property BatteryMeanValue() As String
        Get
            Return rh_buffers(RINGBUFFER_BAT).value_mean.ToString("0") & " " & rh_buffers(RINGBUFFER_BAT).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_BATTERY), Description("Battery RingBuffer")> ReadOnly Property BatteryRingBuffer() As String
        Get
            Return rh_buffers(RINGBUFFER_BAT).ring_n & " of " & rh_buffers(RINGBUFFER_BAT).ring_max
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_BATTERY), Description(FIELDDESC_BAT_PROFILE)> ReadOnly Property BatteryProfile() As enumRHBatteryProfile
        Get
            Return rh_bat_profile
        End Get
    End Property
#End Region
#Region " HIGH VOLTAGE "
    <CategoryAttribute(PROPERTYGROUP_HV), Description("new (HV)")> ReadOnly Property HVNewValue() As String
        Get
            Return rh_buffers(RINGBUFFER_HVT).value_new & " " & rh_buffers(RINGBUFFER_HVT).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_HV), Description("mean (HV)")> ReadOnly Property HVMeanValue() As String
        Get
            Return rh_buffers(RINGBUFFER_HVT).value_mean.ToString("0") & " " & rh_buffers(RINGBUFFER_HVT).value_units.ToString
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_HV), Description("HV RingBuffer")> ReadOnly Property HVRingBuffer() As String
        Get
            Return rh_buffers(RINGBUFFER_HVT).ring_n & " of " & rh_buffers(RINGBUFFER_HVT).ring_max
        End Get
    End Property
    ''' <summary>
    ''' The four HV settings come from four-hex-digit packet fields and UInt16 CSV parsing, so each
    ''' holds 0 to 65535.
    ''' </summary>
    <CategoryAttribute(PROPERTYGROUP_HV), Description(FIELDDESC_HV_LIMITER)> ReadOnly Property HVLimiter() As Integer
        Get
            Return rh_hv_limiter
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_HV), Description(FIELDDESC_HV_DESIRED)> ReadOnly Property HVDesired() As Integer
        Get
            Return rh_hv_desired
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_HV), Description(FIELDDESC_HV_EXPECTED)> ReadOnly Property HVExpected() As Integer
        Get
            Return rh_hv_expected
        End Get
    End Property
    <CategoryAttribute(PROPERTYGROUP_HV), Description(FIELDDESC_HV_TOLERANCE)> ReadOnly Property HVTolerance() As Integer
        Get
            Return rh_hv_tolerance
        End Get
    End Property
#End Region
    ' PACKET DATA
#Region " PACKET ELEMENTS "
    ''' <summary>
    ''' These public fields are the real state; the properties above only format them, and strParse,
    ''' csvParseRecord, CopyFrom and Reset write them directly.
    ''' </summary>
    Public packet_datestamp As DateTime
    Public packet_crc16 As Integer
    Public packet_length As Byte
    Public packet_raw As String
    Public packet_parseresult As enumPacketParseResult
#End Region
#Region " RADHOUND DATA ELEMENTS "
    ''' <summary>
    ''' The packet carries major in one hex digit (0 to 15) and build in two (0 to 255).
    ''' version_stream comes from the first character and selects the layout strParse decodes.
    ''' </summary>
    Public version_major As Byte
    Public version_build As Byte
    Public version_stream As Byte
    Public rh_uid As Integer
    Public rh_cfg_crc16 As Integer
    Public rh_opmode As enumRHOpMode
    Public rh_dpage As enumRHDisplayPage
    Public rh_dmode As enumRHDisplayMode
    Public rh_counter As Byte
#End Region
    ' REGISTER DATA
#Region " REGISTER DATA "
    ''' <summary>
    ''' Raw flag bytes, two hex digits each in the packet; isStatusBitSet picks one by
    ''' enumRadHoundRegister.
    ''' </summary>
    Public rh_flags_general As Byte
    Public rh_flags_fault As Byte
    Public rh_flags_overrange As Byte
    Public rh_flags_sound As Byte
    Public rh_flags_alarm As Byte
#End Region
    ' CACHED DATA
#Region "CACHED DATA"
    ''' <summary>
    ''' HV settings and battery profile, decoded after the ring buffers at the end of the packet and
    ''' written last in the CSV record.
    ''' </summary>
    Public rh_hv_limiter As Integer
    Public rh_hv_desired As Integer
    Public rh_hv_expected As Integer
    Public rh_hv_tolerance As Integer
    Public rh_bat_profile As enumRHBatteryProfile

    ''' <summary>
    ''' Indexes into rh_buffers. strParse, csvParseRecord and csvRecord all walk the buffers in this
    ''' order, so reordering them shifts both the packet and the CSV layouts.
    ''' </summary>
    Public Const RINGBUFFER_GROSS As Integer = 0
    Public Const RINGBUFFER_ALPHA As Integer = 1
    Public Const RINGBUFFER_WINDOW As Integer = 2
    Public Const RINGBUFFER_BAT As Integer = 3
    Public Const RINGBUFFER_HVT As Integer = 4
    Public Const RINGBUFFER_COUNT As Integer = 5
    ''' <summary>
    ''' Its only member aliases the gross buffer index 0.
    ''' </summary>
    Public Enum enumRadHoundBuffer
        rawCounts = RINGBUFFER_GROSS
    End Enum

    ''' <summary>
    ''' One reading: latest value, running mean, fill count, capacity and a unit code. In the packet
    ''' it spans 22 hex characters (8 + 8 + 2 + 2 + 2).
    ''' </summary>
    Structure structRHRingBuffer
        Dim value_new As Single
        Dim value_mean As Single
        Dim ring_n As Byte
        Dim ring_max As Byte
        Dim value_units As enumRHUnits
    End Structure
    ''' <summary>
    ''' Array of a value type: members are written through the array index, because changing a local
    ''' copy of an element would leave the array unchanged.
    ''' </summary>
    Public rh_buffers(RINGBUFFER_COUNT) As structRHRingBuffer

    ''' <summary>
    ''' Per-column name and description in FIELDINDEX_ order, filled by the constructor.
    ''' </summary>
    Private field_names(FIELDINDEX_COUNT) As String
    Private field_descriptions(FIELDINDEX_COUNT) As String
#End Region
#Region " construction / deconstruction "
    ''' <summary>
    ''' Builds the column names, then resets. The reset datestamp is the construction time, so a new
    ''' instance counts as fresh until its age passes the caller's limit.
    ''' </summary>
    Public Sub New()
        buildNamesAndDescriptions()
        Reset()
    End Sub

    ''' <summary>
    ''' Copies every decoded and cached field, and each of the five ring buffers member by member; a
    ''' Nothing source leaves this instance unchanged. field_names and field_descriptions are not
    ''' copied because every instance builds the same values in its constructor.
    ''' </summary>
    Public Sub CopyFrom(ByVal source As classRadHoundStreamData)
        If source Is Nothing Then Return
        packet_datestamp = source.packet_datestamp
        packet_crc16 = source.packet_crc16
        packet_length = source.packet_length
        packet_raw = source.packet_raw
        packet_parseresult = source.packet_parseresult
        version_major = source.version_major
        version_build = source.version_build
        version_stream = source.version_stream
        rh_uid = source.rh_uid
        rh_cfg_crc16 = source.rh_cfg_crc16
        rh_opmode = source.rh_opmode
        rh_dpage = source.rh_dpage
        rh_dmode = source.rh_dmode
        rh_counter = source.rh_counter
        rh_flags_general = source.rh_flags_general
        rh_flags_fault = source.rh_flags_fault
        rh_flags_overrange = source.rh_flags_overrange
        rh_flags_sound = source.rh_flags_sound
        rh_flags_alarm = source.rh_flags_alarm
        rh_hv_limiter = source.rh_hv_limiter
        rh_hv_desired = source.rh_hv_desired
        rh_hv_expected = source.rh_hv_expected
        rh_hv_tolerance = source.rh_hv_tolerance
        rh_bat_profile = source.rh_bat_profile
        For index As Integer = 0 To RINGBUFFER_COUNT - 1
            rh_buffers(index).value_new = source.rh_buffers(index).value_new
            rh_buffers(index).value_mean = source.rh_buffers(index).value_mean
            rh_buffers(index).ring_n = source.rh_buffers(index).ring_n
            rh_buffers(index).ring_max = source.rh_buffers(index).ring_max
            rh_buffers(index).value_units = source.rh_buffers(index).value_units
        Next
    End Sub
    ''' <summary>
    ''' Returns every field to a defined default: zeros, the first member of each device enum, CPS
    ''' units and Empty as the parse result. packet_datestamp becomes the current time rather than a
    ''' zero date, so PacketAge after a Reset counts from the reset.
    ''' </summary>
    Public Sub Reset()
        packet_datestamp = Now
        packet_crc16 = 0
        packet_length = 0
        packet_raw = "empty"
        packet_parseresult = enumPacketParseResult.Empty

        version_major = 0
        version_build = 0
        version_stream = 0
        rh_uid = 0
        rh_cfg_crc16 = 0
        rh_opmode = enumRHOpMode.Ratemeter
        rh_dpage = enumRHDisplayPage.SplashScreen
        rh_dmode = enumRHDisplayMode.GrossCounts
        rh_counter = 0
        rh_flags_general = 0
        rh_flags_fault = 0
        rh_flags_overrange = 0
        rh_flags_sound = 0
        rh_flags_alarm = 0

        rh_hv_limiter = 0
        rh_hv_desired = 0
        rh_hv_expected = 0
        rh_hv_tolerance = 0
        rh_bat_profile = enumRHBatteryProfile.Li_Ion
        For index As Integer = 0 To RINGBUFFER_COUNT - 1
            rh_buffers(index).value_new = 0.0F
            rh_buffers(index).value_mean = 0.0F
            rh_buffers(index).ring_n = 0
            rh_buffers(index).ring_max = 0
            rh_buffers(index).value_units = enumRHUnits.CPS
        Next
    End Sub
    ''' <summary>
    ''' Fills both arrays by FIELDINDEX_ position, so a CSV column's name and description share its
    ''' index. Calling it again rewrites the same values.
    ''' </summary>
    Public Sub buildNamesAndDescriptions()
        field_names(FIELDINDEX_DATESTAMP) = FIELDNAME_DATESTAMP
        field_names(FIELDINDEX_CRC16) = FIELDNAME_CRC16
        field_names(FIELDINDEX_LENGTH) = FIELDNAME_LENGTH
        field_names(FIELDINDEX_PARSERESULT) = FIELDNAME_PARSERESULT
        field_names(FIELDINDEX_VMAJOR) = FIELDNAME_VMAJOR
        field_names(FIELDINDEX_VBUILD) = FIELDNAME_VBUILD
        field_names(FIELDINDEX_VSTREAM) = FIELDNAME_VSTREAM
        field_names(FIELDINDEX_UID) = FIELDNAME_UID
        field_names(FIELDINDEX_CFGCRC) = FIELDNAME_CFGCRC
        field_names(FIELDINDEX_OPMODE) = FIELDNAME_OPMODE
        field_names(FIELDINDEX_DPAGE) = FIELDNAME_DPAGE
        field_names(FIELDINDEX_DMODE) = FIELDNAME_DMODE
        field_names(FIELDINDEX_COUNTER) = FIELDNAME_COUNTER
        field_names(FIELDINDEX_FLAGS_GENERAL) = FIELDNAME_FLAGS_GENERAL
        field_names(FIELDINDEX_FLAGS_FAULT) = FIELDNAME_FLAGS_FAULT
        field_names(FIELDINDEX_FLAGS_OVERRANGE) = FIELDNAME_FLAGS_OVERRANGE
        field_names(FIELDINDEX_FLAGS_SOUND) = FIELDNAME_FLAGS_SOUND
        field_names(FIELDINDEX_FLAGS_ALARM) = FIELDNAME_FLAGS_ALARM
        field_names(FIELDINDEX_HVT_LIMITER) = FIELDNAME_HV_LIMITER
        field_names(FIELDINDEX_HVT_EXPECTED) = FIELDNAME_HV_EXPECTED
        field_names(FIELDINDEX_HVT_DESIRED) = FIELDNAME_HV_DESIRED
        field_names(FIELDINDEX_HVT_TOLERANCE) = FIELDNAME_HV_TOLERANCE
        field_names(FIELDINDEX_BAT_PROFILE) = FIELDNAME_BAT_PROFILE
        field_names(FIELDINDEX_GC_NEW) = "GrossNew"
        field_names(FIELDINDEX_GC_MEAN) = "GrossMean"
        field_names(FIELDINDEX_GC_RINGN) = "GrossRingN"
        field_names(FIELDINDEX_GC_RINGM) = "GrossRingMax"
        field_names(FIELDINDEX_GC_UNITS) = "GrossUnits"
        field_names(FIELDINDEX_AC_NEW) = "AlphaNew"
        field_names(FIELDINDEX_AC_MEAN) = "AlphaMean"
        field_names(FIELDINDEX_AC_RINGN) = "AlphaRingN"
        field_names(FIELDINDEX_AC_RINGM) = "AlphaRingMax"
        field_names(FIELDINDEX_AC_UNITS) = "AlphaUnits"
        field_names(FIELDINDEX_WC_NEW) = "WinNew"
        field_names(FIELDINDEX_WC_MEAN) = "WinMean"
        field_names(FIELDINDEX_WC_RINGN) = "WinRingN"
        field_names(FIELDINDEX_WC_RINGM) = "WinRingMax"
        field_names(FIELDINDEX_WC_UNITS) = "WinUnits"
        field_names(FIELDINDEX_BAT_NEW) = "BatNew"
        field_names(FIELDINDEX_BAT_MEAN) = "BatMean"
        field_names(FIELDINDEX_BAT_RINGN) = "BatRingN"
        field_names(FIELDINDEX_BAT_RINGM) = "BatRingMax"
        field_names(FIELDINDEX_BAT_UNITS) = "BatUnits"
        field_names(FIELDINDEX_HVT_NEW) = "HVNew"
        field_names(FIELDINDEX_HVT_MEAN) = "HVMean"
        field_names(FIELDINDEX_HVT_RINGN) = "HVRingN"
        field_names(FIELDINDEX_HVT_RINGM) = "HVRingMax"
        field_names(FIELDINDEX_HVT_UNITS) = "HVUnits"

        ' do descriptions
        field_descriptions(FIELDINDEX_DATESTAMP) = FIELDDESC_DATESTAMP
        field_descriptions(FIELDINDEX_CRC16) = FIELDDESC_CRC16
        field_descriptions(FIELDINDEX_LENGTH) = FIELDDESC_LENGTH
        field_descriptions(FIELDINDEX_PARSERESULT) = FIELDDESC_PARSERESULT
        field_descriptions(FIELDINDEX_VMAJOR) = FIELDDESC_VMAJOR
        field_descriptions(FIELDINDEX_VBUILD) = FIELDDESC_VBUILD
        field_descriptions(FIELDINDEX_VSTREAM) = FIELDDESC_VSTREAM
        field_descriptions(FIELDINDEX_UID) = FIELDDESC_UID
        field_descriptions(FIELDINDEX_CFGCRC) = FIELDDESC_CFGCRC
        field_descriptions(FIELDINDEX_OPMODE) = FIELDDESC_OPMODE
        field_descriptions(FIELDINDEX_DPAGE) = FIELDDESC_DPAGE
        field_descriptions(FIELDINDEX_DMODE) = FIELDDESC_DMODE
        field_descriptions(FIELDINDEX_COUNTER) = FIELDDESC_COUNTER
        field_descriptions(FIELDINDEX_FLAGS_GENERAL) = FIELDDESC_FLAGS_GENERAL
        field_descriptions(FIELDINDEX_FLAGS_FAULT) = FIELDDESC_FLAGS_FAULT
        field_descriptions(FIELDINDEX_FLAGS_OVERRANGE) = FIELDDESC_FLAGS_OVERRANGE
        field_descriptions(FIELDINDEX_FLAGS_SOUND) = FIELDDESC_FLAGS_SOUND
        field_descriptions(FIELDINDEX_FLAGS_ALARM) = FIELDDESC_FLAGS_ALARM
        field_descriptions(FIELDINDEX_HVT_LIMITER) = FIELDDESC_HV_LIMITER
        field_descriptions(FIELDINDEX_HVT_EXPECTED) = FIELDDESC_HV_EXPECTED
        field_descriptions(FIELDINDEX_HVT_DESIRED) = FIELDDESC_HV_DESIRED
        field_descriptions(FIELDINDEX_HVT_TOLERANCE) = FIELDDESC_HV_TOLERANCE
        field_descriptions(FIELDINDEX_BAT_PROFILE) = FIELDDESC_BAT_PROFILE
        field_descriptions(FIELDINDEX_GC_NEW) = "new (gross)"
        field_descriptions(FIELDINDEX_GC_MEAN) = "mean (gross)"
        field_descriptions(FIELDINDEX_GC_RINGN) = "buffer size (gross)"
        field_descriptions(FIELDINDEX_GC_RINGM) = "buffer max (gross)"
        field_descriptions(FIELDINDEX_GC_UNITS) = "units (gross)"
        field_descriptions(FIELDINDEX_AC_NEW) = "new (alpha)"
        field_descriptions(FIELDINDEX_AC_MEAN) = "mean (alpha)"
        field_descriptions(FIELDINDEX_AC_RINGN) = "buffer size (alpha)"
        field_descriptions(FIELDINDEX_AC_RINGM) = "buffer max (alpha)"
        field_descriptions(FIELDINDEX_AC_UNITS) = "units (alpha)"
        field_descriptions(FIELDINDEX_WC_NEW) = "new (window)"
        field_descriptions(FIELDINDEX_WC_MEAN) = "mean (window)"
        field_descriptions(FIELDINDEX_WC_RINGN) = "buffer size (window)"
        field_descriptions(FIELDINDEX_WC_RINGM) = "buffer max (window)"
        field_descriptions(FIELDINDEX_WC_UNITS) = "units (window)"
        field_descriptions(FIELDINDEX_BAT_NEW) = "new (battery)"
        field_descriptions(FIELDINDEX_BAT_MEAN) = "mean (battery)"
        field_descriptions(FIELDINDEX_BAT_RINGN) = "buffer size (battery)"
        field_descriptions(FIELDINDEX_BAT_RINGM) = "buffer max (battery)"
        field_descriptions(FIELDINDEX_BAT_UNITS) = "units (battery)"
        field_descriptions(FIELDINDEX_HVT_NEW) = "new (HV)"
        field_descriptions(FIELDINDEX_HVT_MEAN) = "mean (HV)"
        field_descriptions(FIELDINDEX_HVT_RINGN) = "buffer size (HV)"
        field_descriptions(FIELDINDEX_HVT_RINGM) = "buffer max (HV)"
        field_descriptions(FIELDINDEX_HVT_UNITS) = "units (HV)"
    End Sub
    ''' <summary>
    ''' Reads the 48 columns of a csvRecord line starting at record(offset). Columns may keep the
    ''' space csvRecord writes after each comma, because the default styles of Byte, UInt16, Int32
    ''' and Single parsing allow surrounding whitespace. packet_raw has no column and keeps its
    ''' prior value. Nothing is caught: a short record raises IndexOutOfRangeException, and a bad or
    ''' too-large value raises FormatException or OverflowException, with fields before the failure
    ''' already overwritten.
    ''' </summary>
    Public Sub csvParseRecord(ByVal record() As String, ByVal offset As Integer)
        ' The TryParseExact result is not checked; on failure the out argument sets
        ' packet_datestamp to DateTime.MinValue. The pattern is csvRecord's, tenths included. With
        ' a null provider, the '/' and ':' in the pattern are the current culture's separators.
        Date.TryParseExact(record(offset + FIELDINDEX_DATESTAMP), "dd/MM/yyyy HH:mm:ss.f", Nothing, Globalization.DateTimeStyles.AssumeLocal, packet_datestamp)
        packet_crc16 = UInt16.Parse(record(offset + FIELDINDEX_CRC16))
        packet_length = Byte.Parse(record(offset + FIELDINDEX_LENGTH))
        ' Restores the outcome recorded with the line, so versionString shows the version for a
        ' logged Success even though no checksum is rechecked here.
        packet_parseresult = CType(Int32.Parse(record(offset + FIELDINDEX_PARSERESULT)), enumPacketParseResult)
        version_major = Byte.Parse(record(offset + FIELDINDEX_VMAJOR))
        version_build = Byte.Parse(record(offset + FIELDINDEX_VBUILD))
        version_stream = Byte.Parse(record(offset + FIELDINDEX_VSTREAM))
        rh_uid = UInt16.Parse(record(offset + FIELDINDEX_UID))
        rh_cfg_crc16 = UInt16.Parse(record(offset + FIELDINDEX_CFGCRC))

        ' CType to the device enums does not check the range, so any byte value is accepted.
        rh_opmode = CType(Byte.Parse(record(offset + FIELDINDEX_OPMODE)), enumRHOpMode)
        rh_dpage = CType(Byte.Parse(record(offset + FIELDINDEX_DPAGE)), enumRHDisplayPage)
        rh_dmode = CType(Byte.Parse(record(offset + FIELDINDEX_DMODE)), enumRHDisplayMode)
        rh_counter = Byte.Parse(record(offset + FIELDINDEX_COUNTER))
        rh_flags_general = Byte.Parse(record(offset + FIELDINDEX_FLAGS_GENERAL))
        rh_flags_fault = Byte.Parse(record(offset + FIELDINDEX_FLAGS_FAULT))
        rh_flags_overrange = Byte.Parse(record(offset + FIELDINDEX_FLAGS_OVERRANGE))
        rh_flags_sound = Byte.Parse(record(offset + FIELDINDEX_FLAGS_SOUND))
        rh_flags_alarm = Byte.Parse(record(offset + FIELDINDEX_FLAGS_ALARM))

        ' The buffer index selects its five-column block: for index 2 (window) the columns are
        ' offset + 28 to offset + 32, matching FIELDINDEX_WC_NEW to FIELDINDEX_WC_UNITS.
        For index As Integer = 0 To RINGBUFFER_COUNT - 1
            rh_buffers(index).value_new = Single.Parse(record(offset + FIELDINDEX_GC_NEW + index * 5))
            rh_buffers(index).value_mean = Single.Parse(record(offset + FIELDINDEX_GC_MEAN + index * 5))
            rh_buffers(index).ring_n = Byte.Parse(record(offset + FIELDINDEX_GC_RINGN + index * 5))
            rh_buffers(index).ring_max = Byte.Parse(record(offset + FIELDINDEX_GC_RINGM + index * 5))
            rh_buffers(index).value_units = CType(Byte.Parse(record(offset + FIELDINDEX_GC_UNITS + index * 5)), enumRHUnits)
        Next

        ' UInt16.Parse limits each HV setting to 0 to 65535 before the value widens into the
        ' Integer field.
        rh_hv_limiter = UInt16.Parse(record(offset + FIELDINDEX_HVT_LIMITER))
        rh_hv_desired = UInt16.Parse(record(offset + FIELDINDEX_HVT_DESIRED))
        rh_hv_expected = UInt16.Parse(record(offset + FIELDINDEX_HVT_EXPECTED))
        rh_hv_tolerance = UInt16.Parse(record(offset + FIELDINDEX_HVT_TOLERANCE))
        rh_bat_profile = CType(Byte.Parse(record(offset + FIELDINDEX_BAT_PROFILE)), enumRHBatteryProfile)
    End Sub
    ''' <summary>
    ''' Writes the 48 fields in FIELDINDEX_ order joined by ", ", with enums as numbers so
    ''' csvParseRecord can read them back. The datestamp keeps only tenths of a second, so finer
    ''' time is lost in a round trip through the log. Numbers are converted by concatenation in the
    ''' current culture, and packet_raw is not written.
    ''' </summary>
    Public Function csvRecord() As String
        Dim answer As String = ""
        answer &= packet_datestamp.ToString("dd/MM/yyyy HH:mm:ss.f")
        answer &= ", "
        answer &= packet_crc16
        answer &= ", "
        answer &= packet_length
        answer &= ", "
        answer &= CInt(packet_parseresult)
        answer &= ", "
        answer &= version_major
        answer &= ", "
        answer &= version_build
        answer &= ", "
        answer &= version_stream
        answer &= ", "
        answer &= rh_uid
        answer &= ", "
        answer &= rh_cfg_crc16
        answer &= ", "
        answer &= CByte(rh_opmode)
        answer &= ", "
        answer &= CByte(rh_dpage)
        answer &= ", "
        answer &= CByte(rh_dmode)
        answer &= ", "
        answer &= rh_counter
        answer &= ", "
        answer &= rh_flags_general
        answer &= ", "
        answer &= rh_flags_fault
        answer &= ", "
        answer &= rh_flags_overrange
        answer &= ", "
        answer &= rh_flags_sound
        answer &= ", "
        answer &= rh_flags_alarm

        ' The ring buffer blocks follow in RINGBUFFER_ order, five values each, matching the index
        ' * 5 stride that csvParseRecord reads.
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_GROSS).value_new
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_GROSS).value_mean
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_GROSS).ring_n
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_GROSS).ring_max
        answer &= ", "
        answer &= CByte(rh_buffers(RINGBUFFER_GROSS).value_units)

        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_ALPHA).value_new
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_ALPHA).value_mean
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_ALPHA).ring_n
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_ALPHA).ring_max
        answer &= ", "
        answer &= CByte(rh_buffers(RINGBUFFER_ALPHA).value_units)

        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_WINDOW).value_new
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_WINDOW).value_mean
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_WINDOW).ring_n
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_WINDOW).ring_max
        answer &= ", "
        answer &= CByte(rh_buffers(RINGBUFFER_WINDOW).value_units)

        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_BAT).value_new
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_BAT).value_mean
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_BAT).ring_n
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_BAT).ring_max
        answer &= ", "
        answer &= CByte(rh_buffers(RINGBUFFER_BAT).value_units)

        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_HVT).value_new
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_HVT).value_mean
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_HVT).ring_n
        answer &= ", "
        answer &= rh_buffers(RINGBUFFER_HVT).ring_max
        answer &= ", "
        answer &= CByte(rh_buffers(RINGBUFFER_HVT).value_units)

        ' The cached HV settings and battery profile close the record as columns 43 to 47.
        answer &= ", "
        answer &= rh_hv_limiter
        answer &= ", "
        answer &= rh_hv_desired
        answer &= ", "
        answer &= rh_hv_expected
        answer &= ", "
        answer &= rh_hv_tolerance
        answer &= ", "
        answer &= CByte(rh_bat_profile)

        Return answer
    End Function
#End Region
    ''' <summary>
    ''' Measured against the local clock. After csvParseRecord it counts from the logged time, and a
    ''' datestamp that failed to parse (DateTime.MinValue) makes the age very large.
    ''' </summary>
    Public Function PacketAge() As TimeSpan
        Return Now.Subtract(packet_datestamp)
    End Function
    ''' <summary>
    ''' Uses strictly greater than: with mSecs = 500, an age of exactly 500 ms is still fresh and
    ''' 500.5 ms is stale.
    ''' </summary>
    Public Function isStale(ByVal mSecs As Integer) As Boolean
        If PacketAge.TotalMilliseconds > mSecs Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Tests whether any bit of bitmask is set in the chosen register, not whether all are. With
    ''' rh_flags_fault = 4, a mask of MASK_FAULT_HVFAIL Or MASK_FAULT_BATFAIL (6) gives True because
    ''' bit 2 matches. An undefined register value leaves register_value at 0 and gives False.
    ''' </summary>
    Public Function isStatusBitSet(ByVal register As enumRadHoundRegister, ByVal bitmask As Byte) As Boolean
        Dim register_value As Byte
        Select Case register
            Case enumRadHoundRegister.Flags_General : register_value = rh_flags_general
            Case enumRadHoundRegister.Flags_Fault : register_value = rh_flags_fault
            Case enumRadHoundRegister.Flags_Overrange : register_value = rh_flags_overrange
            Case enumRadHoundRegister.Flags_Sound : register_value = rh_flags_sound
            Case enumRadHoundRegister.Flags_Alarm : register_value = rh_flags_alarm
        End Select
        If (register_value And bitmask) > 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Formats major, then build zero-padded to three digits, then stream: 1, 7 and 1 give
    ''' "1.007.1". Any outcome other than Success, including Empty after Reset, gives
    ''' "&lt;Unknown&gt;".
    ''' </summary>
    Public Function versionString() As String
        Dim answer As String
        If packet_parseresult = enumPacketParseResult.Success Then
            answer = version_major.ToString("0") & "." & version_build.ToString("000") & "." & version_stream.ToString("0")
        Else
            answer = "<Unknown>"
        End If
        Return answer
    End Function
    ''' <summary>
    ''' Folds build into thousandths: major 1 with build 7 gives 1.007, and build 255 gives 1.255.
    ''' It does not check packet_parseresult, so after Reset it returns 0.
    ''' </summary>
    Public Function versionDouble() As Double
        Return version_major + (version_build / 1000.0)
    End Function
#Region " FRAGMENT GRAB "
    ''' <summary>
    ''' Returns length characters starting at offset and moves offset past them, which is how each
    ''' grab function below walks the packet in order. A string too short for the request throws
    ''' ArgumentOutOfRangeException, which strParse catches.
    ''' </summary>
    Private Function strGrabChunk(ByVal s As String, ByRef offset As Integer, ByVal length As Integer) As String
        Dim answer As String = s.Substring(offset, length)
        offset += length
        Return answer
    End Function
    ''' <summary>
    ''' Parses one hex digit, 0 to 15, so "A" gives 10. AllowHexSpecifier accepts only hex digits,
    ''' with no 0x prefix, sign or whitespace.
    ''' </summary>
    Private Function strGrabHexUInt04(ByVal s As String, ByRef offset As Integer) As Byte
        Return Byte.Parse(strGrabChunk(s, offset, 1), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.CurrentCulture)
    End Function
    Private Function strGrabHexUInt08(ByVal s As String, ByRef offset As Integer) As Byte
        Return Byte.Parse(strGrabChunk(s, offset, 2), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.CurrentCulture)
    End Function
    ''' <summary>
    ''' Reads four hex digits, most significant first, so "1234" gives 4660.
    ''' </summary>
    Private Function strGrabHexUInt16(ByVal s As String, ByRef offset As Integer) As UInt16
        Return UInt16.Parse(strGrabChunk(s, offset, 4), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.CurrentCulture)
    End Function
    Private Function strGrabHexUInt32(ByVal s As String, ByRef offset As Integer) As UInt32
        Return UInt32.Parse(strGrabChunk(s, offset, 8), Globalization.NumberStyles.AllowHexSpecifier, Globalization.CultureInfo.CurrentCulture)
    End Function
    Private Function strGrabIEEESingle(ByVal s As String, ByRef offset As Integer) As Single
        ' Reads eight hex digits carrying a float's bytes most significant first and reverses them
        ' into barray. BitConverter.ToSingle on a little-endian host then reads barray(0) as the
        ' lowest byte, so "3F800000" lands as 00 00 80 3F and decodes to 1.0.
        Dim barray(4) As Byte
        Dim hex_result As String
        hex_result = strGrabChunk(s, offset, 8)
        'fix endianness
        barray(3) = Byte.Parse(hex_result.Substring(0, 2), Globalization.NumberStyles.AllowHexSpecifier)
        barray(2) = Byte.Parse(hex_result.Substring(2, 2), Globalization.NumberStyles.AllowHexSpecifier)
        barray(1) = Byte.Parse(hex_result.Substring(4, 2), Globalization.NumberStyles.AllowHexSpecifier)
        barray(0) = Byte.Parse(hex_result.Substring(6, 2), Globalization.NumberStyles.AllowHexSpecifier)
        'get value
        Return BitConverter.ToSingle(barray, 0)
    End Function
#End Region
    ''' <summary>
    ''' Decodes one hex-character packet into the fields and returns True only when the outcome is
    ''' Success. The CRC after the payload is checked before any field is decoded, so a bad packet
    ''' leaves the fields at their Reset values except version_stream, packet_length, packet_crc16
    ''' and packet_raw. Any exception, including one from a Nothing or short string, resets
    ''' everything and records Error_ParseException.
    ''' </summary>
    Public Function strParse(ByVal s As String) As Boolean
        Dim s_crc As String = ""
        Dim calc_crc As UInt16 = 0
        Dim offset As Integer = 0
        Try
            Reset()
            offset = 0
            version_stream = strGrabHexUInt04(s, offset)
            Select Case version_stream
                Case 1
                    ' Only version 1 has a layout, 155 characters: 1 version + 1 major + 2 build +
                    ' 4 UID + 3 mode digits + 2 counter + 10 flags + 4 config CRC + 5 × 22 ring
                    ' buffers + 16 HV settings + 2 battery profile. Any other version keeps the
                    ' length 0 from Reset.
                    packet_length = 155
            End Select
            ' read packet CRC; skip checksum field
            offset = packet_length + 2
            ' For version 1 the CRC is the four digits at indexes 157 to 160, after the characters
            ' at 155 and 156 are passed over.
            packet_crc16 = strGrabHexUInt16(s, offset)
            ' read packet and compute checksum (excluding checksum field)
            packet_raw = s.Substring(0, packet_length + 7)
            ' The CRC covers indexes 0 to 154, version digit included. For an unknown version
            ' packet_length is 0, so the CRC field is read from index 2 and checked against the
            ' CRC of an empty string; Error_UnknownPacketVersion is reached only if that check
            ' passes.
            s_crc = s.Substring(0, packet_length)
            calc_crc = moduleStringBox.StringBoxCRC16String(s_crc)
            ' A computed CRC of 0 is refused even when it matches the packet's field. Returning
            ' here leaves packet_datestamp at the time Reset set it.
            If calc_crc <> packet_crc16 Or calc_crc = 0 Then
                packet_parseresult = enumPacketParseResult.Error_BadChecksum
                Return False
            End If
            ' Field decoding restarts at index 1, just after the version digit, and each grab
            ' advances offset. For version 1 the last field ends exactly at 155, the CRC-covered
            ' length.
            offset = 1
            Select Case version_stream
                Case 1
                    version_major = strGrabHexUInt04(s, offset)
                    version_build = strGrabHexUInt08(s, offset)
                    rh_uid = strGrabHexUInt16(s, offset)
                    rh_opmode = CType(strGrabHexUInt04(s, offset), enumRHOpMode)
                    rh_dpage = CType(strGrabHexUInt04(s, offset), enumRHDisplayPage)
                    rh_dmode = CType(strGrabHexUInt04(s, offset), enumRHDisplayMode)
                    rh_counter = strGrabHexUInt08(s, offset)
                    rh_flags_general = strGrabHexUInt08(s, offset)
                    rh_flags_fault = strGrabHexUInt08(s, offset)
                    rh_flags_overrange = strGrabHexUInt08(s, offset)
                    rh_flags_sound = strGrabHexUInt08(s, offset)
                    rh_flags_alarm = strGrabHexUInt08(s, offset)
                    rh_cfg_crc16 = strGrabHexUInt16(s, offset)

                    ' Walks buffers 0 to 4 in RINGBUFFER_ order, 22 characters each from index 27,
                    ' so the buffers occupy 27 to 136 and the HV settings start at 137.
                    For index As Integer = 0 To RINGBUFFER_HVT
                        rh_buffers(index).value_new = strGrabIEEESingle(s, offset)
                        rh_buffers(index).value_mean = strGrabIEEESingle(s, offset)
                        rh_buffers(index).ring_n = strGrabHexUInt08(s, offset)
                        rh_buffers(index).ring_max = strGrabHexUInt08(s, offset)
                        rh_buffers(index).value_units = CType(strGrabHexUInt08(s, offset), enumRHUnits)
                    Next
                    rh_hv_limiter = strGrabHexUInt16(s, offset)
                    rh_hv_desired = strGrabHexUInt16(s, offset)
                    rh_hv_expected = strGrabHexUInt16(s, offset)
                    rh_hv_tolerance = strGrabHexUInt16(s, offset)
                    rh_bat_profile = CType(strGrabHexUInt08(s, offset), enumRHBatteryProfile)

                    ' The datestamp and Success are set only after every field has decoded, so a
                    ' decode that throws partway never reports Success.
                    packet_datestamp = DateTime.Now
                    packet_parseresult = enumPacketParseResult.Success
                Case Else
                    packet_parseresult = enumPacketParseResult.Error_UnknownPacketVersion
            End Select
        Catch ex As Exception
            Reset()
            packet_parseresult = enumPacketParseResult.Error_ParseException
        End Try
        ' Error_BadChecksum returns earlier; Error_UnknownPacketVersion and Error_ParseException
        ' both arrive here and return False.
        If packet_parseresult <> enumPacketParseResult.Success Then Return False
        Return True
    End Function
End Class
