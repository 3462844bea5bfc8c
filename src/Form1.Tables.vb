Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------
    Dim MY_PC As String = "(PD351|PD8080)"
    Dim thisIsMyPc As Integer = 0
    ''' <summary>
    ''' Created by a field initializer, so a new instance exists for each Form1 before the
    ''' constructor body calls InitializeComponent.
    ''' </summary>
    Dim cpu As RX113_CPU = New RX113_CPU

    '
    ' ソフト展開用　定数定義
    '

    ''' <summary>
    ''' Zero stands for an unknown value here and in the CAB_ set; the other values are distinct
    ''' codes.
    ''' </summary>
    Dim CAT_UNKNOWN = 0
    ''' <summary>
    ''' In btWrite_Click, this code and CAT_467E both stop on a Locked reply with a message instead
    ''' of an ERROR, check the 32-character ownership tag read from F0450, and write strHideSetmode
    ''' to 0100 and 0140. Both also add three progress steps. This code sets chMax to CH_467N_MAX,
    ''' so Maximum becomes 23 + 210 + 65 + 3 = 301.
    ''' </summary>
    Dim CAT_467N = 1
    ''' <summary>
    ''' Takes the same path as CAT_467N, with chMax set to CH_467E_MAX. That is 75 channels, so the
    ''' progress bar Maximum becomes 23 + 210 + 75 + 3 = 311.
    ''' </summary>
    Dim CAT_467E = 2
    ''' <summary>
    ''' The 351 codes skip the ownership tag check entirely. Their tag is written to F0450 only when
    ''' scrsp is True, and that write adds no progress step, so Maximum is 23 + 210 + CH_351N_MAX.
    ''' </summary>
    Dim CAT_351N = 3
    ''' <summary>
    ''' Takes the same path as CAT_351N, with chMax set to CH_351E_MAX. A selectedCat matching none
    ''' of the four codes leaves chMax at 0, so the channel loop runs zero times and Maximum stays
    ''' at the base 233.
    ''' </summary>
    Dim CAT_351E = 4

    ''' <summary>
    ''' Like the CAT_ fields, these have no As clause, so they are Object fields holding boxed
    ''' Integers, and comparisons with selectedCab are late-bound. ExpandSettings tests only HANDY
    ''' and MOBILE. With 0 or any other value neither branch runs, so strMinAll keeps its earlier
    ''' value and cmbSettings(69) is not set.
    ''' </summary>
    Dim CAB_UNKNOWN = 0
    ''' <summary>
    ''' On the handheld path, strMinAll takes strMinAllS70 and cmbSettings(69) is expanded through
    ''' ExpandSettingsSub from offset 189.
    ''' </summary>
    Dim CAB_HANDY = 1
    ''' <summary>
    ''' On the mobile path, strMinAll takes strMinAllM60. Unless M80 is checked, cmbSettings(69)
    ''' comes from the raw byte at offset 378, so a raw 3 stays index 3 and a raw 5 becomes index 3
    ''' too.
    ''' </summary>
    Dim CAB_MOBILE = 2

    ''' <summary>
    ''' There are four slots, one per txtOpen box. btWrite_Click overwrites each slot with the hex
    ''' form of its box's text just before sending it to 0400 plus j * &amp;H10. An entry therefore
    ''' reflects the text at the last write, not the current text.
    ''' </summary>
    Dim strOpen(3) As String
    Dim strSMS(3) As String
    ''' <summary>
    ''' Indexes run from 0 to 511, the same range ExpandSettings allows for cmbSettings(1) before it
    ''' forces a larger decoded value to 0.
    ''' </summary>
    Dim strUC(511) As String
    ''' <summary>
    ''' Indexes run from 0 to 32767, the same range ExpandSettings allows for cmbSettings(2) after
    ''' swapping the two bytes of the 16-bit value.
    ''' </summary>
    Dim strScrCode(32767) As String
    Dim strPow(3) As String
    Dim strSkip(1) As String
    Dim strScrType(15) As String
    Dim strScrEx(49) As String
    ''' <summary>
    ''' The upper bound of 34 gives 35 entries, matching the 35 channels counted for 351N in the
    ''' progress arithmetic of btWrite_Click.
    ''' </summary>
    Dim strChNumber351N(34) As String
    Dim strChNumber351E(96) As String
    ''' <summary>
    ''' Declaring CH_467N_MAX - 1 as the upper bound makes the entry count equal CH_467N_MAX
    ''' exactly, one slot per frequency listed between the first and last items of arChAssignN.
    ''' </summary>
    Dim strChNumber467N(CH_467N_MAX - 1) As String
    ''' <summary>
    ''' Likewise, this holds CH_467E_MAX entries, one per frequency in arChAssignE, covering both
    ''' the 467 MHz block and the 465 MHz block.
    ''' </summary>
    Dim strChNumber467E(CH_467E_MAX - 1) As String
    ''' <summary>
    ''' The upper bound of 210 lets each ID be stored under its own number. btWrite_Click never
    ''' assigns slot 0, so it stays Nothing unless other code fills it.
    ''' </summary>
    Dim strID(210) As String
    Dim strCh(99) As String
    Dim strClip As String = ""
    '-----------------------------------------------------------------------------------------
#Region "全てのコントロール配列の宣言"
    '全てのコントロール配列の宣言
    Dim cmbSettings(118) As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Declared with the same bound as cmbSettings and lblSettings, so any index valid for one
    ''' array is valid for all three. Every slot holds Nothing until a control is assigned to it.
    ''' </summary>
    Dim chkSettings(118) As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This array has 119 slots, matching the entry count of arSettingsLabel. An index past 118
    ''' into either array throws IndexOutOfRangeException.
    ''' </summary>
    Dim lblSettings(118) As System.Windows.Forms.Label
#End Region

    '======================================================================
#Region "セットメニューの隠し機能"
    ''' <summary>
    ''' Two-dimensional: column 0 holds a settings value and column 1 the hidesettings value of the
    ''' same name, one row per pair.
    ''' </summary>
    Public arHideSettingsPosition As System.Array =
    {{settings.SEPARATE, hidesettings.HS_SEPARATE},
    {settings.UC, hidesettings.HS_UC},
    {settings.SCR_CODE, hidesettings.HS_SCR_CODE},
    {settings.SCR_TYPE, hidesettings.HS_SCR_TYPE},
    {settings.TX_POWER, hidesettings.HS_TX_POWER},
    {settings.CHILD, hidesettings.HS_CHILD},
    {settings.ENABLE_IND, hidesettings.HS_ENABLE_IND},
    {settings.IND_TARGET, hidesettings.HS_IND_TARGET},
    {settings.MY_ID, hidesettings.HS_MY_ID},
    {settings.MY_GRP, hidesettings.HS_MY_GRP},
    {settings.IND_SW_YOUR_ID, hidesettings.HS_IND_SW_YOUR_ID},
    {settings.IND_SW_GRP, hidesettings.HS_IND_SW_GRP},
    {settings.IND_SW_ALL, hidesettings.HS_IND_SW_ALL},
    {settings.EMG_TARGET, hidesettings.HS_EMG_TARGET},
    {settings.SUB_TARGET, hidesettings.HS_SUB_TARGET},
    {settings.UD_KEY, hidesettings.HS_UD_KEY},
    {settings.REC, hidesettings.HS_REC},
    {settings.REC_SILENT, hidesettings.HS_REC_SILENT},
    {settings.ENABLE_SMS, hidesettings.HS_ENABLE_SMS},
    {settings.SMS_AUTO_DISP, hidesettings.HS_SMS_AUTO_DISP},
    {settings.MG_BODY, hidesettings.HS_MG_BODY},
    {settings.MG_EXT, hidesettings.HS_MG_EXT},
    {settings.MG_EMG, hidesettings.HS_MG_EMG},
    {settings.PTT_HOLD, hidesettings.HS_PTT_HOLD},
    {settings.CB, hidesettings.HS_CB},
    {settings.VOX, hidesettings.HS_VOX},
    {settings.VOX_MICON, hidesettings.HS_VOX_MICON},
    {settings.VOX_LV, hidesettings.HS_VOX_LV},
    {settings.NC, hidesettings.HS_NC},
    {settings.NOISE_SUPPRESS, hidesettings.HS_NOISE_SUPPRESS},
    {settings.TONE_SUPPRESS, hidesettings.HS_TONE_SUPPRESS},
    {settings.BCLO, hidesettings.HS_BCLO},
    {settings.VOICE_LEVELING, hidesettings.HS_VOICE_LEVELING},
    {settings.LFIL, hidesettings.HS_LFIL},
    {settings.HFIL, hidesettings.HS_HFIL},
    {settings.NOT_SUBJECT_SIG, hidesettings.HS_NOT_SUBJECT_SIG},
    {settings.SQL, hidesettings.HS_SQL},
    {settings.RX_GAIN, hidesettings.HS_RX_GAIN},
    {settings.BELL, hidesettings.HS_BELL},
    {settings.MELODY, hidesettings.HS_MELODY},
    {settings.VOICE, hidesettings.HS_VOICE},
    {settings.LOWBATT_ALM, hidesettings.HS_LOWBATT_ALM},
    {settings.TX_ALM, hidesettings.HS_TX_ALM},
    {settings.WEAK_ALM, hidesettings.HS_WEAK_ALM},
    {settings.EARPHONE_CHECK, hidesettings.HS_EARPHONE_CHECK},
    {settings.LAMP, hidesettings.HS_LAMP},
    {settings.COLOR, hidesettings.HS_COLOR},
    {settings.DIMMER, hidesettings.HS_DIMMER},
    {settings.CONTRAST2, hidesettings.HS_CONTRAST2},
    {settings.DIMMER_RGB, hidesettings.HS_DIMMER_RGB},
    {settings.HIDE, hidesettings.HS_HIDE},
    {settings.FREQ_MODE, hidesettings.HS_FREQ_MODE},
    {settings.SMETER_DISP, hidesettings.HS_SMETER_DISP},
    {settings.RSSI_DISP, hidesettings.HS_RSSI_DISP},
    {settings.BEEP, hidesettings.HS_BEEP},
    {settings.STARTP, hidesettings.HS_STARTP},
    {settings.ENDP, hidesettings.HS_ENDP},
    {settings.BS, hidesettings.HS_BS},
    {settings.APO, hidesettings.HS_APO},
    {settings.SKY_EN, hidesettings.HS_SKY_EN},
    {settings.SPK, hidesettings.HS_SPK},
    {settings.PRV_CH, hidesettings.HS_PRV_CH},
    {settings.SIDE_BTN, hidesettings.HS_SIDE_BTN},
    {settings.SUB_PTT, hidesettings.HS_SUB_PTT},
    {settings.SCAN_TYPE, hidesettings.HS_SCAN_TYPE},
    {settings.VOL_EXT, hidesettings.HS_VOL_EXT},
    {settings.VOL_FIX, hidesettings.HS_VOL_FIX},
    {settings.VOL_LV, hidesettings.HS_VOL_LV},
    {settings.VOL_MAX, hidesettings.HS_VOL_MAX},
    {settings.VOL_MIN, hidesettings.HS_VOL_MIN},
    {settings.DUAL_EN, hidesettings.HS_DUAL_EN},
    {settings.DUAL_CH0, hidesettings.HS_DUAL_CH0},
    {settings.DUAL_CH1, hidesettings.HS_DUAL_CH1},
    {settings.DUAL_TIMER, hidesettings.HS_DUAL_TIMER},
    {settings.DUAL_SPD, hidesettings.HS_DUAL_SPD},
    {settings.ENABLE_EMG, hidesettings.HS_ENABLE_EMG},
    {settings.ENABLE_EMG_RX, hidesettings.HS_ENABLE_EMG_RX},
    {settings.ALM_SOUND_ONLY, hidesettings.HS_ALM_SOUND_ONLY},
    {settings.ALM_EMG_SOUND, hidesettings.HS_ALM_EMG_SOUND},
    {settings.ALM_EMG_SILENT, hidesettings.HS_ALM_EMG_SILENT},
    {settings.ALM_VOICE_TX, hidesettings.HS_ALM_VOICE_TX},
    {settings.ALM_RX, hidesettings.HS_ALM_RX},
    {settings.ALM_COUNT, hidesettings.HS_ALM_COUNT},
    {settings.ALM_RESEND, hidesettings.HS_ALM_RESEND},
    {settings.EMG_BP_IN, hidesettings.HS_EMG_BP_IN},
    {settings.EMG_BP_OUT, hidesettings.HS_EMG_BP_OUT},
    {settings.LIS, hidesettings.HS_LIS},
    {settings.LIS_M1AXIS, hidesettings.HS_LIS_M1AXIS},
    {settings.LIS_THS0, hidesettings.HS_LIS_THS0},
    {settings.LIS_M1TIME, hidesettings.HS_LIS_M1TIME},
    {settings.LIS_THS1, hidesettings.HS_LIS_THS1},
    {settings.TEMP, hidesettings.HS_TEMP},
    {settings.TEMP_H, hidesettings.HS_TEMP_H},
    {settings.TEMP_L, hidesettings.HS_TEMP_L},
    {settings.PLAY_LIST, hidesettings.HS_PLAY_LIST},
    {settings.REC_ERASE, hidesettings.HS_REC_ERASE},
    {settings.RX_SMS_LIST, hidesettings.HS_RX_SMS_LIST},
    {settings.SMS_ERASE, hidesettings.HS_SMS_ERASE},
    {settings.TX_SMS_LIST, hidesettings.HS_TX_SMS_LIST},
    {settings.DEVICE_INFO, hidesettings.HS_DEVICE_INFO},
    {settings.CUSTOMER_MODE, hidesettings.HS_CUSTOMER_MODE},
    {settings.CUSTOMER_VOICE_LV, hidesettings.HS_CUSTOMER_VOICE_LV},
    {settings.CUSTOMER_TOUCH_LV, hidesettings.HS_CUSTOMER_TOUCH_LV},
    {settings.CUSTOMER_TIME_OUT, hidesettings.HS_CUSTOMER_TIME_OUT},
    {settings.CUSTOMER_KEEP_TM, hidesettings.HS_CUSTOMER_KEEP_TM},
    {settings.BT_ENABLE, hidesettings.HS_BT_ENABLE},
    {settings.BUSY_ALARM, hidesettings.HS_BUSY_ALARM}}

    ''' <summary>
    ''' Holds 119 entries, the same count as the 0 to 118 control arrays above.
    ''' </summary>
    Public arSettingsLabel As System.Array =
    {"CH通信設定", "ユーザーコード", "秘話コード", "秘話タイプ", "送信出力", "親機子機切替", "個別通信動作", "通信相手選択", "自局ID", "自局グループ", "個別呼出切替", "ｸﾞﾙｰﾌﾟ呼出切替", "全局呼出切替", "緊急相手選択", "直通相手選択", "▼／▲キー動作", "録音動作設定", "録音停止時間", "ｼｮｰﾄﾒｯｾｰｼﾞの受信", "受信時自動表示", "内部マイク感度", "外部マイク感度", "緊急時ﾏｲｸ感度", "PTTホールド", "コールバック", "VOX動作設定", "VOX時の内蔵ﾏｲｸ", "VOX動作レベル", "ﾉｲｽﾞｷｬﾝｾﾙ機能", "ﾉｲｽﾞ抑制機能", "ﾄｰﾝ抑制機能", "BCLO機能", "音量一定化", "低音域抑制", "高音域抑制", "対象外受信", "スケルチ", "受信ゲイン", "ベル機能", "ベルの音色", "音声ガイダンス", "減電池警告", "送信制限警告", "受信低下通知", "ｲﾔﾎﾝ断線検出", "ビジーアラーム", "ﾊﾞｯｸﾗｲﾄﾀｲﾏｰ", "カラー", "明るさ", "コントラスト", "インジケーター", "CH非表示", "周波数表示", "Sメーター表示", "受信レベル表示", "ビープ音量", "PTTビープ", "エンドピー", "ﾊﾞｯﾃﾘｰｾｰﾌﾞ", "ｵｰﾄﾊﾟﾜｰｵﾌ", "上空用CH受信", "スピーカ出力", "BT接続時本体SP", "BTﾏｲｸ▲/▼ｷｰ", "BTﾏｲｸﾉｲｽﾞｷｬﾝｾﾗ", "･BT時PTT設定", "･BT中継機能", "･▲/▼ｷｰ設定", "ﾌﾟﾗｲﾍﾞｰﾄCH設定", "短縮キー動作", "サブPTT出力", "スキャンタイプ", "外部音量設定", "音量の調整方法", "固定音量レベル", "最大音量レベル", "最小音量レベル", "接客モード", "接客ボイス感度", "接客タッチ感度", "接客復帰時間", "接客ボイス保持", "Bluetooth", "DUAL動作設定", "メインCH設定", "サブCH設定", "再開時間設定", "CH切替間隔", "緊急動作", "緊急通報の受信", "警報音のみ", "警報音＋発報", "発報のみ", "音声送信", "受信動作", "繰り返し回数", "再発報条件", "警報音量(内部)", "警報音量(外部)", "3Gセンサーの動作", "検出方向", "傾斜判定角度", "傾斜判定時間", "衝撃判定強度", "温度表示", "高温警報", "低温警報", "現チャンネル", "キーロック状態", "リセット禁止", "セットモード禁止", "拡張セットモード", "送信用チャンネル", "録音データ一覧", "録音データ消去", "受信ﾒｯｾｰｼﾞ一覧", "受信ﾒｯｾｰｼﾞ消去", "メッセージ送信", "機器情報"}

    ''' <summary>
    ''' 65 entries from 0.0ﾟ to 90.0ﾟ with uneven steps, so an index cannot be turned into an angle
    ''' by scaling; the angle has to be read from this table.
    ''' </summary>
    Public arDegree As System.Array =
    {" 0.0ﾟ", " 1.1ﾟ", " 1.7ﾟ", " 2.9ﾟ", " 3.4ﾟ", " 4.6ﾟ", " 5.2ﾟ", " 6.3ﾟ", " 7.5ﾟ", " 8.0ﾟ", " 9.2ﾟ", " 9.8ﾟ",
     "11.0ﾟ", "11.5ﾟ", "12.7ﾟ", "13.3ﾟ", "14.5ﾟ", "15.7ﾟ", "16.3ﾟ", "17.5ﾟ", "18.1ﾟ", "19.3ﾟ", "19.9ﾟ", "21.1ﾟ",
     "22.3ﾟ", "23.0ﾟ", "24.2ﾟ", "24.8ﾟ", "26.1ﾟ", "26.7ﾟ", "28.0ﾟ", "28.7ﾟ", "30.0ﾟ", "31.3ﾟ", "32.0ﾟ", "33.4ﾟ",
     "34.1ﾟ", "35.5ﾟ", "36.2ﾟ", "37.6ﾟ", "39.1ﾟ", "39.8ﾟ", "41.3ﾟ", "42.1ﾟ", "43.6ﾟ", "44.4ﾟ", "46.1ﾟ", "46.9ﾟ",
     "48.6ﾟ", "50.4ﾟ", "51.3ﾟ", "53.1ﾟ", "54.1ﾟ", "56.1ﾟ", "57.1ﾟ", "59.3ﾟ", "61.6ﾟ", "62.9ﾟ", "65.5ﾟ", "66.9ﾟ",
     "70.1ﾟ", "71.8ﾟ", "75.9ﾟ", "78.5ﾟ", "90.0ﾟ"}
    ''' <summary>
    ''' 125 entries rising by 1/64 G from 0.05G, with the hundredths cut off rather than rounded.
    ''' Entry 1 is 0.065625, shown as 0.06G; entry 124 is 0.05 + 124/64 = 1.9875, shown as 1.98G.
    ''' </summary>
    Public arGravity As System.Array =
    {"0.05G", "0.06G", "0.08G", "0.09G", "0.11G", "0.13G", "0.14G", "0.16G", "0.17G", "0.19G", "0.20G", "0.22G",
     "0.23G", "0.25G", "0.27G", "0.28G", "0.30G", "0.31G", "0.33G", "0.34G", "0.36G", "0.38G", "0.39G", "0.41G",
     "0.42G", "0.44G", "0.45G", "0.47G", "0.48G", "0.50G", "0.52G", "0.53G", "0.55G", "0.56G", "0.58G", "0.59G",
     "0.61G", "0.63G", "0.64G", "0.66G", "0.67G", "0.69G", "0.70G", "0.72G", "0.73G", "0.75G", "0.77G", "0.78G",
     "0.80G", "0.81G", "0.83G", "0.84G", "0.86G", "0.88G", "0.89G", "0.91G", "0.92G", "0.94G", "0.95G", "0.97G",
     "0.98G", "1.00G", "1.02G", "1.03G", "1.05G", "1.06G", "1.08G", "1.09G", "1.11G", "1.13G", "1.14G", "1.16G",
     "1.17G", "1.19G", "1.20G", "1.22G", "1.23G", "1.25G", "1.27G", "1.28G", "1.30G", "1.31G", "1.33G", "1.34G",
     "1.36G", "1.38G", "1.39G", "1.41G", "1.42G", "1.44G", "1.45G", "1.47G", "1.48G", "1.50G", "1.52G", "1.53G",
     "1.55G", "1.56G", "1.58G", "1.59G", "1.61G", "1.63G", "1.64G", "1.66G", "1.67G", "1.69G", "1.70G", "1.72G",
     "1.73G", "1.75G", "1.77G", "1.78G", "1.80G", "1.81G", "1.83G", "1.84G", "1.86G", "1.88G", "1.89G", "1.91G",
     "1.92G", "1.94G", "1.95G", "1.97G", "1.98G"}
    ''' <summary>
    ''' 17 entries in 5 degree steps, so index i reads -20 + 5 * i; index 4 is 0℃ and index 16 is
    ''' +60℃. Each is padded to four characters before the unit so the list lines up.
    ''' </summary>
    Public arTemperature As System.Array =
    {"-20℃", "-15℃", "-10℃", " -5℃", "  0℃", " +5℃", "+10℃", "+15℃", "+20℃", "+25℃", "+30℃", "+35℃",
     "+40℃", "+45℃", "+50℃", "+55℃", "+60℃"}
    ''' <summary>
    ''' Index 0 means no change and the last index means disabled. Between them sit 75 frequencies,
    ''' which matches CH_467E_MAX. Of these, 65 run from 467.000000M to 467.400000M in 6.25 kHz
    ''' steps, since (467.4 - 467.0) / 0.00625 = 64 steps. The other 10 run from 465.096875M to
    ''' 465.153125M, giving 77 entries in all.
    ''' </summary>
    Public arChAssignE As System.Array =
    {"変更なし", "467.000000M", "467.006250M", "467.012500M", "467.018750M", "467.025000M",
     "467.031250M", "467.037500M", "467.043750M", "467.050000M", "467.056250M", "467.062500M",
     "467.068750M", "467.075000M", "467.081250M", "467.087500M", "467.093750M", "467.100000M",
     "467.106250M", "467.112500M", "467.118750M", "467.125000M", "467.131250M", "467.137500M",
     "467.143750M", "467.150000M", "467.156250M", "467.162500M", "467.168750M", "467.175000M",
     "467.181250M", "467.187500M", "467.193750M", "467.200000M", "467.206250M", "467.212500M",
     "467.218750M", "467.225000M", "467.231250M", "467.237500M", "467.243750M", "467.250000M",
     "467.256250M", "467.262500M", "467.268750M", "467.275000M", "467.281250M", "467.287500M",
     "467.293750M", "467.300000M", "467.306250M", "467.312500M", "467.318750M", "467.325000M",
     "467.331250M", "467.337500M", "467.343750M", "467.350000M", "467.356250M", "467.362500M",
     "467.368750M", "467.375000M", "467.381250M", "467.387500M", "467.393750M", "467.400000M",
     "465.096875M", "465.103125M", "465.109375M", "465.115625M", "465.121875M", "465.128125M",
     "465.134375M", "465.140625M", "465.146875M", "465.153125M", "無効"}

    ''' <summary>
    ''' Same layout as arChAssignE without the 465 MHz block: 1 + 65 + 1 = 67 entries, the 65
    ''' frequencies matching CH_467N_MAX.
    ''' </summary>
    Public arChAssignN As System.Array =
    {"変更なし", "467.000000M", "467.006250M", "467.012500M", "467.018750M", "467.025000M",
     "467.031250M", "467.037500M", "467.043750M", "467.050000M", "467.056250M", "467.062500M",
     "467.068750M", "467.075000M", "467.081250M", "467.087500M", "467.093750M", "467.100000M",
     "467.106250M", "467.112500M", "467.118750M", "467.125000M", "467.131250M", "467.137500M",
     "467.143750M", "467.150000M", "467.156250M", "467.162500M", "467.168750M", "467.175000M",
     "467.181250M", "467.187500M", "467.193750M", "467.200000M", "467.206250M", "467.212500M",
     "467.218750M", "467.225000M", "467.231250M", "467.237500M", "467.243750M", "467.250000M",
     "467.256250M", "467.262500M", "467.268750M", "467.275000M", "467.281250M", "467.287500M",
     "467.293750M", "467.300000M", "467.306250M", "467.312500M", "467.318750M", "467.325000M",
     "467.331250M", "467.337500M", "467.343750M", "467.350000M", "467.356250M", "467.362500M",
     "467.368750M", "467.375000M", "467.381250M", "467.387500M", "467.393750M", "467.400000M",
     "無効"}
#End Region

    ''' <summary>
    ''' All field initializers above, including the lookup tables and cpu, have already run when
    ''' this body starts. The control array slots are still Nothing at this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    '======================================================================
    Private Sub Form1_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' ComboBoxに表示されている COM を設定保存
        My.Settings.comm = cmbCom.SelectedItem
    End Sub

    ''' <summary>
    ''' Always returns False.
    ''' </summary>
    Public Function CheckBousaiExpandPC() As Boolean
        ' ExpandSettings tests this before expanding cmbBousaiFunc, cmbUplinkChime,
        ' cmbDownlinkChime, cmbEmgSiren and cmbBousaiCh from offsets 117 to 121. With a constant
        ' False result those ExpandSysSub calls never run.
        Return False
    End Function
End Class
