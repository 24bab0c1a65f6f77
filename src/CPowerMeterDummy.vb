' Simulates a power meter with random readings. startPort clears the shared m_stopReadThread flag
' and starts run on a new thread unless one is already running. run sends a reading to every
' listener once a second until that flag is set. stopPort sets the flag and waits for the thread
' to end.
Imports System.Threading

Public Class CPowerMeterDummy
        Inherits CPowerMeterBase

#Region "Methods"
        '''<summary>reads the data from the HW and stores it in the internal variables</summary>
        Public Overrides Sub run()
            Logging.logEntry(Me, "run")

            Dim temp As Single
            While Not m_stopReadThread
                Try
                    ' read acutal values
                    Dim U As Single = 10.0 + Rnd() * 5.0
                    ' Rnd returns values in [0, 1), so the current lies in [0, 20).
                    Dim I As Single = Rnd() * 20.0

                    Dim P As Single = Rnd() * 300.0
                    Dim kWh As Single = Rnd() * 1000.0
                    Dim Ah As Single = Rnd() * 500.0

                    ' The listeners are fetched again on every cycle, so listeners added later
                    ' receive the next reading.
                    Dim listeners As Collections.IEnumerator = getListeners()
                    While listeners.MoveNext()
                        listeners.Current.processData(U, I, P, kWh, Ah, temp)
                    End While

                    ' An interrupt during this sleep is caught below and ends the loop.
                    Thread.Sleep(1000)
                Catch ex As ThreadInterruptedException
                    Logging.logException(Me, "run", ex)
                    m_stopReadThread = True
                End Try
            End While

            Logging.logExit(Me, "run")
        End Sub

        Public Overrides Sub startPort()
            Logging.logEntry(Me, "startPort")

            MyBase.startPort()
            ' The flag is cleared first, so a thread that is still running keeps looping instead
            ' of exiting.
            m_stopReadThread = False
            If Not isReadThreadRunning() Then
                ReadThread = New Thread(AddressOf run)
                ReadThread.Start()
            End If

            Logging.logExit(Me, "startPort")
        End Sub


        '''<summary>stops the read thread</summary>
        Public Overrides Sub stopPort()
            Logging.logEntry(Me, "stopPort")

            m_stopReadThread = True
            ' The thread checks the flag only between cycles, so this wait can last up to about
            ' one second.
            Do While isReadThreadRunning()
                Logging.logText(Me, "stopPort", "waiting for thread termination " & ReadThread.ThreadState)
                Thread.Sleep(100)
            Loop

            Logging.logExit(Me, "stopPort")
        End Sub

#End Region

    End Class
