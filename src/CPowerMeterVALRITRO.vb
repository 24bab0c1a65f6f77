' Reads text frames from a serial port on a background thread and passes each parsed reading to
' the registered listeners. startPort opens the port with the inherited BaudRate and PortName and
' starts run on a new thread. run polls the port and feeds each character to processChar, a
' two-state parser that gathers the text between "/" and a line feed. processData splits that text
' on ";" and passes six numbers to each listener. stopPort sets m_stopReadThread, waits for run to
' leave its loop, then closes the port.
Imports System.IO.Ports
Imports System.Threading

Public Class CPowerMeterVALRITRO
    Inherits CPowerMeterBase

    ' Constants
    Const CMD_START As Char = "/"
    Const CMD_DEL As Char = ";"
    Const CMD_END As Char = vbLf
    ''' <summary>
    ''' Longest frame body kept, in characters.
    ''' </summary>
    Const BUFFER_LEN As Integer = 100

    ' Data
    Private Shared m_buffer As String
    Private Shared m_serialPort As SerialPort
    ''' <summary>
    ''' 0 waits for CMD_START; 1 appends characters to m_buffer until CMD_END.
    ''' </summary>
    Private Shared m_state As Integer = 0

    Public Overrides Sub run()
        Logging.logEntry(Me, "run")
        ' The flag is checked on each pass, so run ends soon after stopPort sets it.
        Do While Not m_stopReadThread
            Try
                ' Read from the serial com port
                If m_serialPort.BytesToRead > 0 Then
                    Call processChar(Chr(m_serialPort.ReadChar))
                Else
                    '
                    ' At the moment about 10 ms is used to check if there is new 
                    ' data in the input queue
                    '
                    System.Threading.Thread.Sleep(10)
                End If

                ' Manage exceptions
            Catch exIO As IO.IOException
                ' A port I/O fault ends the thread; startPort must be called again to resume
                ' reading.
                m_stopReadThread = True
                Debug.Print("CPOWERMETER::run IOException")
            Catch exIOO As InvalidOperationException
                m_stopReadThread = True
                Debug.Print("CPOWERMETER::run InvalidOperationException")
            Catch exTO As TimeoutException
                ' A read timeout is not fatal; the loop keeps polling.
                Debug.Print("CPOWERMETER::run TimeoutException")
            Catch exTH As Threading.ThreadInterruptedException
                Debug.Print("CPOWERMETER::run ThreadInterruptedException")
                m_stopReadThread = True
            End Try
        Loop
        Logging.logExit(Me, "run")
    End Sub
    Private Function processData() As Boolean
        ' 
        ' Operates on m_buffer
        '
        Dim retVal As Boolean = False
        Dim I As Single
        Dim kWh As Single
        Dim Ah As Single
        Dim P As Single
        Dim temp As Single
        Dim listeners As Collections.IEnumerator

        ' For "/A;230.1;1.5;345;12.3;4.5;25" and a line feed, the body splits into 7 fields and
        ' vals(0) is skipped; any other field count drops the frame without notice.
        Dim vals() As String = m_buffer.Split(CMD_DEL)
        If vals.Length = 7 Then
            ' Val reads a leading number with "." as the decimal sign and gives 0 for text that
            ' does not start with one.
            Dim U As Single = Val(vals(1))
            I = Val(vals(2))
            P = Val(vals(3))
            kWh = Val(vals(4))
            Ah = Val(vals(5))
            temp = Val(vals(6))
            listeners = getListeners()
            While listeners.MoveNext()
                ' Runs on the read thread.
                listeners.Current.processData(U, I, P, kWh, Ah, temp)
            End While
        End If
        Return retVal
    End Function
    Public Function processChar(theChar As Char) As Boolean
        '
        ' Operates on m_state and m_buffer
        '
        Select Case m_state
            Case 0
                ' Characters before "/" are dropped; in state 1 a further "/" is stored as data
                ' rather than restarting the frame.
                If theChar = CMD_START Then
                    m_buffer = ""
                    m_state = 1
                End If
            Case 1
                ' A line feed ends the frame even if fewer than seven fields arrived; processData
                ' then ignores it.
                If theChar = CMD_END Then
                    '
                    ' Ok just received in input a data string
                    ' Process it
                    processData()
                    m_state = 0
                ElseIf Len(m_buffer) >= BUFFER_LEN Then
                    ' Buffer overrun. Reset FSM
                    m_state = 0
                    ' The 101st body character is discarded along with the frame, and parsing
                    ' resumes at the next "/".
                    Debug.Print("Buffer overrun")
                Else
                    ' Append the character to the buffer
                    m_buffer = m_buffer & theChar
                End If
        End Select
    End Function
    Public Sub New()
        ' The port is Shared, so each new instance replaces the one used by every instance.
        m_serialPort = New SerialPort
    End Sub
    Public Overrides Sub startPort()

        Logging.logEntry(Me, "startPort")
        '
        '   open the port if it is not open yet
        '
        If m_serialPort.IsOpen = False Then
            ' A failure while setting up or opening jumps to error_occured, so no read thread is
            ' started.
            On Error GoTo error_occured

            ' Settings apply only when the port is closed; new values take effect after stopPort
            ' and startPort.
            m_serialPort.ReadTimeout = 1000
            m_serialPort.BaudRate = Me.BaudRate
            m_serialPort.PortName = Me.PortName
            m_serialPort.Open()
        End If

        '
        '    open listen thread
        '
        m_stopReadThread = False
        ' A Thread runs once, so a new one is made when the last has ended or never started.
        If Not isReadThreadRunning() Then
            ReadThread = New Thread(AddressOf run)
            ReadThread.Start()
        End If
        Logging.logExit(Me, "startPort")
        Exit Sub
        '
        '    error handler
        '
error_occured:
        MessageBox.Show("Error opening communication port!!!" & vbCrLf & _
                        "Please check settings", _
                        My.Application.Info.ProductName & " - Communication error")
        Logging.logExit(Me, "startPort")
    End Sub

    Public Overrides Sub stopPort()
        Logging.logEntry(Me, "stopPort")
        m_stopReadThread = True
        ' Polls every 100 ms; returns at once if the thread was never started.
        While isReadThreadRunning()
            Logging.logText(Me, "stopPort", "waiting for thread termination " & ReadThread.ThreadState)

            Threading.Thread.Sleep(100)
        End While

        If m_serialPort.IsOpen = True Then
            m_serialPort.Close()
            While m_serialPort.IsOpen
                Logging.logText(Me, "stopPort", "waiting for port closing")
                Threading.Thread.Sleep(100)
            End While
        End If
        Logging.logExit(Me, "stopPort")
    End Sub
End Class
