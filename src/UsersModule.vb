''' <summary>
''' Keeps a shared list of User records along with two helpers that read module-level state.
''' FindUser checks a user's VerbalTag against searchSpeechTag, and sortUsers orders by UserName in
''' the direction set by sortNameAscending, so callers set those fields before searching or sorting.
''' </summary>
Module UsersModule
    Public Class User

        Public Property VerbalTag As String
        Public Property UserName As String

        Public Sub New()

        End Sub
        Public Sub New(verbalTag As String, name As String)
            Me.VerbalTag = verbalTag
            Me.UserName = name
        End Sub
    End Class

    Public usersList As New List(Of User)
    Public searchSpeechTag As String
    Public sortNameAscending As Boolean = True

    Public Function FindUser(aUser As User) As Boolean
        If aUser.VerbalTag = searchSpeechTag Then
            Return True
        End If
        Return False
    End Function

    Public Function sortUsers(x As User, y As User) As Integer
        If sortNameAscending = True Then
            Return x.UserName.CompareTo(y.UserName)
        Else
            ' Swapping the operands reverses the order without negating the comparison result.
            Return y.UserName.CompareTo(x.UserName)
        End If
    End Function
End Module
