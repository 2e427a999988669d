' Defines two Integer enumerations nested in the form: one naming channel table columns and one
' naming hideable settings. Neither gives explicit values, so each member takes its position
' counting from zero. Inserting, removing or reordering a member shifts every later value, which
' changes anything that stores these numbers or uses them as indexes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values run in declaration order from name = 0 through chAssign = 7, eight members in all.
    ''' </summary>
    Public Enum ChannelColumn As Integer
        name
        pow
        UserCode
        scrCode
        scrType
        ScramblerExtra
        skip
        ''' <summary>
        ''' chAssign is last at 7, so a column added after it leaves every existing value unchanged.
        ''' </summary>
        chAssign
    End Enum

    ''' <summary>
    ''' The 121 members run from HS_NON = 0 to HS_BT_LIST = 120; for example, HS_UC is 1 and
    ''' HS_TX_POWER is 24.
    ''' </summary>
    Public Enum hidesettings As Integer
        ''' <summary>
        ''' HS_NON takes the default zero, so an unassigned hidesettings variable reads as HS_NON.
        ''' </summary>
        HS_NON
        HS_UC
        HS_SCR_CODE
        HS_SCR_TYPE
        HS_CHILD
        HS_ENABLE_IND
        HS_IND_TARGET
        HS_MY_ID
        HS_MY_GRP
        HS_IND_SW_YOUR_ID
        HS_IND_SW_GRP
        HS_IND_SW_ALL
        HS_EMG_TARGET
        HS_SUB_TARGET
        HS_UD_KEY
        HS_PLAY_LIST
        HS_REC
        HS_REC_ERASE
        HS_REC_SILENT
        HS_RX_SMS_LIST
        HS_SMS_ERASE
        HS_TX_SMS_LIST
        HS_ENABLE_SMS
        HS_SMS_AUTO_DISP
        HS_TX_POWER
        HS_MG_BODY
        HS_MG_EXT
        HS_MG_EMG
        HS_PTT_HOLD
        HS_CB
        HS_VOX
        HS_VOX_LV
        HS_NC
        HS_NOISE_SUPPRESS
        HS_TONE_SUPPRESS
        HS_BCLO
        HS_VOICE_LEVELING
        HS_LFIL
        HS_HFIL
        HS_NOT_SUBJECT_SIG
        HS_SQL
        HS_RX_GAIN
        HS_BELL
        HS_MELODY
        HS_VOICE
        HS_LOWBATT_ALM
        HS_TX_ALM
        HS_WEAK_ALM
        HS_EARPHONE_CHECK
        HS_LAMP
        HS_COLOR
        HS_DIMMER
        HS_CONTRAST2
        HS_DIMMER_RGB
        HS_HIDE
        HS_FREQ_MODE
        HS_SMETER_DISP
        HS_RSSI_DISP
        HS_BEEP
        HS_STARTP
        HS_ENDP
        HS_BS
        HS_APO
        HS_SKY_EN
        HS_SEPARATE
        HS_SPK
        HS_PRV_CH
        HS_SIDE_BTN
        HS_SUB_PTT
        HS_SCAN_TYPE
        HS_SCAN_CH
        HS_VOL_EXT
        HS_VOL_FIX
        HS_VOL_LV
        HS_VOL_MAX
        HS_VOL_MIN
        HS_DUAL_EN
        HS_DUAL_CH0
        HS_DUAL_CH1
        HS_DUAL_TIMER
        HS_DUAL_SPD
        HS_ENABLE_EMG
        HS_ENABLE_EMG_RX
        HS_ALM_SOUND_ONLY
        HS_ALM_EMG_SOUND
        HS_ALM_EMG_SILENT
        HS_ALM_VOICE_TX
        HS_ALM_RX
        HS_ALM_COUNT
        HS_ALM_RESEND
        HS_EMG_BP_IN
        HS_EMG_BP_OUT
        HS_LIS
        HS_LIS_M1AXIS
        HS_LIS_THS0
        HS_LIS_M1TIME
        HS_LIS_THS1
        HS_LIS_REMOCON
        HS_TEMP
        HS_TEMP_H
        HS_TEMP_L
        HS_EN_BK2
        HS_BK2_CH
        HS_BK2_GRP
        HS_BK2_TX_VOL
        HS_BK2_RX_VOL
        HS_DEVICE_INFO
        HS_BK2_THRESH
        HS_BK2_HYST
        HS_SCR_CODE_EX
        HS_RPT
        HS_CUSTOMER_MODE
        HS_CUSTOMER_VOICE_LV
        HS_CUSTOMER_TOUCH_LV
        HS_CUSTOMER_TIME_OUT
        HS_CUSTOMER_KEEP_TM
        HS_BUSY_ALARM
        HS_BT_ENABLE
        HS_OUT3V
        HS_VOX_MICON
        HS_BT_LIST
    End Enum

End Class
