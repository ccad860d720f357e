' Stand-in for OpenNETCF.IO.Serial.Port (the Pocket PC serial port library). It hands on to
' System.IO.Ports.SerialPort. The port name is looked up as an environment variable first
' (COM1=/dev/pts/4), so a pseudo-terminal can stand for the scanner.
Imports System.Threading

Namespace OpenNETCF.IO.Serial

    Public Delegate Sub CommEvent()

    Public Class Port
        Private ReadOnly m_port As System.IO.Ports.SerialPort
        Private ReadOnly m_buffer As New System.Collections.Generic.List(Of Byte)
        Private m_reader As Thread
        Private m_running As Boolean
        ' A pseudo-terminal has no modem lines, so Mono's SerialPort cannot open it; it is read
        ' through a non-blocking descriptor instead.
        Private m_fd As Integer = -1
        Private Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer) As Integer
        Private Declare Function read Lib "libc" (ByVal fd As Integer, ByVal buf As Byte(), ByVal count As IntPtr) As IntPtr
        Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

        ''' <summary>Raised from the reading thread when bytes have arrived.</summary>
        Public Event DataReceived As CommEvent

        Public Sub New(ByVal portName As String)
            Dim name As String = portName.TrimEnd(":"c)
            Dim mapped As String = Environment.GetEnvironmentVariable(name)
            If Not String.IsNullOrEmpty(mapped) Then name = mapped
            m_port = New System.IO.Ports.SerialPort(name)
            m_port.ReadTimeout = 200
        End Sub

        ''' <summary>Speed in bits per second.</summary>
        Public Property BaudRate() As Integer
            Get
                Return m_port.BaudRate
            End Get
            Set(ByVal value As Integer)
                m_port.BaudRate = value
            End Set
        End Property

        Public ReadOnly Property IsOpen() As Boolean
            Get
                Return m_running
            End Get
        End Property

        Public ReadOnly Property InBufferCount() As Integer
            Get
                SyncLock m_buffer
                    Return m_buffer.Count
                End SyncLock
            End Get
        End Property

        ''' <summary>Returns the received bytes and empties the buffer.</summary>
        Public Function Input() As Byte()
            SyncLock m_buffer
                Dim data As Byte() = m_buffer.ToArray()
                m_buffer.Clear()
                Return data
            End SyncLock
        End Function

        Public Function Open() As Boolean
            If m_running Then Return True
            Try
                m_port.Open()
            Catch ex As System.IO.IOException
                m_fd = open(m_port.PortName, &H900) ' O_RDONLY Or O_NOCTTY Or O_NONBLOCK
                If m_fd < 0 Then Throw
            End Try
            m_running = True
            m_reader = New Thread(AddressOf ReadLoop)
            m_reader.IsBackground = True
            m_reader.Start()
            Return True
        End Function

        Public Function Close() As Boolean
            If Not m_running Then Return False
            ' The reading thread is not waited for: it may be handing data to the window that is
            ' closing the port. It ends at its next read.
            m_running = False
            If m_fd >= 0 Then close(m_fd) Else m_port.Close()
            m_fd = -1
            Return True
        End Function

        Private Sub ReadLoop()
            Dim chunk(255) As Byte
            While m_running
                Dim n As Integer
                Try
                    If m_fd >= 0 Then
                        n = Math.Max(read(m_fd, chunk, New IntPtr(chunk.Length)).ToInt32(), 0)
                        If n = 0 Then Thread.Sleep(20)
                    Else
                        n = m_port.Read(chunk, 0, chunk.Length)
                    End If
                Catch ex As TimeoutException
                    Continue While
                Catch ex As Exception
                    If Not m_running Then Exit While
                    Thread.Sleep(50)
                    Continue While
                End Try
                If n > 0 Then
                    SyncLock m_buffer
                        For i As Integer = 0 To n - 1
                            m_buffer.Add(chunk(i))
                        Next
                    End SyncLock
                    RaiseEvent DataReceived()
                End If
            End While
        End Sub
    End Class

End Namespace
