''' <summary>
''' Runs a repeating up-and-down motion cycle from periodic position samples. Each call to process
''' adds the elapsed time, reads the current position and advances an eight-step state machine: go
''' to ready, dwell, climb to the top in speed zones, dwell, return to ready, count the cycle, go to
''' zero, dwell. Each call leaves its command in the r_ fields: r_valid says whether r_pos and
''' r_speed are to be sent this tick, and r_valid_speed flags newly published ramp times. The
''' v-prefixed settings must be filled in and pass isValid, which canStart also checks before a run.
''' </summary>
Public Module modShow1

    '
    ' show 1 file
    '

    Public Class Show1Config_t


        ' ========== deg parameter ==========
        ' ========== deg, time, s, speed ==========
        '  ready <-> mov


        Public vReadyDeg As Double           ' deg
        Public vMovDeg As Double             ' deg
        Public vUpDeg As Double              ' deg
        Public vDownDeg As Double            ' deg
        ''' <summary>
        ''' Margin below the top for the speed-down target: in step 2 the down zone's right edge is
        ''' vReadyDeg + vMovDeg - vTopMarginDeg.
        ''' </summary>
        Public vTopMarginDeg As Double = 10
        Public vTimeAccelSpeedDown As Double ' time
        Public vTimeAccelSpeedUp As Double   ' time
        Public vTimeMovingSpeedUp As Double     ' time
        Public vTimeMovingSpeedDown As Double ' time
        Public vTimeDecSpeedUp As Double     ' time
        Public vTimeDecSpeedDown As Double   ' time
        Public vTimeJogSpeedUp As Double     ' time
        Public vTimeJogSpeedDown As Double   ' time


        Public vAccelSpd As Double           ' speed
        Public vNormalSpd As Double
        Public vDecSpd As Double
        Public vJogUpSpd As Double
        Public vJogDownSpd As Double
        Public vJogMovDeg As Double
        Public vMovingStepDeg As Double      ' deg

        ''' <summary>
        ''' Look-ahead added to the current position in the speed-up and speed-down zones of step 2.
        ''' The result only feeds the speed calculation, because step 2 always ends by commanding
        ''' the top position.
        ''' </summary>
        Public vSpeedUpStepDeg As Double = 100
        Public vSpeedDownStepDeg As Double = 10


        ''' <summary>
        ''' Only read by isValid, which requires it to be above zero.
        ''' </summary>
        Public vSpeedMaxValue As Int32

        Public fReverse As Boolean

        ' ========== control parameters ==========
        Public v_count_max As Int32 = 100
        ''' <summary>
        ''' Step 5 leaves the loop for the go-zero phase when v_count reaches v_count_max or v_times
        ''' reaches v_time_max, whichever comes first. Both limits use the same units as the time
        ''' argument of process.
        ''' </summary>
        Public v_time_max As Int32 = 600
        ''' <summary>
        ''' Dwell limits compared with v_delay in steps 1, 3 and 7 respectively.
        ''' </summary>
        Public v_delay_ready As Int32 = 3
        Public v_delay_top As Int32 = 3
        Public v_delay_sleep As Int32 = 10

        ' ========== internal parameter ==========
        Public v_step As Int32
        ''' <summary>
        ''' Time since the last transition that starts a dwell or a move; it is zeroed at each such
        ''' transition and compared against the v_delay_* limits.
        ''' </summary>
        Public v_delay As Double

        ''' <summary>
        ''' Cycles and time since the last go-zero; both are reset when step 5 moves on to step 6,
        ''' and again in step 7.
        ''' </summary>
        Public v_count As Int32
        Public v_times As Double

        ' ========== result ==========
        Public r_valid As Boolean = False
        ''' <summary>
        ''' Outputs of process. r_valid is cleared at the start of each call and set only by steps
        ''' that command motion (0 when away from ready, 2, 4 and 6).
        ''' </summary>
        Public r_pos As Double
        Public r_speed As Double
        Public r_status_string As String = ""
        ''' <summary>
        ''' Set when new ramp times are published in r_time_speed_up and r_time_speed_down; process
        ''' sets it but never clears it.
        ''' </summary>
        Public r_valid_speed As Boolean = False
        Public r_time_speed_up As Double
        Public r_time_speed_down As Double
        ''' <summary>
        ''' Raised when step 5 finishes a batch of cycles; nothing in this class lowers it.
        ''' </summary>
        Public r_save_counter As Boolean = False

        ' ========== speeding ==========
        Public n_total_count As Int64 = 0
        ''' <summary>
        ''' Lifetime totals; neither process nor reset_show1 resets them.
        ''' </summary>
        Public v_total_times As Double = 0


        ' ========== read value ==========
        Public f_read(4) As Boolean
        Public n_read(4, 1) As Int32

        ' ========== current speeding ==========
        Public c_speeding As Int32 = 0


        ' ========== main routine ==========
        Public Sub New()

            ' Field initializers have already run, so vTopMarginDeg, the step sizes and the count
            ' and dwell limits keep their defaults. Only the motion settings are zeroed, which
            ' leaves isValid False until the caller fills them in.
            vReadyDeg = 0
            vMovDeg = 0
            vUpDeg = 0
            vDownDeg = 0
            vTimeAccelSpeedDown = 0
            vTimeAccelSpeedUp = 0
            vTimeMovingSpeedUp = 0
            vTimeMovingSpeedDown = 0
            vTimeDecSpeedUp = 0
            vTimeDecSpeedDown = 0
            vAccelSpd = 0
            vNormalSpd = 0
            vDecSpd = 0
            vJogUpSpd = 0
            vJogDownSpd = 0
            vSpeedMaxValue = 0
            fReverse = False
            vMovingStepDeg = 0

            v_step = 0
            v_delay = 0

            r_pos = 0
            r_speed = 0

        End Sub

        ''' <summary>
        ''' Restarts the state machine at step 0 (go to ready) and clears the command; v_count,
        ''' v_times, c_speeding and the totals are kept.
        ''' </summary>
        Public Sub reset_show1()

            v_step = 0

            v_delay = 0

            r_pos = 0
            r_speed = 0

        End Sub


        Public v_display_sec As Int32 = 0


        ''' <summary>
        ''' Call once per tick with the time since the previous call and the measured position.
        ''' Exactly one Case branch runs per call, and the dwell steps leave early through exit_sub.
        ''' </summary>
        Public Sub process(time As Double, pos As Double)


            ' ========== calculate count ==========
            v_delay += time

            v_times += time
            v_total_times += time


            r_valid = False


            ' ========== copy values ==========

            Dim v_speed_up_step As Double = vSpeedUpStepDeg
            Dim v_speed_down_step As Double = vSpeedDownStepDeg

            Dim v_top_deg As Double = vTopMarginDeg

            ' ========== main StateMachine ==========
            Select Case v_step

                Case 0
                    ' ========== initial , invalid region ==========

                    r_status_string = "Go Ready"

                    ' The jog ramp times are republished on every call while in step 0.
                    r_valid_speed = True
                    r_time_speed_up = vTimeJogSpeedUp
                    r_time_speed_down = vTimeJogSpeedDown

                    r_valid = False
                    r_pos = vReadyDeg

                    ' Below ready: jog up by at most vMovingStepDeg per call, clamped so the
                    ' target never passes ready. Example: ready 30, step 5, pos 12 gives r_pos 17;
                    ' pos 28 gives 33, which is clamped to 30.
                    If (pos < vReadyDeg) Then

                        r_valid = True

                        ' ========== if low area , goto READY ==========
                        r_status_string = "Go Ready (Up)"
                        r_speed = vJogUpSpd

                        r_pos = pos + vMovingStepDeg
                        If (r_pos > vReadyDeg) Then
                            r_pos = vReadyDeg
                        End If

                    End If


                    ' Mirror of the case above: above ready, step down by vMovingStepDeg at
                    ' jog-down speed, clamped at ready.
                    If (pos > vReadyDeg) Then

                        r_valid = True

                        ' ========== if high area , goto READY ==========
                        r_status_string = "Go Ready (Dn)"

                        r_speed = vJogDownSpd

                        r_pos = pos - vMovingStepDeg
                        If (r_pos < vReadyDeg) Then
                            r_pos = vReadyDeg
                        End If

                    End If

                    Dim P_delta As Double
                    P_delta = pos - vReadyDeg
                    If (P_delta < 0) Then
                        P_delta = -P_delta
                    End If

                    ' Being within 5 degrees counts as arrived. If pos equals vReadyDeg exactly,
                    ' neither branch above ran, so r_valid stays False on this arrival tick.
                    If (P_delta < 5) Then
                        r_status_string = "Ready"

                        r_pos = vReadyDeg

                        v_step += 1
                        v_delay = 0
                    End If

                Case 1

                    ' Dwell at ready until v_delay, which was zeroed on arrival, reaches
                    ' v_delay_ready.
                    r_status_string = "Ready Sleep"
                    ' ========== wait delay , go up ==========
                    If (v_delay < v_delay_ready) Then GoTo exit_sub

                    v_step += 1

                    ' Clearing c_speeding makes the first speed zone of the new climb count as a
                    ' change, so r_valid_speed is raised again.
                    c_speeding = 0

                Case 2

                    '      ^     ready:         left, hold a little bit time start.
                    '     /\       top :  vReadyDeg + vMovDeg - 10
                    '    /  \      mov :               ready + MovDeg
                    '   /    \
                    ' _/      \
                    '         \

                    Dim v_tmp As Int32 = 0


                    ' Zones: speed-up is [ready, ready+vUpDeg), speed-down is
                    ' [ready+vMovDeg-vDownDeg, ready+vMovDeg), and anything else is moving.
                    ' isValid requires vUpDeg + vDownDeg <= vMovDeg, so the two ramp zones cannot
                    ' overlap.
                    If (vUpDeg > 0) Then
                        ' ========== speed-up ==========
                        If (pos >= vReadyDeg And pos < (vReadyDeg + vUpDeg)) Then
                            v_tmp = 1


                            r_time_speed_up = vTimeAccelSpeedUp
                            r_time_speed_down = vTimeAccelSpeedDown


                            r_status_string = "Speed Up ..."
                            ' ========== input vars ==========
                            Dim v_left As Double, v_right As Double

                            v_left = vReadyDeg
                            v_right = vReadyDeg + vUpDeg


                            ' ========== filter pos again ==========
                            If (pos < v_left) Then pos = v_left
                            If (pos > v_right) Then pos = v_right


                            ' ========== update pos!! ==========
                            r_pos = pos + v_speed_up_step


                            ' Speed grows linearly with the look-ahead target's distance into the
                            ' zone and is capped at vAccelSpd. Example: ready 0, vUpDeg 50,
                            ' look-ahead 10, accel 200. At pos 10, r_pos is 20 and the speed is
                            ' 200*20/50 = 80. At pos 45, r_pos is 55 and the speed is 220, which
                            ' is capped at 200.
                            r_speed = vAccelSpd * (r_pos - v_left) / (v_right - v_left)

                            If (r_speed > vAccelSpd) Then r_speed = vAccelSpd


                        End If
                    End If

                    If (vDownDeg > 0) Then
                        ' ========== down ==========
                        If (pos >= (vReadyDeg + vMovDeg - vDownDeg) And pos < (vReadyDeg + vMovDeg)) Then
                            v_tmp = 3


                            r_time_speed_up = vTimeDecSpeedUp
                            r_time_speed_down = vTimeDecSpeedDown


                            r_status_string = "Speed Down ..."

                            ' ========== input vars ==========
                            Dim v_left As Double, v_right As Double

                            v_left = (vReadyDeg + vMovDeg - vDownDeg)
                            ' The right edge stops vTopMarginDeg short of the top, and the
                            ' look-ahead target is clamped into [v_left, v_right] before the speed
                            ' lookup.
                            v_right = vReadyDeg + vMovDeg - v_top_deg


                            ' ========== not update pos ==========
                            r_pos = pos + vSpeedDownStepDeg

                            If (r_pos < v_left) Then r_pos = v_left
                            If (r_pos > v_right) Then r_pos = v_right


                            ' The result of trans is clamped between vDecSpd and vNormalSpd, and
                            ' then to at least 1, so this branch never sends a speed below 1.
                            r_speed = trans(v_left, v_right, vNormalSpd, vDecSpd, r_pos)

                            If (r_speed > vNormalSpd) Then r_speed = vNormalSpd
                            If (r_speed < vDecSpd) Then r_speed = vDecSpd
                            If (r_speed < 1) Then r_speed = 1


                        End If
                    End If

                    ' Outside both ramp zones the full vNormalSpd is used. This includes positions
                    ' below ready, because the speed-up test starts at ready.
                    If (v_tmp = 0) Then
                        ' ========== moving ==========
                        v_tmp = 2


                        r_time_speed_up = vTimeMovingSpeedUp
                        r_time_speed_down = vTimeMovingSpeedDown


                        r_status_string = "Moving ..."
                        ' ========== moving ==========
                        r_speed = vNormalSpd
                        r_pos = vReadyDeg + vMovDeg

                    End If


                    ' ========== do next step if arrive top ==========
                    If (pos >= (vReadyDeg + vMovDeg - 5)) Then
                        ' Within 5 degrees of the top, the top dwell starts. Setting v_tmp to 0
                        ' suppresses any speed-zone flag on this last tick.
                        v_delay = 0

                        v_step += 1

                        v_tmp = 0
                    End If

                    ' ========== not RETURN , set last value ==========
                    r_pos = (vReadyDeg + vMovDeg)

                    ' The position commanded in step 2 is always the top, which overwrites the
                    ' look-ahead targets above; only r_speed differs from zone to zone.
                    r_valid = True

                    ' ========== if 1st time , valid , skip useless write ==========
                    If (v_tmp <> 0) Then
                        ' c_speeding holds the last zone flagged (1 up, 2 moving, 3 down), so
                        ' r_valid_speed is raised only when the zone changes, not on every tick.
                        If (c_speeding <> v_tmp) Then
                            c_speeding = v_tmp
                            r_valid_speed = True
                        End If
                    End If

                Case 3

                    ' ========== LEFT POS ==========
                    '                2
                    '      ^     ready:       left
                    '     /\       top :  vReadyDeg + vMovDeg - 10 , 2 / 3
                    '    /  \      mov :      ready + MovDeg
                    '   /3  1\
                    ' _/      \
                    '         \

                    r_status_string = "Top Sleep"

                    ' Top dwell. On leaving it, the jog ramp times are published for the return
                    ' trip.
                    If (v_delay < v_delay_top) Then GoTo exit_sub

                    v_step += 1


                    r_valid_speed = True
                    r_time_speed_up = vTimeJogSpeedUp
                    r_time_speed_down = vTimeJogSpeedDown

                Case 4
                    ' ========== go down now ==========
                    r_valid = True


                    r_status_string = "Down !!!"
                    ' ========== low area , move down now ==========
                    r_pos = vReadyDeg

                    ' Return to ready at jog-down speed; the arrival check below, not a step
                    ' limit, ends the move.
                    r_speed = vJogDownSpd

                    If (r_pos < vReadyDeg) Then r_pos = vReadyDeg


                    Dim P_delta As Double
                    P_delta = pos - vReadyDeg
                    If (P_delta < 0) Then
                        P_delta = -P_delta
                    End If
                    If (P_delta < 5) Then

                        v_delay = 0

                        v_step += 1

                    End If

                ' Commands no motion (r_valid stays False) and lasts a single call.
                Case 5
                    ' ========== check + , loop ==========
                    ' A cycle is done: back at ready from the top.
                    v_count += 1
                    n_total_count += 1
                    ' With the defaults, the loop ends after 100 cycles or 600 time units,
                    ' whichever comes first; otherwise the cycle restarts at the ready dwell.
                    If (v_count >= v_count_max Or v_times >= v_time_max) Then

                        ' ========== check write ==========
                        v_step += 1

                        ' The batch counters restart, and r_save_counter is raised for the caller.
                        v_count = 0
                        v_times = 0


                        ' ========== try to write now ==========
                        r_save_counter = True

                    Else

                        ' ========== pend a while , idle time ==========
                        v_delay = 0


                        ' ========== start again ==========
                        ' ========== BACK to READY ==========
                        v_step = 1

                    End If

                ' Heads to absolute zero. r_speed is not set here, so it keeps vJogDownSpd from
                ' step 4.
                Case 6

                    r_valid = True

                    r_status_string = "Go Zero"
                    ' ========== low area , move down now ==========
                    r_pos = 0


                    Dim P_delta As Double
                    P_delta = pos
                    If (P_delta < 0) Then
                        P_delta = -P_delta
                    End If
                    ' Uses the same 5-degree arrival window as the other moves, measured from 0.
                    If (P_delta < 5) Then

                        v_delay = 0

                        v_step += 1

                    End If

                Case 7
                    r_status_string = "Zero Sleep"
                    ' Final dwell at zero; after it the whole cycle restarts at step 0, which
                    ' first jogs back to ready.
                    If (v_delay < v_delay_sleep) Then GoTo exit_sub

                    r_status_string = "Zero Done"
                    ' ========== pend a while , idle time ==========
                    v_delay = 0

                    ' ========== start again ==========
                    ' ========== go to READY ==========
                    v_step = 0

                    ' v_times kept growing during steps 6 and 7, so it is cleared again here.
                    v_count = 0
                    v_times = 0

            End Select

exit_sub:
            Return

        End Sub

        ''' <summary>
        ''' Returns a boxed True only when the settings pass isValid and deg lies in [-10,
        ''' 2*vReadyDeg + 10]. Example: with vReadyDeg 30, deg from -10 to 70 is accepted.
        ''' </summary>
        Public Function canStart(deg As Double) As Object

            If (CBool(isValid()) = True) Then

                If (deg >= -10 And deg <= vReadyDeg * 2 + 10) Then
                    Return True
                End If

            End If

            Return False
        End Function

        ''' <summary>
        ''' Returns a boxed False at the first broken rule: the ready and ramp angles must be
        ''' non-negative; the travel must be at least 1 degree and must hold both ramps; the accel,
        ''' normal and jog speeds must be positive; the decel speed must be non-negative; jog-up
        ''' must not be slower than jog-down; and vSpeedMaxValue and vMovingStepDeg must be
        ''' positive.
        ''' </summary>
        Public Function isValid() As Object

            ' ========== no DELAY TIME , in LOOP ==========

            If (vReadyDeg < 0) Then Return False

            If (vUpDeg < 0) Then Return False
            If (vMovDeg < 1) Then Return False
            If (vDownDeg < 0) Then Return False
            If (vUpDeg + vDownDeg > vMovDeg) Then Return False


            If (vAccelSpd <= 0) Then Return False
            If (vNormalSpd <= 0) Then Return False
            If (vDecSpd < 0) Then Return False


            If (vJogUpSpd <= 0) Then Return False
            If (vJogDownSpd <= 0) Then Return False

            If (vJogUpSpd < vJogDownSpd) Then Return False


            If (vSpeedMaxValue <= 0) Then Return False

            If (vMovingStepDeg <= 0) Then Return False

            Return True
        End Function

    End Class


End Module
