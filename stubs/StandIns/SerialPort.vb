' Stand-in for System.IO.Ports.SerialPort as SMSCOMMS (the GSM modem) uses it, for the one thing Mono's class cannot
' do: open a pseudo-terminal, which is the port the GSM modem stand-in (stubs/GsmModem) presents. Mono's Open sets
' DTR with the TIOCMGET/TIOCMSET ioctls, which a pty refuses ("Inappropriate ioctl for device"). Every call goes to
' Mono's SerialPort; only when its Open is refused that way is the device opened as it is, through libc, and read
' and written there. A write then lasts as long as its characters take on the line at BaudRate (ten bits each), as a
' write to a real port does.
' It stands in the FenteTec namespace, so that SMSCOMMS's SerialPort is this class rather than the imported one.
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.Threading

Namespace FenteTec

    Public Class SerialPort
        Private prtPort As New System.IO.Ports.SerialPort
        Private intFd As Integer = -1

        Private Const O_RDWR As Integer = 2
        Private Const O_NOCTTY As Integer = &H100
        Private Const FIONREAD As Integer = &H541B

        <DllImport("libc", EntryPoint:="open", SetLastError:=True)>
        Private Shared Function sys_open(ByVal strPath As String, ByVal intFlags As Integer) As Integer
        End Function
        <DllImport("libc", EntryPoint:="close", SetLastError:=True)>
        Private Shared Function sys_close(ByVal intFd As Integer) As Integer
        End Function
        <DllImport("libc", EntryPoint:="read", SetLastError:=True)>
        Private Shared Function sys_read(ByVal intFd As Integer, ByVal bytBuffer As Byte(), ByVal ptrCount As IntPtr) As IntPtr
        End Function
        <DllImport("libc", EntryPoint:="write", SetLastError:=True)>
        Private Shared Function sys_write(ByVal intFd As Integer, ByVal bytBuffer As Byte(), ByVal ptrCount As IntPtr) As IntPtr
        End Function
        <DllImport("libc", EntryPoint:="ioctl", SetLastError:=True)>
        Private Shared Function sys_ioctl(ByVal intFd As Integer, ByVal intRequest As Integer, ByRef intValue As Integer) As Integer
        End Function

        Public Property PortName As String
            Get
                Return prtPort.PortName
            End Get
            Set(ByVal value As String)
                prtPort.PortName = value
            End Set
        End Property
        Public Property BaudRate As Integer
            Get
                Return prtPort.BaudRate
            End Get
            Set(ByVal value As Integer)
                prtPort.BaudRate = value
            End Set
        End Property
        Public Property Parity As Parity
            Get
                Return prtPort.Parity
            End Get
            Set(ByVal value As Parity)
                prtPort.Parity = value
            End Set
        End Property
        Public Property DataBits As Integer
            Get
                Return prtPort.DataBits
            End Get
            Set(ByVal value As Integer)
                prtPort.DataBits = value
            End Set
        End Property
        Public Property StopBits As StopBits
            Get
                Return prtPort.StopBits
            End Get
            Set(ByVal value As StopBits)
                prtPort.StopBits = value
            End Set
        End Property
        Public Property Handshake As Handshake
            Get
                Return prtPort.Handshake
            End Get
            Set(ByVal value As Handshake)
                prtPort.Handshake = value
            End Set
        End Property
        Public Property DtrEnable As Boolean
            Get
                Return prtPort.DtrEnable
            End Get
            Set(ByVal value As Boolean)
                prtPort.DtrEnable = value
            End Set
        End Property
        Public Property RtsEnable As Boolean
            Get
                Return prtPort.RtsEnable
            End Get
            Set(ByVal value As Boolean)
                prtPort.RtsEnable = value
            End Set
        End Property
        Public Property NewLine As String
            Get
                Return prtPort.NewLine
            End Get
            Set(ByVal value As String)
                prtPort.NewLine = value
            End Set
        End Property
        Public ReadOnly Property ReadBufferSize As Integer
            Get
                Return prtPort.ReadBufferSize
            End Get
        End Property

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return intFd <> -1 OrElse prtPort.IsOpen
            End Get
        End Property

        ''' <summary>Opens the port; a device without modem lines is opened as it is.</summary>
        Public Sub Open()
            Try
                prtPort.Open()
            Catch ex As IOException
                intFd = sys_open(PortName, O_RDWR Or O_NOCTTY)
                If intFd = -1 Then Throw
            End Try
        End Sub

        Public Sub Close()
            If intFd = -1 Then
                prtPort.Close()
            Else
                ' The port is shown closed before its file is, for a reader on another thread.
                Dim intOpenFd As Integer = intFd
                intFd = -1
                sys_close(intOpenFd)
            End If
        End Sub

        Public ReadOnly Property BytesToRead As Integer
            Get
                If intFd = -1 Then Return prtPort.BytesToRead
                Dim intCount As Integer
                If sys_ioctl(intFd, FIONREAD, intCount) = -1 Then Throw New IOException("The port cannot be read: error " & Marshal.GetLastWin32Error())
                Return intCount
            End Get
        End Property

        ''' <summary>Reads what has arrived, up to intCount bytes; waits for one when nothing has.</summary>
        Public Function Read(ByVal bytBuffer As Byte(), ByVal intOffset As Integer, ByVal intCount As Integer) As Integer
            If intFd = -1 Then Return prtPort.Read(bytBuffer, intOffset, intCount)
            Dim bytRead(intCount - 1) As Byte
            Dim intRead As Integer = CInt(sys_read(intFd, bytRead, New IntPtr(intCount)))
            If intRead = -1 Then Throw New IOException("The port cannot be read: error " & Marshal.GetLastWin32Error())
            Array.Copy(bytRead, 0, bytBuffer, intOffset, intRead)
            Return intRead
        End Function

        ''' <summary>Writes the text and NewLine in the port's encoding.</summary>
        Public Sub WriteLine(ByVal strText As String)
            If intFd = -1 Then
                prtPort.WriteLine(strText)
                Return
            End If
            Dim bytLine As Byte() = prtPort.Encoding.GetBytes(strText & NewLine)
            Thread.Sleep(bytLine.Length * 10000 \ BaudRate)
            If CInt(sys_write(intFd, bytLine, New IntPtr(bytLine.Length))) = -1 Then Throw New IOException("The port cannot be written: error " & Marshal.GetLastWin32Error())
        End Sub
    End Class

End Namespace
