''' <summary>
''' Ring buffer of bytes shared between threads, where every operation takes a monitor on one
''' private object with the timeout given to the constructor. Pushes write at the end index and pops
''' read at the start index, with both indices wrapping at the size; when the buffer is full, a push
''' overwrites the oldest byte. If the lock cannot be taken in time, an operation does nothing or
''' returns a sentinel (-1, 255 or a fixed text) rather than blocking.
''' </summary>
Public Class classFifo
    Private Const MONITORTIMEOUT As Integer = 500
    Public Const UNKNOWN_INTEGER As Integer = -1
    Public Const UNKNOWN_BYTE As Byte = &HFF
    Public Const UNKNOWN_STRING As String = "fifo locked"

    Private fifobuffer() As Byte
    Private fifostart As Integer
    Private fifoend As Integer
    Private fifosize As Integer
    Private fifoitems As Integer
    Private padlock_timeout As Integer
    Private padlock_object As New Object
    Public test_release As Boolean
    Public test_locked As Boolean

    Public Sub New(size As Integer, timeout As Integer)
        padlock_timeout = timeout
        test_release = True
        test_locked = False
        ' ReDim takes an upper bound, so the array has size+1 elements, while the indices wrap at
        ' size.
        ReDim fifobuffer(size)
        fifosize = size
        Clear()
    End Sub

    Private Sub Clear()
        fifoitems = 0
        fifostart = 0
        fifoend = 0
    End Sub

    Sub TestLockAndWait()
        test_release = False
        test_locked = True
        ' While this thread spins, other callers time out. The lock is released only by
        ' TestUnlock, which Monitor requires to run on this same thread after another thread has
        ' set test_release.
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            Do
            Loop Until test_release
        End If
    End Sub
    Sub TestUnlock()
        Threading.Monitor.Exit(padlock_object)
        test_locked = False
    End Sub

    Sub LockClear()
        'clears the buffer
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            Clear()
            Threading.Monitor.Exit(padlock_object)
        End If
    End Sub

    Function LockIsEmpty() As Boolean
        'Tests the fifo to see if its empty
        'returns true on failure
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            If fifoitems = 0 Then LockIsEmpty = True Else LockIsEmpty = False
            Threading.Monitor.Exit(padlock_object)
        Else
            'failed to enter assume buffer is fine
            Return True
        End If
    End Function

    Function LockIsNotEmpty() As Boolean
        'Tests the fifo to see if its NOT empty
        'returns false on failure
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            If fifoitems > 0 Then LockIsNotEmpty = True Else LockIsNotEmpty = False
            Threading.Monitor.Exit(padlock_object)
        Else
            'failed to enter assume buffer is fine
            Return False
        End If
    End Function

    Sub LockPush(newvalue As Byte)
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            'Push a value into the fifo
            fifobuffer(fifoend) = newvalue
            fifoend = fifoend + 1
            If fifoend = fifosize Then fifoend = 0
            ' With size 4 and four items, a fifth push writes at index 0, leaves the count at 4
            ' and moves start to the new end (index 1), so the oldest byte is dropped.
            If fifoitems < fifosize Then fifoitems += 1 Else fifostart = fifoend
            Threading.Monitor.Exit(padlock_object)
        End If
    End Sub

    Function LockPop() As Byte
        'Pops the oldest item, returns 0 when empty or UNKNOWN_BYTE on failure
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            If (fifoitems > 0) Then
                LockPop = fifobuffer(fifostart)
                fifostart = fifostart + 1
                If (fifostart = fifosize) Then fifostart = 0
                fifoitems = fifoitems - 1
            Else
                ' A 0 returned here looks the same as a stored 0 byte, so LockIsNotEmpty or
                ' LockGetItems is needed to tell the two apart.
                LockPop = 0
            End If
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_BYTE
        End If
    End Function

    Function LockGetItems() As Integer
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            LockGetItems = fifoitems
            Threading.Monitor.Exit(padlock_object)
        Else
            ' -1 signals a timeout, since a real count is never negative.
            Return UNKNOWN_INTEGER
        End If
    End Function

    Function LockGetSize() As Integer
        ' Holding the lock across the count check and the read keeps the start index and the item
        ' count consistent with a concurrent push.
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            LockGetSize = fifosize
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_INTEGER
        End If
    End Function

    Function LockGetStart() As Integer
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            LockGetStart = fifostart
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_INTEGER
        End If
    End Function

    Function LockGetEnd() As Integer
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            LockGetEnd = fifoend
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_INTEGER
        End If
    End Function

    Function LockPeekItem(i As Integer) As Byte
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            ' The index is a raw array position, not an offset from the start, so walking the
            ' items in order needs LockGetStart and LockGetSize; positions at or past the size
            ' read 0.
            If i < fifosize Then LockPeekItem = fifobuffer(i) Else LockPeekItem = 0
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_BYTE
        End If
    End Function

    Function LockPeek() As Byte
        'Peek top item of fifo, returns 0 when empty or UNKNOWN_BYTE on failure
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            If fifoitems > 0 Then
                LockPeek = fifobuffer(fifostart)
            Else
                LockPeek = 0
            End If
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_BYTE
        End If
    End Function

    Function LockGetString() As String
        'Watchout. this takes a long time!!!
        Dim s As String
        Dim j As Byte
        s = ""
        If Threading.Monitor.TryEnter(padlock_object, padlock_timeout) Then
            ' Formats every array slot, including unused slots and the extra slot past the size,
            ' as three digits and a space, so the text follows array order rather than fifo order.
            For Each j In fifobuffer
                s = s + j.ToString("000 ", Globalization.CultureInfo.CurrentCulture)
            Next
            LockGetString = s
            Threading.Monitor.Exit(padlock_object)
        Else
            Return UNKNOWN_STRING
        End If
    End Function

End Class
