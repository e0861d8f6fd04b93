''' <summary>
''' Buffers ObjectEditArgs in first-in, first-out order for a system subfile. StoreMe drains the
''' queue by passing each entry in turn to a subfile's OnWriteOne, which leaves the queue empty. The
''' parameterless StoreMe targets the subfile given at construction, and Dequeue on an empty queue
''' throws InvalidOperationException.
''' </summary>
Public Class FStoreQueue
    Protected m_Queue As Queue(Of ObjectEditArgs)
    Protected m_SysSubfile As FSysSubfile

    Sub New(ByVal oSysFileWithQueue As FSysSubfile)
        m_SysSubfile = oSysFileWithQueue
        m_Queue = New Queue(Of ObjectEditArgs)


    End Sub

    Public ReadOnly Property SysSubfile As FSysSubfile
        Get
            Return m_SysSubfile

        End Get
    End Property

    Public Sub Enqueue(ByVal oEditArgs As ObjectEditArgs)
        m_Queue.Enqueue(oEditArgs)


    End Sub

    Public Function Dequeue() As ObjectEditArgs

        Return m_Queue.Dequeue


    End Function

    Public Function Count() As Integer
        Return m_Queue.Count


    End Function

    Public Sub Clear()
        m_Queue.Clear()


    End Sub


    Public Sub StoreMe(ByVal oSysSubfile As FSysSubfile)
        Dim oEditArgs As ObjectEditArgs
        While (m_Queue.Count > 0)
            oEditArgs = m_Queue.Dequeue
            oSysSubfile.OnWriteOne(oEditArgs)


        End While


    End Sub

    Public Sub StoreMe()
        StoreMe(Me.SysSubfile)

    End Sub
End Class
