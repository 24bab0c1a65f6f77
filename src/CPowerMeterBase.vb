Imports System.Threading

''' <summary>
''' Common part of the power meters: port settings, one read thread and the listener list.
''' Subclasses override run, startPort and stopPort.
''' </summary>
Public Class CPowerMeterBase

    Private m_portName As String
    Private m_baudRate As Integer
    Private m_readThread As Threading.Thread
    Private m_listeners As CPowerMeter_Listeners

    '
    ' Set to request the termination of the read thread
    Protected m_stopReadThread As Boolean = True

    Property ReadThread() As Thread
        Set(ByVal value As Thread)
            m_readThread = value
        End Set
        Get
            Return m_readThread
        End Get
    End Property

    Property BaudRate() As Integer
        Set(ByVal value As Integer)
            m_baudRate = value
        End Set
        Get
            Return m_baudRate
        End Get
    End Property

    Property PortName() As String
        Set(ByVal value As String)
            m_portName = value
        End Set
        Get
            Return m_portName
        End Get
    End Property

 
    Public Function isReadThreadRunning() As Boolean

        Dim retVal As Boolean = False
        Dim state As Threading.ThreadState = m_readThread.ThreadState

        ' ThreadState is a bit set: an unstarted or stopped thread counts as not running, while a
        ' sleeping or blocked one counts as running.
        If (state And Threading.ThreadState.Unstarted) = 0 Then
            If (state And Threading.ThreadState.Stopped) = 0 Then
                retVal = True
            End If
        End If

        Return retVal
    End Function

    Public Sub New()

        ' ... setup the thread
        m_listeners = New CPowerMeter_Listeners
        ' run is overridable, so the thread executes the subclass's run. startPort makes a new
        ' thread for each start, as a thread runs only once.
        m_readThread = New Threading.Thread(AddressOf Me.run)
    End Sub
    Public Overridable Sub run()
        Logging.logEntry(Me, "run")
        Logging.logText(Me, "run", "No implementation yet")
        Logging.logExit(Me, "run")
    End Sub
    Public Overridable Sub startPort()
        Logging.logEntry(Me, "startPort")
        Logging.logExit(Me, "startPort")
    End Sub
    Public Overridable Sub stopPort()
        Logging.logEntry(Me, "stopPort")
        Logging.logExit(Me, "stopPort")
    End Sub
    Public Sub addListener(ByVal li As IPowerMeter_Listener)
        Logging.logEntry(Me, "addListener")
        SyncLock m_listeners
            m_listeners.Add(li)
        End SyncLock
        Logging.logExit(Me, "addListener")
    End Sub
    Public Sub removeListener(ByVal li As IPowerMeter_Listener)
        Logging.logEntry(Me, "removeListener")
        SyncLock m_listeners
            m_listeners.Remove(li)
        End SyncLock
        Logging.logExit(Me, "removeListener")
    End Sub
    Public Function getListeners() As Collections.IEnumerator
        ' The enumerator walks a copy of the list, so a listener may be added or removed during a
        ' walk; one removed then still gets that walk's reading.
        SyncLock m_listeners
            Return New Collections.ArrayList(m_listeners).GetEnumerator
        End SyncLock
    End Function
End Class
