Imports WindowsApplication1.UsersModule

Public Class RulesTests

    <Fact>
    Public Sub BackgroundAverageDelaysReadingsThenAveragesItsWindow()
        Dim background As New BackgroundAverage
        ' Two readings are held back as a delay before they enter a three-reading averaging
        ' window, so the average stays 0 until a third reading arrives.
        background.SetBackgroundAveraging(2, 3)
        background.Add(10)
        background.Add(20)
        Assert.True(background.EstablishingBackground)
        Assert.Equal(0.0, background.AverageCountsPerSecond)
        Assert.Equal(3, background.SecondsRemaining)

        background.Add(30)
        ' The third reading pushes 10, the first one, out of the delay and into the window, which
        ' holds only that value.
        Assert.Equal(10.0, background.AverageCountsPerSecond)
        background.Add(40)
        background.Add(50)
        background.Add(60)
        Assert.False(background.EstablishingBackground)
        ' The window now holds 20, 30 and 40, which average to 30, and with a full window the
        ' background is established.
        Assert.Equal(30.0, background.AverageCountsPerSecond)

        ' Readings still in the delay are dropped; the window keeps its average.
        background.DiscardRecentSeconds()
        background.Add(70)
        background.Add(80)
        Assert.Equal(30.0, background.AverageCountsPerSecond)
        background.Add(90)
        ' 70 and 80 refill the emptied delay without moving the window, and 90 then pushes 70 in
        ' beside 30 and 40, for 140/3.
        Assert.Equal(140 / 3, background.AverageCountsPerSecond, 6)
    End Sub

    <Fact>
    Public Sub LogEntriesWriteTheirColumnsWithAVoidColumnOnlyWhenVoid()
        Dim unitary As New LogEntry("Bay 2", "Ann ""A""", 2.5, 8, 30.4, True, 10.6, 60, Now, False)
        Assert.DoesNotContain("Void", unitary.FileHeader())
        ' Quotes are doubled inside each quoted field, and the numbers are rounded to whole
        ' values: 2.5 gives 2, 30.4 gives 30 and 10.6 gives 11.
        Assert.StartsWith("""Bay 2"",""Ann """"A"""""",""True"",""2"",""8"",""30"",""11"",""60"",""", unitary.FileEntry())
        Assert.Equal(unitary.FileHeader().Split(","c).Length, unitary.FileEntry().Split(","c).Length)

        Dim voided As New LogEntry("Bay 2", "Ann", 3.5, 8, 30, False, 10, 60, Now, True)
        Assert.EndsWith(",""Void""", voided.FileHeader())
        ' Here 3.5 rounds to 4, so halves go to the even neighbour.
        Assert.StartsWith("""Bay 2"",""Ann"",""False"",""4"",", voided.FileEntry())
        Assert.EndsWith(",""Void""", voided.FileEntry())

        Dim hands As New LogEntryPPELHRH("Bay 2", "Ann", 1, 2, 3, 8, 30, False, True, False, 10, 60, Now, True)
        Assert.StartsWith("""Location"",""User Name"",""PPE Alarm"",""PPE Max Measured Rate (cps)"",""LH Alarm"",""LH Max Measured Rate (cps)"",""RH Alarm""", hands.FileHeader())
        ' The columns come out in the order PPE, LH, RH, each an alarm then its rate.
        Assert.StartsWith("""Bay 2"",""Ann"",""False"",""3"",""False"",""1"",""True"",""2"",""8"",""30"",""10"",""60"",""", hands.FileEntry())
        Assert.Equal(hands.FileHeader().Split(","c).Length, hands.FileEntry().Split(","c).Length)
    End Sub

    <Fact>
    Public Sub UsersFileRoundTripsAndAnUnreadableRecordEmptiesTheList()
        Dim usersFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Assert.True(WriteCSVFromUsersList(New List(Of User) From {New User("alpha", "Smith, J ""Jo"""), New User("bravo", Nothing)}, usersFile))
        ' A comma inside a name becomes a space, and a Nothing name is written as an empty field.
        Assert.Equal({"""VerbalTag"",""UserName""", """alpha"",""Smith  J """"Jo""""""", """bravo"","""""}, File.ReadAllLines(usersFile))

        Dim users As New List(Of User) From {New User("old", "Old")}
        ReadCSVFileToUsersList(users, usersFile)
        Assert.Equal({"alpha", "bravo"}, users.Select(Function(u) u.VerbalTag))
        Assert.Equal("Smith  J ""Jo""", users(0).UserName)

        ' A file that cannot be written, here a folder, is reported.
        Assert.False(WriteCSVFromUsersList(users, Path.GetTempPath()))

        File.AppendAllText(usersFile, """lonely""" & vbCrLf)
        ReadCSVFileToUsersList(users, usersFile)
        ' A one-field record makes the read empty the list rather than keep the rows before it.
        Assert.Empty(users)

        File.Delete(usersFile)
        users.Add(New User("old", "Old"))
        ReadCSVFileToUsersList(users, usersFile)
        ' A missing file also leaves the list empty.
        Assert.Empty(users)
    End Sub

    <Fact>
    Public Sub StringBoxSplitSplitsAtATrailingDelimiter()
        ' The delimiter at the end yields no empty last element.
        Assert.Equal({"a", "b"}, moduleStringBox.StringBoxSplit("a,b,", ",", False, False))
    End Sub

End Class
