Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.FileIO

Module moduleCSV

    Sub ReadCSVFileToUsersList(ByRef list As List(Of UsersModule.User), ByVal csvNameWithExt As String)

        If list Is Nothing Then Exit Sub 'calling module error

        ' The list is emptied first, so a missing file or any unreadable record leaves it empty,
        ' never partly filled.
        list.Clear()

        Try
            Using reader As TextFieldParser = New Microsoft.VisualBasic.FileIO.TextFieldParser(csvNameWithExt)
                reader.TextFieldType = FieldType.Delimited
                reader.SetDelimiters(",")
                Dim currentrecord() As String
                ' The first line is the header that WriteCSVFromUsersList writes.
                If Not reader.EndOfData Then reader.ReadLine() 'skip header
                Try
                    While Not reader.EndOfData
                        currentrecord = reader.ReadFields()
                        'All the items in currentrecord() are strings.
                        ' Only the first two fields are used, in User constructor order; a record
                        ' with fewer than two fields clears the whole list.
                        list.Add(New UsersModule.User(currentrecord(0), currentrecord(1)))
                    End While
                Catch
                    list.Clear() 'cant read the file
                End Try
            End Using
        Catch
            'no file or access denied
        End Try

    End Sub

    Function WriteLogToCSV(ByVal newlogentry As LogEntry, ByVal csvNameWithExt As String) As Boolean

        If newlogentry Is Nothing Then Return False 'calling module error

        ' The header is written only when the file does not exist yet.
        Dim hasentries As Boolean = System.IO.File.Exists(csvNameWithExt)

        Try
            Using writer As StreamWriter = New StreamWriter(csvNameWithExt, hasentries) 'append when the file already exists
                If Not hasentries Then
                    writer.Write(newlogentry.FileHeader())
                    writer.Write(vbCrLf) 'next
                End If
                writer.Write(newlogentry.FileEntry())
                writer.Write(vbCrLf) 'next
            End Using

        Catch ex As Exception
            ' Any write failure returns False and adds no entry.
            Return False
        End Try

        Return True

    End Function
    Function WriteCSVFromUsersList(ByVal list As List(Of UsersModule.User), ByVal csvNameWithExt As String) As Boolean

        Try
            ' The file is overwritten, not appended. Any failure returns False, as WriteLogToCSV does.
            Using writer As StreamWriter = New StreamWriter(csvNameWithExt)

                'header
                Dim userProperties As PropertyInfo() = GetType(UsersModule.User).GetProperties()
                Dim p As Int16
                ' The header holds the quoted property names, for example "VerbalTag","UserName".
                For p = 1 To userProperties.Count
                    writer.Write(ControlChars.Quote & userProperties(p - 1).Name & ControlChars.Quote)
                    If p <> userProperties.Count Then writer.Write(",")
                Next
                writer.Write(vbCrLf)

                Dim f As String
                For Each dbitem As UsersModule.User In list
                    For p = 1 To userProperties.Count
                        ' Commas become spaces, so "Smith, J" is saved as "Smith  J", and a quote is
                        ' doubled, as the reader expects inside quotes. A value of Nothing is written
                        ' as "".
                        f = Convert.ToString(dbitem.GetType().GetProperty(userProperties(p - 1).Name).GetValue(dbitem, Nothing)).Replace(",", " ").Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote)
                        writer.Write(ControlChars.Quote & f & ControlChars.Quote)
                        If p <> userProperties.Count Then writer.Write(",")
                    Next
                    writer.Write(vbCrLf)
                Next
            End Using

        Catch
            Return False
        End Try

        Return True

    End Function

End Module
