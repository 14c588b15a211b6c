Public Class StreamPacketTests

    ''' <summary>
    ''' A stream version 1 line as the ratemeter sends it: 155 hex characters, two characters, the
    ''' CRC16 of the 155, one character.
    ''' </summary>
    Friend Shared Function PacketLine(ByVal rate As Single, ByVal fault As Byte) As String
        Dim rateHex As String = BitConverter.ToUInt32(BitConverter.GetBytes(rate), 0).ToString("X8")
        Dim payload As String = "1101000102007" & "00" & fault.ToString("X2") & "000000" & "0000" &
            rateHex & rateHex & "010100" & New String("0"c, 22 * 4 + 18)
        Return payload & " [" & moduleStringBox.StringBoxCRC16String(payload).ToString("X4") & "]"
    End Function

    <Fact>
    Public Sub ParsesAGoodPacket()
        Dim packet As New classRadHoundStreamData
        Assert.True(packet.strParse(PacketLine(42.5F, 2)))
        Assert.Equal(classRadHoundStreamData.enumPacketParseResult.Success, packet.ParseResult)
        Assert.Equal(42.5F, packet.rh_buffers(classRadHoundStreamData.enumRadHoundBuffer.rawCounts).value_new)
        Assert.True(packet.isStatusBitSet(classRadHoundStreamData.enumRadHoundRegister.Flags_Fault, classRadHoundStreamData.MASK_FAULT_HVFAIL))
        Assert.Equal("1.001.1", packet.versionString())
    End Sub

    <Fact>
    Public Sub RejectsBadPackets()
        Dim packet As New classRadHoundStreamData
        Dim good As String = PacketLine(10, 0)

        ' One changed character fails the CRC and leaves the defaults, not the packet's values.
        Assert.False(packet.strParse(good.Substring(0, 40) & "F" & good.Substring(41)))
        Assert.Equal(classRadHoundStreamData.enumPacketParseResult.Error_BadChecksum, packet.ParseResult)
        Assert.Equal(0.0F, packet.rh_buffers(classRadHoundStreamData.RINGBUFFER_GROSS).value_new)

        ' An unknown stream version has no length, so its checksum fails first.
        Assert.False(packet.strParse("2" & good.Substring(1)))
        Assert.Equal(classRadHoundStreamData.enumPacketParseResult.Error_BadChecksum, packet.ParseResult)

        ' A cut line cannot be read at all.
        Assert.False(packet.strParse(good.Substring(0, 100)))
        Assert.Equal(classRadHoundStreamData.enumPacketParseResult.Error_ParseException, packet.ParseResult)
    End Sub

    <Fact>
    Public Sub ACsvRecordReadsBackWithItsDatestamp()
        Dim packet As New classRadHoundStreamData
        Assert.True(packet.strParse(PacketLine(42.5F, 2)))
        Dim copy As New classRadHoundStreamData
        copy.csvParseRecord(packet.csvRecord().Split(","c), 0)
        Assert.Equal(packet.csvRecord(), copy.csvRecord())
    End Sub

End Class
