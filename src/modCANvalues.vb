Public Module modCANvalues
    'address 0 - main  memory addresses and values
    '-----------------------------------------------------------------
    ' read only values
    Public Const ADDR_POSITION = 12
    ''' <summary>
    ''' The read-only values are two addresses apart, one 16-bit word each, from 12 to 24.
    ''' </summary>
    Public Const ADDR_VELOCITY = 14
    Public Const ADDR_TORQUE = 16
    Public Const ADDR_VOLTAGE = 18
    Public Const ADDR_MCU_TEMPER = 20
    Public Const ADDR_CURRENT = 22
    Public Const ADDR_TURN_COUNT = 24
    'find position delta:  (u8)( (position[i] - position[i-1]) >> 8 )
    'detect overflow in the middle of the position read
    Public Const ADDR_POS32_L = 26                   'TS4 byte 0 & 1 (LSB)
    ''' <summary>
    ''' The low word at 26 and the high word at 28 form one 32-bit position: (high &lt;&lt; 16) Or
    ''' low. High 1 with low 5 gives 65541.
    ''' </summary>
    Public Const ADDR_POS32_H = 28                   'TS4 byte 2 & 3 (MSB)
    'use the above 32-bit values together with this one below
    Public Const ADDR_POS_NEW = &H1E 'shadow the default @0c pot value (above) in value @30
    ''' <summary>
    ''' Same address as ADDR_POS_NEW (&amp;H1E = 30) under a second name. If one changes, the other
    ''' must change with it.
    ''' </summary>
    Public Const addr_position_new = 30
    Public Const ADDR_TMP_CONFIG = &H20
    ''' <summary>
    ''' fixed point int16, with formate U7.8, only 7 levels of unwinding, no sign, optional
    ''' </summary>
    Public Const ADDR_TURN_NEW = &H24

    Public Const ADDR_SPEC_POWER = 38 '32 bit value, scale int in mW, 1/1000 W (milli watt)
    Public Const ADDR_POWER_RATE = 41 '8 bit, fixed point  e.g. 54 -> 5.4 (rounded display)

    ''' <summary>
    ''' 2 bytes, scale 1:50 (0.02S), position units for UAVCAN stream
    ''' </summary>
    Public Const ADDR_UAVCAN_STREAM_POSITION_UNIT = 44

    'control values
    '-----------------------------------------------------------------
    ' time values are dependent on STREAM_TIME_FAST_MODE unity bit
    'setup 7 bit MODE
    Public Const ADDR_STREAM_TIME = &H2E  'fast mode bit 0 in byte (inverse 7th bit), slow mode bits 0-5

    ''' <summary>
    ''' bit 3 - STREAM_TIME_COMBINED_VOLTAGE
    ''' </summary>
    Public Const ADDR_STREAM_TIME_2 = 47


    Public Const ADDR_STREAM_MODE = 48 '2 bytes state machine?


    Public Const ADDR_STREAM_TIME_3 = 49 'bit 2 - STREAM_TIME_COMBINED_CURRENT

    'byte 4 - top 6 bits is the slow frequency
    ''' <summary>
    ''' bit 1 - STREAM_TIME_COMBINED_MOTER_TEMPER
    ''' bit 2 - STREAM_TIME_COMBINED_MCU_TEMPER
    ''' </summary>
    Public Const ADDR_STREAM_TIME_4 = 51


    Public Const ADDR_STREAM_CAN_ID_H = 58  '2 bytes
    Public Const ADDR_ID_MODE = 59
    'ID1_filtering mode
    'bit 0 of addr 59
    ' post filter enable/disable
    '0x00 = disabled
    '0x01 = enabled
    Public Const ID_MODE_INACTIVE_UNITs_STREAM_BIT As Integer = 0
    ' bits 1 - 2 of addr 59
    ' filtering value
    '0x00 - 0 - use the value in addr.60 only
    '0x01 - X - master value for stream (broadcast) - addr.50,addr.60
    '0x02 - 0x7FF - to select/filter using the last 11 bits
    ' define in byte (1-2):
    '0x00 - disabled
    '0x01 - use only the pot id (addr.50,addr.60)
    '0x02 - use HIGH byte both in addr.50 and addr.60
    '0x03 - use LOW byte both in addr.50 and addr.60
    Public Const ID_MODE_INACTIVE_UNITs_STREAM_BITS As Integer = 1
    ''' <summary>
    ''' These three are typed As Byte, while the other constants take Integer from their literals.
    ''' Arithmetic mixing the two widens to Integer.
    ''' </summary>
    Public Const addr_ID1 As Byte = 50
    Public Const addr_ID2_H As Byte = 60         'access this value when setting the 2nd pot id
    Public Const ADDR_SETUP_6 As Byte = &H3D ' address 61   
    'bit 0 = BLDC SYNC for an extra pot
    Public Const SETUP_6_BIT_BLDC_POT_SYNC As Integer = 0 'bit-0 (LSB) = 1 enable bldc sync

    Public Const addr_ID2_L As Byte = 62         'lower byte of ID2


    'this address is 2-bytes in length and represent two different bytes both in the same unity bit, 
    ' the value can be set to 500, 1000 or 2000 Kbps (-1 disabled)
    'if set it take affect on the next reset command 
    Public Const ADDR_CAN_BAUDRATE = 56 'byte 56

    ' address 63    setup2_2
    ' bit 4         clear speed in dist
    ' bit 12        calc PID using position length instead of turn count
    ' bit 13        use 32 bit turn count for position calcs
    Public Const ADDR_SETUP2_2 = 63
    'clear speed in dist
    'safer power-on speed 
    Public Const BIT_OFF_CLEAR_SPEED_IN_DB = 4
    ' setup2_2 bit 12
    Public Const BIT_CALC_PID_WITH_LENTH = 12
    ' setup2_2 bit 13
    Public Const BIT_USE_POSITION_REAL = 13 ' use 32 bit turn_count for position cals

    ''' <summary>
    ''' bit-1
    ''' bit-2
    ''' bit-8
    ''' bit-9
    ''' bit-10
    ''' bit-11
    ''' bit-12
    ''' bit-13
    ''' </summary>
    Public Const ADDR_SETUP2_3 = 65 'setup2_3 cfg 1
    ''' <summary>
    ''' These values are bit numbers, not masks, even when written in hex: &amp;H9 means bit 9.
    ''' Build the mask as 1 &lt;&lt; value. For example, BIT_USE_CUSTOM_SPEED_PARAMETERS gives 1
    ''' &lt;&lt; 8 = 256 (&amp;H100).
    ''' </summary>
    Public Const BIT_SETUP2_3_ENABLE_TURN_MULTIPLIER = &H1    'bit 1 = turn multiplier
    Public Const BIT_SETUP2_3_ENABLE_SPEED_TARGET = &H2    'bit 2 = speed target
    Public Const BIT_USE_CUSTOM_SPEED_PARAMETERS = &H8        'bit 8 = custom parameters enable SETUP2_3[8]
    Public Const BIT_USE_HIGH_RES_OF_SPEED_DIST = &H9        'bit 9 = high res of speed dist SETUP2_3[9]
    Public Const BIT_HOLD_AT_SPEED_ZERO = &HA        'bit A = hold at zero speed only SETUP2_3[10]
    Public Const BIT_USE_SPEED_DEADBAND = &HB        'bit B = use specific speed deadband SETUP2_3[11]
    Public Const BIT_USE_LOW_CURRENT_CR_MODE = &HC        'bit C = enable low current output mode SETUP2_3[12]
    Public Const BIT_SETUP2_3_ENABLE_POWER_RATE = &HD        'bit D = power rate system enable 

    Public Const ADDR_STREAM_CAN_ID_L = 66   'Low byte of CAN_ID2 - more like the "src" byte id of the device (the more natural id)
    Public Const ADDR_RUN_MODE = &H44        'address 68
    'bit C - run mode bit (foc)
    Public Const ADDR_POWER_CONTROL = &H46   'address 70.  data 1 = rest, data 1536 = power_stop
    Public Const DATA_POWER_REST = 1         'cancels 'stop mode'  (1 = non stop mode)
    Public Const DATA_POWER_STOP = 1536      '0x600 = stop mode.   power stopped, but also resets faults.

    Public Const ADDR_PV1 = &H4A 'address 74
    Public Const ADDR_PV2 = &H4C 'address 76

    Public Const ADDR_OPTION_DB = &H4E       'address 78   option select for power_on options.

    Public Const ADDR_EMG_POS_MAX = &H50     'address 80
    Public Const ADDR_EMG_POS_MIN = &H52     'address 82
    Public Const ADDR_VELOCITY_MAX = &H54    'address 84
    Public Const ADDR_TORQUE_MAX = &H56      'address 86
    ''' <summary>
    ''' 88, 89 and 90 are single bytes, with VOLTAGE_MID between MAX and MIN. A 2-byte write at 88
    ''' therefore also overwrites 89.
    ''' </summary>
    Public Const ADDR_VOLTAGE_MAX = 88    '(1 byte) + ADDR_VOLTAGE_MID = address 89
    Public Const ADDR_VOLTAGE_MID = 89  'mainfenence code use only
    Public Const ADDR_VOLTAGE_MIN = 90
    Public Const ADDR_MCU_TEMP_MAX = 92 '(1 byte) + ADDR_MOTOR_TEMP_MAX_CONF = address 93


    Public Const ADDR_MOTOR_TEMP_MAX_CONF = 93 ' address 93
    Public Const MOTOR_TEMP_MAX_CONF_UNIT_TYPE = 15 'bit-15 (MSB) = C:0 / F:1
    ''' <summary>
    ''' A field is given by BIT (its lowest bit) and BITS (its width). Here value = raw And ((1
    ''' &lt;&lt; 15) - 1), i.e. raw And &amp;H7FFF, and bit 15 gives the unit. Raw &amp;H8064 reads
    ''' as 100 in Fahrenheit.
    ''' </summary>
    Public Const MOTOR_TEMP_MAX_CONF_VALUE_BIT = 0 'bit-0,1,2...,14 (LSB) = value
    Public Const MOTOR_TEMP_MAX_CONF_VALUE_BITS = 15 'bit-0,1,2...,14 (LSB) = value

    Public Const ADDR_PRODUCT_INFO = 94 '2 bytes (94,95)
    Public Const ADDR_VELOCITY_TARGET = &H60 'address 96 - user help for punch up
    Public Const ADDR_INERTIA = &H64         'address 100
    Public Const ADDR_INERTIA_CONF = 102 'user help for punch up
    Public Const ADDR_PEAK_POWER_RATE = 104
    Public Const ADDR_CAN_MODE = 106
    Public Const ADDR_MCU_TEMP_MIN = 108 '(1 byte) + ADDR_MOTOR_TEMP_HYST = address 109
    Public Const ADDR_MOTOR_TEMP_HYST = 109
    Public Const ADDR_LOAD = &H6E            'address 110
    Public Const ADDR_SAVE = &H70            'address 112  : save data to eeprom
    Public Const DATA_SAVE_FACTORY = &HF0F   'write this data value to save to factory eeprom region of flash
    ''' <summary>
    ''' As an untyped Const this is the Integer 65535. CShort on it throws OverflowException, so it
    ''' has to go through UInt16 or masking to fill a 16-bit word. Writing this or DATA_SAVE_FACTORY
    ''' to ADDR_SAVE selects the region by value alone.
    ''' </summary>
    Public Const DATA_SAVE_USER = &HFFFF     'write this data value to save to user eeprom region of flash

    Public Const ADDR_SPEED_DIST = 113
    Public Const SPEED_DIST_BIT = 0 '0-3
    ''' <summary>
    ''' A four-bit field at bit 0: mask (1 &lt;&lt; 4) - 1 = &amp;HF, so only 0 to 15 fit.
    ''' </summary>
    Public Const SPEED_DIST_BITS = 4 '0-3

    Public Const ADDR_LOCK = 114 'addr 114  
    Public Const DATA_UNLOCK_1 = 20052  'unlock includes access to BOOTLOADER -- in the 2nd phase with 30099 (below)
    Public Const DATA_UNLOCK_2 = 31004 'maintenance code use only

    Public Const UNLOCK_BOOTLOADER = 30099 'bootloader maintenance

    Public Const ADDR_SPEED_GAIN_MAX = 115   'address 115

    Public Const ADDR_PRODUCT_NO = 116
    Public Const ADDR_SPEED_GAIN_ADJ = 117
    Public Const SPEED_ADJ_P_gain_bit = 8 'bit 8-15
    Public Const SPEED_ADJ_P_gain_bits = 8 'msb.bit 8-15 * little-endian
    Public Const SPEED_ADJ_I_gain_bit = 0 'lsb, bit 0-7 * little-endian
    Public Const SPEED_ADJ_I_gain_bits = 8 'lsb, bit 0-7 * little-endian

    Public Const ADDR_PRODUCT_VER = 118

    Public Const ADDR_PV0 = &H78            'address 120
    Public Const ADDR_START_POSITION_NEW = &H7A 'address 122 
    Public Const ADDR_BRAKE_VOLT = &H80     'address 128.  (END OF OP-MODE REGION)
    ''' <summary>
    ''' Same word as ADDR_SETUP_1 (&amp;HA2 = 162). Direction is bit 15 and the SETUP_1 flags use
    ''' bits 0 to 14, so to change one, read the word, set or clear that bit, and write all 16 bits
    ''' back.
    ''' </summary>
    Public Const ADDR_MOTOR_DIRECTION = &HA2
    Public Const MOTOR_DIRECTION_BIT = 15
    Public Const MOTOR_DIRECTION_BITS = 1

    Public Const ADDR_PID_P = &H8A          'address 138
    Public Const ADDR_SPID_P = &H8B         'address 139
    Public Const ADDR_PID_D = &H8C          'address 140
    Public Const ADDR_SPID_D = &H8D         'address 141
    Public Const ADDR_PID_I = &H8E          'address 142
    Public Const ADDR_SPID_I = &H8F         'address 143
    Public Const ADDR_PID_C = &H90          'address 144
    Public Const ADDR_SPID_C = &H91         'address 145
    Public Const ADDR_FAIL_SAFE_POS = &H94  'address 148
    Public Const ADDR_OLP_TIME = &H9A       'address 154
    Public Const ADDR_OLP_RATIO = &H9C      'address 156

    Public Const ADDR_SETUP_2 = &HA0        'address 160
    'setup2.  bit-10 = DEC-I SUM VALUE OF POSITION MODE (disable buffering)
    Public Const BIT_USE_DEC_I_SUM_POS = &HA 'bit 10
    'bit-11 = DEC-I SUM VALUE OF R.P.M. MODE (disable buffering)
    Public Const BIT_USE_DEC_I_SUM_SPD = &HB 'bit 11
    'bit-15 = ENABLE SETUP2 REGISTERS
    Public Const SETUP_2_BIT_ENABLE_SETUP2_REGS = &HF 'bit 15

    Public Const ADDR_SETUP_1 = &HA2
    Public Const SETUP_1_BIT_SELECT_PAD = 0
    ''' <summary>
    ''' bit-1 = use zero offset
    ''' </summary>
    Public Const SETUP_1_BIT_START_POSITION = 1 'bit-1 = use zero offset
    Public Const SETUP_1_BIT_BLDC_BRAKE_INSTEAD_OF_FREE = 2 'bit-2 = bldc brake instead of free
    Public Const SETUP_1_BIT_OVER_VOLT_BRAKE = 3 'bit-3 = over voltage deactivate brake
    Public Const SETUP_1_BIT_CURRENT_CUT = 6 'bit-6 = current cut
    Public Const SETUP_1_BIT_STREAM_CAN_ID = 7 'bit-7 = enable stream can id
    ''' <summary>
    ''' bit-10 = enable/disable failsafe
    ''' </summary>
    Public Const SETUP_1_BIT_FAIL_SAFE = &HA 'bit-10 = enable/disable failsafe
    Public Const SETUP_1_BIT_BLDC_2PHASE_BRAKE = 11 'bit-11 = 2phase brake
    Public Const SETUP_1_BIT_SEPERATED_STREAM_TIME = 14 'bit-14 = seperated stream time

    Public Const ADDR_HW_DEF_1 = &HA5       'address 165
    Public Const ADDR_HW_DEF_2 = &HA7       'address 167
    Public Const ADDR_AUTO_CALIB = &HA9     'address 169

    Public Const ADDR_TARGET_MULTIPLIER = &HAC     'address 172
    Public Const ADDR_ZERO_OFFSET = &HAE     'address 174
    Public Const ADDR_POSITION_MAX = &HB0    'address 176
    Public Const ADDR_POSITION_MIN = &HB2    'address 178
    Public Const ADDR_FAIL_SAFE_TIME = &HB4  'address 180

    Public Const ADDR_HW_CONFIG_2 = &HBA     'address 186
    Public Const ADDR_HW_CONFIG_1 = &HBC     'address 188

    Public Const ADDR_POSITION_MID = 194 'address 194
    Public Const ADDR_ACTIVE_CMD = 195
    Public Const ACTIVE_CMD_BIT = 0
    ''' <summary>
    ''' A three-bit field at bit 0: mask &amp;H7, values 0 to 7.
    ''' </summary>
    Public Const ACTIVE_CMD_BITS = 3
    Public Const ADDR_ECHO = &HC6           'address 198
    Public Const ADDR_USER_1 = &HCC         'address 204
    Public Const ADDR_USER_2 = &HCE         'address 206

    Public Const ADDR_MOTOR_TEMPER = 208  'address 208 = motor temper
    Public Const ADDR_MOTOR_TEMPER_C = 209 'address 209 = motor temper value * c 
    Public Const ADDR_MAX_CURRENT = 216
    Public Const ADDR_SPEED_VOLTAGE = 218 '(2 bytes) + ADDR_TIME_SPEED_UP  = address 220 
    Public Const ADDR_TIME_SPEED_UP = &HDC ' address 220
    Public Const ADDR_TIME_SPEED_DOWN = &HDE ' address 222
    Public Const ADDR_TIME_SPEED_EMG = &HE0 ' address 224
    'these start at byte 26 and go to at least 117, though the manual seems to indicate that at 2004 it goes to 128

    'user frames for 11 bit communication mode

    ''' <summary>
    ''' address 226
    ''' </summary>
    Public Const ADDR_STREAM_1 = &HE2
    ''' <summary>
    ''' address 228
    ''' </summary>
    Public Const ADDR_STREAM_2 = &HE4
    ''' <summary>
    ''' address 230
    ''' </summary>
    Public Const ADDR_STREAM_3 = &HE6
    ''' <summary>
    ''' address 232
    ''' </summary>
    Public Const ADDR_STREAM_4 = &HE8

    ''' <summary>
    ''' &H41
    ''' </summary>
    Public Const ADDR_STREAMb_ENABLE = &H41 'ENABLE BYTE 65
    ''' <summary>
    ''' bit-14
    ''' </summary>
    Public Const BIT_STREAMb_ENABLE = 14
    ''' <summary>
    ''' Each STREAMb address is the matching ADDR_STREAM_n plus 256 (&amp;H1E2 = &amp;HE2 +
    ''' &amp;H100). So these do not fit in a Byte and need a wider address. They are enabled by
    ''' BIT_STREAMb_ENABLE at address 65, which is also ADDR_SETUP2_3.
    ''' </summary>
    Public Const ADDR_STREAMb_1 = &H1E2     'address 482
    Public Const ADDR_STREAMb_2 = &H1E4     'address 484
    Public Const ADDR_STREAMb_3 = &H1E6     'address 486
    Public Const ADDR_STREAMb_4 = &H1E8     'address 488

    Public Const ADDR_LOG = &HEC            'address 236

    Public Const ADDR_BOOT_ID_0 = &HF0      'address 240  -- cannot be changed? (only one can)
    Public Const ADDR_BOOT_ID_1 = &HF2      'address 242  -- CAN be changed.
    Public Const ADDR_BOOT_CONF_0 = &HF4    'address 244
    Public Const ADDR_BOOT_CONF_1 = &HF6    'address 246  permanent configuration?

    Public Const ADDR_PZ = &HF8 'address 248

End Module
