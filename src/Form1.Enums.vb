' Declares three enumerations nested in Form1 whose members take implicit Integer values, counting
' up by one in declaration order, so each name doubles as a number. cell has 8 members,
' hidesettings 121 and settings 119. The two setting enums share many suffixes, but they list them
' in a different order and each has members the other lacks. Casting a value's number from one
' enum to the other therefore lands on an unrelated name, so any mapping between them has to go by
' name.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members run from name = 0 to chAssign = 7; inserting or reordering a member renumbers every
    ''' member after it.
    ''' </summary>
    Public Enum cell
        name
        pow
        uc
        scrCode
        scrType
        scrEx
        skip
        chAssign
    End Enum

    Public Enum hidesettings
        ''' <summary>
        ''' HS_NON is pinned to 0 and the rest follow one by one, so HS_UC is 1 and HS_BT_LIST
        ''' closes the list at 120.
        ''' </summary>
        HS_NON = 0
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
        ''' <summary>
        ''' HS_TX_POWER is 24 here while settings.TX_POWER is 4, so a shared suffix does not mean a
        ''' shared number.
        ''' </summary>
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
        ''' <summary>
        ''' HS_SCR_CODE_EX, HS_RPT, HS_SCAN_CH, HS_OUT3V, HS_BT_LIST and the HS_BK2 group have no
        ''' counterpart in settings.
        ''' </summary>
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

    Public Enum settings
        ''' <summary>
        ''' SEPARATE starts this enum at 0, whereas HS_SEPARATE sits at 64 in hidesettings.
        ''' </summary>
        SEPARATE
        UC
        SCR_CODE
        SCR_TYPE
        TX_POWER
        CHILD
        ENABLE_IND
        IND_TARGET
        MY_ID
        MY_GRP
        IND_SW_YOUR_ID
        IND_SW_GRP
        IND_SW_ALL
        EMG_TARGET
        SUB_TARGET
        UD_KEY
        REC
        REC_SILENT
        ENABLE_SMS
        SMS_AUTO_DISP
        MG_BODY
        MG_EXT
        MG_EMG
        PTT_HOLD
        CB
        VOX
        VOX_MICON
        VOX_LV
        NC
        NOISE_SUPPRESS
        TONE_SUPPRESS
        BCLO
        VOICE_LEVELING
        LFIL
        HFIL
        NOT_SUBJECT_SIG
        SQL
        RX_GAIN
        BELL
        MELODY
        VOICE
        LOWBATT_ALM
        TX_ALM
        WEAK_ALM
        EARPHONE_CHECK
        BUSY_ALARM
        LAMP
        COLOR
        DIMMER
        CONTRAST2
        DIMMER_RGB
        HIDE
        FREQ_MODE
        SMETER_DISP
        RSSI_DISP
        BEEP
        STARTP
        ENDP
        BS
        APO
        SKY_EN
        SPK
        ''' <summary>
        ''' BT_SPK_IN through BTW_UD_KEY have no HS_ counterpart in hidesettings.
        ''' </summary>
        BT_SPK_IN
        BT_KEY
        BT_NC
        BTW_PTT
        BTW_RPT
        BTW_UD_KEY
        PRV_CH
        SIDE_BTN
        SUB_PTT
        SCAN_TYPE
        VOL_EXT
        VOL_FIX
        VOL_LV
        VOL_MAX
        VOL_MIN
        CUSTOMER_MODE
        CUSTOMER_VOICE_LV
        CUSTOMER_TOUCH_LV
        CUSTOMER_TIME_OUT
        CUSTOMER_KEEP_TM
        BT_ENABLE
        DUAL_EN
        DUAL_CH0
        DUAL_CH1
        DUAL_TIMER
        DUAL_SPD
        ENABLE_EMG
        ENABLE_EMG_RX
        ALM_SOUND_ONLY
        ALM_EMG_SOUND
        ALM_EMG_SILENT
        ALM_VOICE_TX
        ALM_RX
        ALM_COUNT
        ALM_RESEND
        EMG_BP_IN
        EMG_BP_OUT
        LIS
        LIS_M1AXIS
        LIS_THS0
        LIS_M1TIME
        LIS_THS1
        TEMP
        TEMP_H
        TEMP_L
        ''' <summary>
        ''' NOW_CH through NOW_TX_CH (107 to 112) exist only in this enum. The entries after them
        ''' mirror hidesettings items that sit much earlier there: PLAY_LIST is 113 but HS_PLAY_LIST
        ''' is 15, and DEVICE_INFO is 118 but HS_DEVICE_INFO is 106.
        ''' </summary>
        NOW_CH
        KEY_LOCK
        DIS_RESET
        DIS_ENTSET
        SETMODE_EXPAND
        NOW_TX_CH
        PLAY_LIST
        REC_ERASE
        RX_SMS_LIST
        SMS_ERASE
        TX_SMS_LIST
        DEVICE_INFO

    End Enum

End Class
