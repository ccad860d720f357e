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
        Private m_pty As Integer = -1

        ' Mono's SerialPort cannot open a pseudo-terminal (setting DTR fails with ENOTTY), so a
        ' /dev/pts name is read through libc instead, without blocking.
        Private Declare Ansi Function LibcOpen Lib "libc" Alias "open" (ByVal path As String, ByVal flags As Integer) As Integer
        Private Declare Function LibcRead Lib "libc" Alias "read" (ByVal fd As Integer, ByVal buffer As Byte(), ByVal count As IntPtr) As IntPtr
        Private Declare Function LibcClose Lib "libc" Alias "close" (ByVal fd As Integer) As Integer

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
            If m_port.PortName.StartsWith("/dev/pts/") Then
                m_pty = LibcOpen(m_port.PortName, &H900) ' O_RDONLY | O_NOCTTY | O_NONBLOCK
                If m_pty < 0 Then Throw New System.IO.IOException("Cannot open " & m_port.PortName)
            Else
                m_port.Open()
            End If
            m_running = True
            m_reader = New Thread(AddressOf ReadLoop)
            m_reader.IsBackground = True
            m_reader.Start()
            Return True
        End Function

        Public Function Close() As Boolean
            If Not m_running Then Return False
            m_running = False
            If m_reader IsNot Nothing AndAlso Thread.CurrentThread IsNot m_reader Then m_reader.Join()
            If m_pty >= 0 Then LibcClose(m_pty) Else m_port.Close()
            m_pty = -1
            Return True
        End Function

        Private Sub ReadLoop()
            Dim chunk(255) As Byte
            While m_running
                Dim n As Integer
                Try
                    If m_pty < 0 Then
                        n = m_port.Read(chunk, 0, chunk.Length)
                    Else
                        n = CInt(LibcRead(m_pty, chunk, New IntPtr(chunk.Length)))
                        If n <= 0 Then Thread.Sleep(20)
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
