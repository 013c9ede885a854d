' Stand-in for PEAK's PCANBasic.dll (a Windows DLL) and its CAN-FD adapter (a device), neither of
' which can be had here: one virtual FD channel, PCAN_USBBUS1, that takes the frames written to it
' and reports an empty receive queue when it holds nothing and the servo streams nothing. The
' simulated servo (SimServo) whose settings file the environment variable SERVO names sits on its
' bus, at the channel's nominal bit rate.
Imports System.Text

Public Enum TPCANStatus As UInt32
    PCAN_ERROR_OK = &H0
    PCAN_ERROR_QRCVEMPTY = &H20
    PCAN_ERROR_ILLHW = &H1400
    PCAN_ERROR_ILLPARAMTYPE = &H4000
    PCAN_ERROR_ILLPARAMVAL = &H8000
    PCAN_ERROR_INITIALIZE = &H4000000
End Enum

Public Enum TPCANParameter As Byte
    PCAN_ATTACHED_CHANNELS = &H2B
End Enum

Public Class PCANBasic
    Public Const PCAN_NONEBUS As UInt16 = &H0
    Public Const PCAN_USBBUS1 As UInt16 = &H51

    Private Shared f_init As Boolean = False
    Private Shared rx As New Queue(Of TPCANMsgFD)
    Private Shared servo As SimServo
    Private Shared kbps As Integer

    Public Shared Function InitializeFD(Channel As UInt16, BitrateFD As String) As TPCANStatus
        If Channel <> PCAN_USBBUS1 Then Return TPCANStatus.PCAN_ERROR_ILLHW
        SyncLock rx
            rx.Clear()
            ' The nominal bit rate, from f_clock_mhz / (nom_brp * (1 + nom_tseg1 + nom_tseg2)).
            Dim v As New Dictionary(Of String, Double)
            For Each item As String In BitrateFD.Split(","c)
                Dim kv() As String = item.Split("="c)
                If kv.Length = 2 Then v(kv(0).Trim()) = Val(kv(1))
            Next
            Try
                kbps = CInt(v("f_clock_mhz") * 1000 / (v("nom_brp") * (1 + v("nom_tseg1") + v("nom_tseg2"))))
            Catch ex As KeyNotFoundException
                Return TPCANStatus.PCAN_ERROR_ILLPARAMVAL
            End Try
            Dim settings As String = Environment.GetEnvironmentVariable("SERVO")
            servo = If(settings <> "" AndAlso IO.File.Exists(settings), New SimServo(settings), Nothing)
            f_init = True
        End SyncLock
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function Uninitialize(Channel As UInt16) As TPCANStatus
        ' In PCANBasic, PCAN_NONEBUS uninitializes every channel. This stub accepts only
        ' PCAN_USBBUS1 and returns PCAN_ERROR_INITIALIZE for anything else.
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        SyncLock rx
            f_init = False
            rx.Clear()
        End SyncLock
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function WriteFD(Channel As UInt16, ByRef MessageBuffer As TPCANMsgFD) As TPCANStatus
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        If servo Is Nothing Then Return TPCANStatus.PCAN_ERROR_OK
        Dim ext As Boolean = (MessageBuffer.MSGTYPE And TPCANMessageType.PCAN_MESSAGE_EXTENDED) <> 0
        Dim data() As Byte = MessageBuffer.DATA.Take(lengths(MessageBuffer.DLC)).ToArray()
        SyncLock rx
            ToProgram(servo.Receive(New SimServo.Frame(MessageBuffer.ID, ext, data), kbps))
        End SyncLock
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Private Shared ReadOnly lengths() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 12, 16, 20, 24, 32, 48, 64}

    Private Shared Sub ToProgram(frames As List(Of SimServo.Frame))
        For Each r As SimServo.Frame In frames
            Dim m As New TPCANMsgFD
            m.ID = r.ID
            m.MSGTYPE = If(r.Ext, TPCANMessageType.PCAN_MESSAGE_EXTENDED, TPCANMessageType.PCAN_MESSAGE_STANDARD)
            m.DLC = CByte(Array.FindIndex(lengths, Function(n) n >= r.Data.Length))
            ReDim m.DATA(63)
            r.Data.CopyTo(m.DATA, 0)
            rx.Enqueue(m)
        Next
    End Sub

    Public Shared Function ReadFD(Channel As UInt16, ByRef MessageBuffer As TPCANMsgFD, ByRef TimestampBuffer As UInt64) As TPCANStatus
        If Channel <> PCAN_USBBUS1 OrElse Not f_init Then Return TPCANStatus.PCAN_ERROR_INITIALIZE
        SyncLock rx
            ' The servo's stream, once what it answered has been read.
            If rx.Count = 0 AndAlso servo IsNot Nothing Then ToProgram(servo.Stream(kbps))
            If rx.Count = 0 Then Return TPCANStatus.PCAN_ERROR_QRCVEMPTY
            MessageBuffer = rx.Dequeue()
        End SyncLock
        ' The timestamp is the system tick count in milliseconds times 1000. PCANBasic reports the
        ' adapter's own receive timestamp instead.
        TimestampBuffer = CULng(Environment.TickCount And &H7FFFFFFF) * 1000UL
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    ''' <summary>
    ''' The attached channels: the one virtual channel.
    ''' </summary>
    Public Shared Function GetValue(Channel As UInt16, Parameter As TPCANParameter, ChannelsBuffer() As TPCANChannelInformation, BufferLength As UInt32) As TPCANStatus
        If Parameter <> TPCANParameter.PCAN_ATTACHED_CHANNELS Then Return TPCANStatus.PCAN_ERROR_ILLPARAMTYPE
        With ChannelsBuffer(0)
            .channel_handle = PCAN_USBBUS1
            .device_type = TPCANDevice.PCAN_USB
            .controller_number = 0
            .device_name = "PCAN-USB FD (virtual)"
            .device_id = 0
            .channel_condition = If(f_init, 3UI, 1UI)
        End With
        Return TPCANStatus.PCAN_ERROR_OK
    End Function

    Public Shared Function GetErrorText(anError As TPCANStatus, Language As UInt16, StringBuffer As StringBuilder) As TPCANStatus
        ' This stub ignores Language and writes only the status's enum name, where PCANBasic
        ' writes a descriptive error text.
        StringBuffer.Clear()
        StringBuffer.Append(anError.ToString())
        Return TPCANStatus.PCAN_ERROR_OK
    End Function
End Class
