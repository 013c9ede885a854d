' Runs one background worker per registered serial port, each a state machine kept in the level
' field of a slot in the all_interface array. A worker opens its port at 115200 baud and waits for
' the adapter to report a version through Detect_DPC_CAN. It then steps through CAN speed indexes
' 0 to 8, sending three read queries at each one and grouping the replies. After a full sweep the
' grouped list is copied into a_recv_id_list_display, and the worker pauses and starts the sweep
' again. Other threads steer a worker only through the shared want_run, level and f_end fields,
' with no locks.
Imports System.IO.Ports
Imports System.Threading

Imports CANservo_UI.modDPC_CANprotocol
Imports CANservo_UI.mod_DPC_CAN
Imports CANservo_UI.modCAN
Imports CANservo_UI.modCANprotocol
Imports CANservo_UI.mod_Servos_Test

Public Module modCANsearch

    ''' <summary>
    ''' Used both as the capacity of every a_can_id_and_servo_id_list and as a retry delay in
    ''' milliseconds stored in wait_ms.
    ''' </summary>
    Public Const Max_Servo_Count As Integer = 1000

    ''' <summary>
    ''' Builds the grouping key "ID1,ID2,type" that getID1, getID2 and getCanType split apart again;
    ''' for example 0, 5 and "CAN 2.0A" give "0,5,CAN 2.0A". The type must hold no comma, or the key
    ''' no longer splits into exactly three parts.
    ''' </summary>
    Public Function getIndex_from_ID1_ID2_Type(ID1 As UInt32, ID2 As UInt32, type As String) As String
        Return ID1.ToString + "," + ID2.ToString + "," + type
    End Function

    ''' <summary>
    ''' Returns the first key field through Val, or -1 when the key does not have three parts or the
    ''' field is empty, so callers treat a negative result as an invalid key.
    ''' </summary>
    Public Function getID1(s As String) As Int64
        Dim s1() As String

        s1 = Split(s, ",")
        If s1.Count = 3 Then
            If s1(0) <> "" Then
                getID1 = Val(s1(0))
                Exit Function
            End If
        End If
        getID1 = -1
    End Function

    ''' <summary>
    ''' Same as getID1, but for the second field.
    ''' </summary>
    Public Function getID2(s As String) As Int64
        Dim s1() As String

        s1 = Split(s, ",")
        If s1.Count = 3 Then
            If s1(1) <> "" Then
                getID2 = Val(s1(1))
                Exit Function
            End If
        End If
        getID2 = -1
    End Function

    ''' <summary>
    ''' Returns the third field, or an empty string for a malformed key.
    ''' </summary>
    Public Function getCanType(s As String) As String
        Dim s1() As String

        s1 = Split(s, ",")
        If s1.Count = 3 Then
            Return s1(2)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Only occupied slots (level above 0) are matched, so a slot freed by Clear_Interface is never
    ''' returned; -1 means no slot holds that port.
    ''' </summary>
    Public Function get_slot_index(s_com As String) As Integer
        Dim i As Integer

        For i = 0 To all_interface.Count - 1
            With all_interface(i)
                If .level > 0 Then
                    If .s_com = s_com Then
                        Return i
                    End If
                End If
            End With
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Takes the first free slot, fills it and starts its worker thread with the slot object as
    ''' argument. If all five slots are in use the call does nothing, and a port that is already
    ''' registered is not checked for.
    ''' </summary>
    Public Sub Register_New_Interface(s As String)
        Dim i As Integer

        For i = 0 To all_interface.Count - 1
            With all_interface(i)
                If .level = 0 Then
                    .wait_ms = 0
                    .s_com = s
                    .level = 1
                    .s_status = ""
                    .s_done = ""
                    .want_run = True
                    .thread1 = New Thread(AddressOf Task_Interface)
                    ' A background thread does not keep the process alive on exit.
                    .thread1.IsBackground = True
                    .thread1.Start(all_interface(i))
                    Exit For
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Only asks the worker to stop: the worker finishes its current pass, closes the port and sets
    ''' f_end, and the slot stays occupied until Clear_Interface frees it.
    ''' </summary>
    Public Sub Unregister_Interface(s As String)
        Dim i As Integer

        For i = 0 To all_interface.Count - 1
            With all_interface(i)
                If .level > 0 Then
                    If .s_com = s Then
                        .want_run = False
                        Exit For
                    End If
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Sends every worker that is sweeping or paused back to level 3, which clears its received
    ''' lists and counters and restarts the sweep at speed index 0; workers still opening or
    ''' detecting are left alone.
    ''' </summary>
    Public Sub Reset_Interface()
        Dim i As Integer

        For i = 0 To all_interface.Count - 1
            With all_interface(i)
                If .level > 3 Then
                    .level = 3
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Frees only slots whose worker has set f_end, so a running worker's object is never cleared
    ''' under it; Clear also gives the slot a new SerialPort and buffers.
    ''' </summary>
    Public Sub Clear_Interface()
        Dim i As Integer

        For i = 0 To all_interface.Count - 1
            With all_interface(i)
                If .f_end Then
                    .Clear()
                    .level = 0
                    .f_end = False
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Probes COM1 through COM100 in order and returns the existing ones comma separated, for
    ''' example "COM3,COM7", or an empty string when none is found. A failure to list port names is
    ''' swallowed so the file check still runs.
    ''' </summary>
    Public Function get_serial_ports() As String
        Dim s As String = ""
        Dim i As Integer = 1
        Dim a0 As String
        Dim f_port_exists As Boolean

        Do
            a0 = "COM" + i.ToString
            f_port_exists = False
            Try
                For Each sp As String In My.Computer.Ports.SerialPortNames
                    If a0 = sp Then
                        f_port_exists = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Mono lists /dev/tty* names, never a COM name; there a COM port is the device of that
            ' name in the working directory.
            If Not f_port_exists Then f_port_exists = IO.File.Exists(a0)

            If f_port_exists Then
                If s <> "" Then
                    s = s + ","
                End If
                s = s + a0
            End If

            i = i + 1
        Loop Until i > 100

        Return s
    End Function

    ''' <summary>
    ''' Exact match against the system's port names; unlike get_serial_ports it does not check for a
    ''' file of that name.
    ''' </summary>
    Public Function get_exist_port(s As String) As Boolean
        For Each sp As String In My.Computer.Ports.SerialPortNames
            If s = sp Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Worker body for one slot. Each pass increments count, runs the step for the current level
    ''' and then sleeps. The step runs again on every pass, so a step that sets wait_ms is retried
    ''' after at most 100 ms.
    ''' </summary>
    Public Sub Task_Interface(a As Object)
        Dim param As a_interface
        Dim ex1, ex2 As Exception

        param = CType(a, a_interface)

        param.Clear_Counter()

        param.Reset()

        Do
            With param
                .count = .count + 1
                Select Case .level
                    ' Level 1 opens the port and on success moves to detection; on an exception it
                    ' records "Open Error" and stays at level 1.
                    Case 1
                        Try
                            With .a_serialport
                                .PortName = param.s_com
                                .BaudRate = 115200
                                .Open()
                                If .IsOpen Then
                                    param.wait_ms = 0
                                    param.level += 1
                                End If
                            End With
                        Catch ex As Exception
                            param.wait_ms = Max_Servo_Count
                            param.s_done = "Open Error"
                        End Try
                    ' Level 2 repeats detection until a version string comes back, then stores the
                    ' string in s_status and the number in ver.
                    Case 2
                        Dim v As Integer = 0
                        Dim s_ver As String = Detect_DPC_CAN(param.cbuf, param.a_serialport, v, 0)
                        If s_ver = "" Then
                            param.wait_ms = Max_Servo_Count
                        Else
                            param.wait_ms = 0
                            param.ver = v
                            param.s_status = s_ver
                            param.level += 1
                        End If
                    ' Level 3 is also the target of Reset_Interface: it discards both received
                    ' lists, including the displayed one, before sweeping.
                    Case 3
                        param.Clear_Recv_Data()
                        param.Clear_Counter()
                        param.can_speed = 0
                        param.wait_ms = 0
                        param.level = 10

                    ' Level 10 starts a sweep with an empty working list and a fresh read buffer;
                    ' the display list is kept, so the last published result stays visible.
                    Case 10
                        param.a_recv_id_list_making = New a_can_id_and_servo_id_list()
                        param.cbuf = New c_read_dpc_can()
                        param.can_speed = 0
                        param.wait_ms = 0
                        param.level += 1

                    ' Level 11 handles one speed index per pass; Func_BaudRate_Search_ID1 itself
                    ' moves the level to 100 after the last index.
                    Case 11
                        Func_BaudRate_Search_ID1(param)

                    ' Level 100 is the pause between sweeps.
                    Case 100
                        Thread.Sleep(100)
                        param.level = 10

                End Select


                'sleep
                If param.wait_ms > 0 Then
                    ' Sleeping in slices of at most 100 ms keeps the want_run check below
                    ' responsive; for example, a wait_ms of 1000 becomes one 100 ms sleep, leaving
                    ' 900.
                    Dim n As Integer = param.wait_ms
                    If n > 100 Then
                        n = 100
                    End If
                    Thread.Sleep(n)
                    param.wait_ms -= n
                End If

                ' want_run is checked only here, so a stop takes effect after the current step,
                ' which may be a long Detect_DPC_CAN call.
                If Not param.want_run Then
                    Exit Do
                End If
            End With
        Loop

        ' Errors on close are ignored, so the slot always reaches the end markers below.
        Try
            param.a_serialport.Close()
        Catch ex1
        End Try

        Try
            param.a_serialport = Nothing
            param.cbuf = Nothing
        Catch ex2
        End Try

        param.s_done = "Done"

        ' f_end is set last, after the port and buffers are released, because Clear_Interface uses
        ' it as the signal that the slot can be reused.
        param.f_end = True

    End Sub

    ''' <summary>
    ''' Must run before any other routine here, since the array elements start as Nothing and every
    ''' loop reads .level from them.
    ''' </summary>
    Public Sub init_interfaces()
        Dim i As Integer
        For i = 0 To all_interface.Count - 1
            all_interface(i) = New a_interface
        Next
    End Sub


    ''' <summary>
    ''' Counts occurrences of string keys in two parallel arrays, using a linear search over the
    ''' first n entries.
    ''' </summary>
    Public Class c_index_counter
        Public a_index(1000) As String
        Public a_count(1000) As Integer
        Public n As Integer


        Public Sub New()
            Clear()
        End Sub

        ''' <summary>
        ''' Only n is reset; old entries remain but cannot be reached, because every lookup stops at
        ''' n.
        ''' </summary>
        Public Sub Clear()
            n = 0
        End Sub

        ''' <summary>
        ''' An empty key is ignored. A new key is appended with count 1 while fewer than 1000 keys
        ''' are stored, so the last array slot stays unused and any further new keys are dropped.
        ''' </summary>
        Public Sub AddOne(index As String)
            Dim k As Integer

            If index = "" Then
                Return
            End If

            If n > 0 Then
                For k = 0 To n - 1
                    If index = a_index(k) Then
                        a_count(k) += 1
                        Return
                    End If
                Next
            End If

            If n < a_index.Count - 1 Then
                a_index(n) = index
                a_count(n) = 1
                n += 1
            End If
        End Sub

        ''' <summary>
        ''' Returns 0 for a key that was never added.
        ''' </summary>
        Public Function getCount(index As String) As Integer
            Dim k As Integer

            If n > 0 Then
                For k = 0 To n - 1
                    If index = a_index(k) Then
                        Return a_count(k)
                    End If
                Next
            End If

            Return 0
        End Function

        ''' <summary>
        ''' Enumerates entries by position 0 to n-1 in insertion order; past the end it sets index
        ''' to "" and count to 0 and returns False.
        ''' </summary>
        Public Function getIndexCount(i As Integer, ByRef index As String, ByRef count As Integer) As Boolean
            If n > 0 Then
                If i < n Then
                    index = a_index(i)
                    count = a_count(i)
                    Return True
                End If
            End If

            index = ""
            count = 0
            Return False
        End Function

    End Class


    ''' <summary>
    ''' State for one slot, shared between its worker thread and the caller threads.
    ''' </summary>
    Public Class a_interface
        Public count As UInt64 = 0
        Public found As Boolean = False
        Public wait_ms As Integer = 0

        Public f_dpc_can As Boolean

        Public s_com As String
        Public a_serialport As SerialPort

        ''' <summary>
        ''' Values used here: 0 free, 1 open port, 2 detect adapter, 3 reset data, 10 start sweep,
        ''' 11 sweep step, 100 pause.
        ''' </summary>
        Public level As Integer
        Public thread1 As Thread
        Public want_run, running As Boolean
        Public cbuf As c_read_dpc_can
        Public s_status As String
        Public s_recv_message As String
        Public s_done As String
        Public ver As Integer
        Public can_speed As Integer

        Public n_send_1, n_recv_1, n_read_serial_err As UInt64

        Public f_end As Boolean

        ''' <summary>
        ''' The working list is filled during a sweep; the display list is replaced, never filled,
        ''' at the end of each sweep.
        ''' </summary>
        Public a_recv_id_list_making As a_can_id_and_servo_id_list
        Public a_recv_id_list_display As a_can_id_and_servo_id_list

        Public Sub Clear_Recv_Data()
            a_recv_id_list_making = New a_can_id_and_servo_id_list()
            a_recv_id_list_display = New a_can_id_and_servo_id_list()
        End Sub

        Public Sub Clear_Counter()
            n_send_1 = 0
            n_recv_1 = 0
            n_read_serial_err = 0
        End Sub

        ''' <summary>
        ''' Returns the slot to the free state (level 0) and gives it a new, unopened SerialPort and
        ''' fresh lists.
        ''' </summary>
        Public Sub Clear()
            count = 0
            found = False
            wait_ms = 0
            f_dpc_can = False
            s_com = ""
            level = 0
            want_run = False
            running = False
            s_status = ""
            s_done = ""
            ver = 0
            s_recv_message = ""
            can_speed = 0
            f_end = False

            Clear_Counter()
            Reset()
            Clear_Recv_Data()
        End Sub

        ''' <summary>
        ''' Called at worker start, so each run uses its own new port object and read buffer.
        ''' </summary>
        Public Sub Reset()
            a_serialport = New SerialPort()
            cbuf = New c_read_dpc_can
        End Sub

        Public Sub New()
            Clear()
        End Sub
    End Class

    ''' <summary>
    ''' Five slots, indexes 0 to 4; the elements are Nothing until init_interfaces runs.
    ''' </summary>
    Public all_interface(4) As a_interface


    ''' <summary>
    ''' One reply record: the two IDs, the speed index it was heard at, the frame type text and the
    ''' message text.
    ''' </summary>
    Public Class c_can_msg_info
        Public id1 As UInt32
        Public id2 As UInt32
        Public speed As Integer
        Public type As String
        Public msg As String

        Public Sub Clear()
            id1 = 0
            id2 = 0
            speed = 0
            type = ""
            msg = ""
        End Sub

        ''' <summary>
        ''' Copies field by field into an existing object, so d must not be Nothing.
        ''' </summary>
        Public Sub CopyTo(ByRef d As c_can_msg_info)
            d.id1 = id1
            d.id2 = id2
            d.speed = speed
            d.type = type
            d.msg = msg
        End Sub

        Public Sub New()
            Clear()
        End Sub
    End Class

    ''' <summary>
    ''' Fixed-capacity list of reply records, holding at most Max_Servo_Count entries in a_data(0)
    ''' to a_data(n-1).
    ''' </summary>
    Public Class a_can_id_and_servo_id_list
        Public n As Integer
        Public a_data() As c_can_msg_info

        Public Sub New()
            ReDim a_data(Max_Servo_Count - 1)
            n = 0
        End Sub

        ''' <summary>
        ''' Stores a new copy rather than v itself, so later changes to v do not alter the list;
        ''' when the list is full the record is silently dropped.
        ''' </summary>
        Public Sub AddOne(ByRef v As c_can_msg_info)
            If n < a_data.Count Then
                a_data(n) = New c_can_msg_info()
                v.CopyTo(a_data(n))
                n += 1
            End If
        End Sub

        Public Sub AddOne(id1 As UInt32, id2 As UInt32, spd As Integer, type As String, msg As String)
            If n < a_data.Count Then
                a_data(n) = New c_can_msg_info()
                With a_data(n)
                    .id1 = id1
                    .id2 = id2
                    .speed = spd
                    .type = type
                    .msg = msg
                End With
                n += 1
            End If
        End Sub

        ''' <summary>
        ''' Overwrites D's first n entries with copies and sets D.n; D needs room for n entries,
        ''' which any list built by New has.
        ''' </summary>
        Public Sub CopyTo(ByRef D As a_can_id_and_servo_id_list)
            Dim i As Integer
            For i = 0 To n - 1
                D.a_data(i) = New c_can_msg_info
                a_data(i).CopyTo(D.a_data(i))
            Next
            D.n = n
        End Sub

        ''' <summary>
        ''' Appends copies to D, subject to D's capacity limit.
        ''' </summary>
        Public Sub AddAllTo(ByRef D As a_can_id_and_servo_id_list)
            Dim i As Integer
            For i = 0 To n - 1
                D.AddOne(a_data(i))
            Next
        End Sub

        Public Sub AddOneTo(ByRef D As a_can_id_and_servo_id_list, i As Integer)
            If i >= 0 And i < n Then
                D.AddOne(a_data(i))
            End If
        End Sub

        ''' <summary>
        ''' Shifts later entries down one place so order is kept; for example, with n = 3, removing
        ''' index 0 moves entries 1 and 2 to 0 and 1, clears slot 2 and leaves n = 2. An
        ''' out-of-range index does nothing.
        ''' </summary>
        Public Sub RemoveOne(index As Integer)
            Dim i As Integer
            If 0 < n And 0 <= index And index < n Then
                If index < n - 1 Then
                    For i = index To n - 2
                        a_data(i) = a_data(i + 1)
                    Next
                    a_data(n - 1) = Nothing
                End If
                n -= 1
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Called after the baud rate change and before the queries are written; errors, including a
    ''' port that is not open, are ignored.
    ''' </summary>
    Public Sub Clear_Serial(ByRef param As a_interface)
        With param.a_serialport
            Try
                If .IsOpen Then
                    get_serial_recv_all_data(param.a_serialport)
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub

    ''' <summary>
    ''' Reads all buffered frames and appends one record to a_list for each reply that yields at
    ''' least one data value. With f_ID1 the decoded value becomes ID1 and the frame's ID becomes
    ''' ID2; otherwise servo_id becomes ID1 and the decoded value becomes ID2.
    ''' </summary>
    Public Sub Read_Serial(ByRef a_serialport As SerialPort, ByRef param As a_interface, ByRef a_list As a_can_id_and_servo_id_list, n_addr As Byte, addr1 As Byte, addr2 As Byte, f_ID1 As Boolean, servo_id As Byte)
        Dim f, f_uavcan As Boolean

        scan_begin(param.cbuf, a_serialport)
        Do While scan_loop(param.cbuf)
            Dim uuids As uuid_list = Nothing
            param.cbuf.parse_packet(uuids)


            ' fMsg is cleared before processing, so the same frame is not handled twice on the
            ' next scan pass.
            If param.cbuf.fMsg Then
                param.cbuf.fMsg = False
                Dim crm As c_return_message

                crm = New c_return_message

                ' Bits 8 to 19 must equal &H3F3 while bits 0 to 7 may hold anything; for example,
                ' &H3F342 matches.
                f_uavcan = (param.cbuf.Msg.CAN_ID And &HFFF00&) = &H3F300& 'uavcan return message
                crm.get_data_from_return_message(param.cbuf.Msg, f_uavcan, n_addr, addr1, addr2)

                param.s_recv_message = param.cbuf.Msg.get_string

                f = param.cbuf.Msg.getB()
                If f Then
                    param.s_recv_message += "(20B)"
                Else
                    param.s_recv_message += "(20A)"
                End If

                Dim s2 As String
                s2 = ""
                If crm.f_uavcan Then
                    s2 = "DroneCAN"
                Else
                    If f Then
                        s2 = "CAN 2.0B"
                    Else
                        s2 = "CAN 2.0A"
                    End If
                End If


                Dim id As UInt32 = 0

                ' With two values the ID is built low word first; for example, values &H1234 and 5
                ' give &H51234. This file always passes n_addr = 1, so only the single-value case
                ' applies here.
                If n_addr = 2 And crm.count = 2 Then
                    id = crm.a_data(0) + crm.a_data(1) * 65536
                ElseIf crm.count = 1 Then
                    id = crm.a_data(0) 'must be zero as DPC_CAN set to reply with ID1=0
                End If

                ' Replies that decode to no values are neither recorded nor counted in n_recv_1.
                If crm.count > 0 Then
                    If f_ID1 Then
                        a_list.AddOne(id, param.cbuf.Msg.getID, param.can_speed, s2, param.s_recv_message)
                    Else
                        a_list.AddOne(servo_id, id, param.can_speed, s2, param.s_recv_message)
                    End If
                    param.n_recv_1 += 1
                End If

            End If
        Loop

        scan_end(param.cbuf)

    End Sub

    ''' <summary>
    ''' Handles one CAN speed index per call from level 11: it sets the adapter to can_speed, drains
    ''' old input, sends three queries, reads the replies and adds one grouped entry per distinct
    ''' ID1, ID2 and type to the working list.
    ''' </summary>
    Public Sub Func_BaudRate_Search_ID1(ByRef param As a_interface)
        Dim i As Integer

        Dim b() As Byte

        param.n_send_1 += 1

        Thread.Sleep(1)

        Set_DPC_CAN_BaudRate(param.a_serialport, param.can_speed, True)

        Thread.Sleep(1)

        Clear_Serial(param)

        Dim f_20A As Boolean

        'send 20A message 11 bit ID
        f_20A = True
        ' All three queries target address 50, matching the addr1 = 50 passed to Read_Serial
        ' below; the first uses an 11-bit header and the second a 29-bit header.
        b = get_0x96_read1_msg(0, 50)
        b = add_can20a_header_for_dpc_can(0, b)
        b = add_STXETX(b, 0)
        serial_write(param.a_serialport, b, 0, b.Count)

        Dim f_20B As Boolean

        'send 20B message 29 bit ID
        f_20B = True
        b = get_0x96_read1_msg(0, 50)
        b = add_can20b_header_for_dpc_can(0, b)
        b = add_STXETX(b, 0)
        serial_write(param.a_serialport, b, 0, b.Count)

        Dim f_uavcan As Boolean

        'send 20B uavcan message
        f_uavcan = True
        b = get_uavcan_read_msg(0, 50)
        ' This query is sent with header ID 258560, and its replies are recognized in Read_Serial
        ' by the &H3F300 mask.
        b = add_can20b_header_for_dpc_can(258560, b)
        b = add_STXETX(b, 0)
        serial_write(param.a_serialport, b, 0, b.Count)

        ' A short wait so that replies to all three queries are buffered before reading.
        Thread.Sleep(20)

        'collect data
        Dim a_found As a_can_id_and_servo_id_list
        a_found = New a_can_id_and_servo_id_list()

        Read_Serial(param.a_serialport, param, a_found, 1, 50, 0, True, 0)

        Dim f_update_display As Boolean
        Dim cic As c_index_counter

        f_update_display = True


        'now lookup search back how many matches are in each ID1 of the data
        cic = New c_index_counter
        ' Each distinct key gets one counter; for example, three replies from ID1 0 and ID2 5 as
        ' "CAN 2.0A" give one entry with the message "Count=3".
        For i = a_found.n - 1 To 0 Step -1
            With a_found
                Dim c As String = getIndex_from_ID1_ID2_Type(.a_data(i).id1, .a_data(i).id2, .a_data(i).type)
                cic.AddOne(c)
            End With
        Next

        For i = 0 To cic.n - 1
            Dim s As String
            Dim n As Integer
            s = ""
            n = 0
            cic.getIndexCount(i, s, n)
            Dim id1, id2 As Int64
            Dim type As String

            id1 = getID1(s)
            id2 = getID2(s)
            type = getCanType(s)

            ' Skips keys that fail to split back, which getID1 and getID2 report as -1.
            If (id1 >= 0 And id2 >= 0 And type <> "") Then
                param.a_recv_id_list_making.AddOne(id1, id2, param.can_speed, type, "Count=" + n.ToString)
            End If
        Next

        ' Nine speed indexes, 0 to 8, are tried per sweep, and the result is published after index
        ' 8.
        param.can_speed += 1

        If param.can_speed >= 9 Then
            param.can_speed = 0
            Dim wa As a_can_id_and_servo_id_list
            wa = New a_can_id_and_servo_id_list
            ' A new list is filled and then assigned, so a reader of a_recv_id_list_display sees
            ' either the old list or the complete new one.
            param.a_recv_id_list_making.CopyTo(wa)
            param.a_recv_id_list_display = wa
            param.found = param.a_recv_id_list_display.n > 0
            ' Moves to the pause only if the level is still 11; if Reset_Interface set it to 3
            ' during this step, that request is not overwritten.
            Interlocked.CompareExchange(param.level, 100, 11)
        End If

        Dim f_serial_ok As Boolean = True

        'make sure serial port is still open
        Dim f_open As Boolean = False

        ' A port that has closed, or that throws when checked, stops the worker through want_run,
        ' with s_status set to "Error".
        Try
            If param.a_serialport.IsOpen Then
                f_open = True
            End If
        Catch ex As Exception
        End Try
        If Not f_open Then
            param.s_status = "Error"
            param.want_run = False
        End If


    End Sub


    ''' <summary>
    ''' f_87p5 selects can_sample_point 1, otherwise 0; the settings go to the adapter through
    ''' Init_CAN_ID.
    ''' </summary>
    Public Sub Set_DPC_CAN_BaudRate(ByRef serialport As System.IO.Ports.SerialPort, speed_index As Integer, f_87p5 As Boolean)
        Dim tsp As TestParam

        tsp = New TestParam

        tsp.can_speed = speed_index
        If f_87p5 Then
            tsp.can_sample_point = 1
        Else
            tsp.can_sample_point = 0
        End If

        Init_CAN_ID(serialport, tsp)
    End Sub


    ''' <summary>
    ''' Returns the adapter's version string, with its number in version_value, or an empty string
    ''' if the port cannot be reopened or no usable version arrives.
    ''' </summary>
    Public Function Detect_DPC_CAN(ByRef cbuf As c_read_dpc_can, serialport As SerialPort, ByRef version_value As Integer, speed_index As Integer) As String
        Dim s As String = ""

        Dim f_found As Boolean = False
        Dim try_count As Integer = 10
        Dim i As Integer
        Dim f_work As Boolean = True
        Dim t_serial_config As Integer = 0

        Try
            Dim now1 As DateTime
            Dim now2 As DateTime
            CAN_SEND_START(cbuf, serialport)
            ' The port is closed and reopened after CAN_SEND_START. The loop retries Open until it
            ' succeeds or the seconds part of the elapsed time exceeds 10, and an exception from
            ' Open ends the attempt through the Catch.
            serialport.Close()
            now1 = Now
            Do
                serialport.Open()
                If serialport.IsOpen Then
                    t_serial_config = 1
                    Exit Do
                End If
                now2 = Now
                If (now2 - now1).Seconds > 10 Then
                    Exit Do
                End If
            Loop
            SET_DPC_CAN_REPORT(serialport, False)
            If t_serial_config = 1 Then
                t_serial_config = 2
            End If
        Catch ex As Exception

        End Try

        ' Detection goes on only if the port reopened and SET_DPC_CAN_REPORT did not throw.
        If t_serial_config <> 2 Then Return ""

        ' i bounds the retries: 100 decrements and then an exit, so at most 101 "VS" requests
        ' about 100 ms apart, roughly 10 seconds.
        i = 100
        Do
            CAN_CONFIGURATION_SEND(cbuf, serialport, "VS", 0)
            Thread.Sleep(100)

            Dim s_ver As String = get_dpc_can_version_string(cbuf, serialport, version_value)
            ' Answers starting with "0.0 " and empty answers count as failures, and the request is
            ' repeated.
            If Left(s_ver, 4) <> "0.0 " Then
                If s_ver <> "" Then
                    'success
                    s = s_ver
                    Exit Do
                End If
            End If

            If try_count > 0 Then
                try_count -= 1
            End If

            If try_count < 0 Then
                Exit Do
            End If

            If i > 0 Then
                i -= 1
            Else
                Exit Do
            End If
        Loop

        Return s
    End Function


End Module
