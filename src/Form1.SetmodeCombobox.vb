' Builds the option lists for the settings-mode drop-downs, and supplies helpers that lock the UI
' and form hex address strings. InitSetmodeCombobox reads the selected model state into
' selectedCat and selectedCab. It then clears and refills the indexed cmbSettings controls and a
' few standalone combos, and uses that model state to pick the channel lists and some item counts.
' Items are appended in a fixed order, so each item's position becomes its SelectedIndex.
' Inserting or reordering items therefore shifts every index after the change. MakeChAdr and
' MakeIDadr turn a base address and a record number into a hex string of at least four digits.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO.Ports

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const SETMODE_CONTROL_LAYOUT_PARAM As Integer = 38 'チャンネル設定の前までの設定項目数(最終設定項目-1★)
    Private Const CH_351E_SKY_MIN As Integer = 83
    Private Const CH_467E_MAX As Integer = 75

    Private Const CH_351N_SKY_MIN As Integer = 31
    Private Const CH_467N_MAX As Integer = 65

    'フォーム上にダミーで登録している機種、チャンネル一覧をコピーしておく

    Private Sub InitSetmodeCombobox()

        ' Must come before any list is built, because the branches below read selectedCat and
        ' selectedCab.
        GetSelectedModelType() '対応ラジオモデルの種類を変数に格納


        '設定変更用のコンボボックスすべてを一旦クリア
        For i As Integer = 0 To arSettingsLabel.Length - 1 - 6
            ' Covers indices 0 through arSettingsLabel.Length - 7, so the cmbSettings entries at
            ' the last six label positions are neither suspended nor cleared here. The EndUpdate
            ' loop near the end uses the same bound, which matches every BeginUpdate.
            cmbSettings(i).BeginUpdate() 'ドロップダウンの更新を開始
            ' Clearing first lets a repeated call rebuild these lists rather than append
            ' duplicates to them.
            cmbSettings(i).Items.Clear()
        Next

        'コンボボックスに入る値を一覧表示
        cmbSettings(1).Items.AddRange(strUC)
        cmbSettings(2).Items.AddRange(strScrCode)
        cmbSettings(3).Items.AddRange(strScrType)

        For Each item As String In {"親機", "子機"}
            cmbSettings(5).Items.Add(item)
        Next

        For Each item As String In {"オフ", "ハンド", "タッチ", "ボイス"}
            cmbSettings(77).Items.Add(item)
        Next
        For Each item As String In {"低い", "標準", "高い"}
            cmbSettings(79).Items.Add(item)
        Next
        For Each item As String In {"5秒", "10秒", "15秒", "30秒", "60秒"}
            cmbSettings(80).Items.Add(item)
        Next
        For i As Integer = 1 To 5
            cmbSettings(81).Items.Add(i & "秒")
        Next

        ' The index equals the interval in seconds: オフ is at 0 and 30秒ごと is at 30. The extra
        ' choice lands at index 31, for 32 items.
        cmbSettings(45).Items.Add("オフ")
        For i As Integer = 1 To 30
            cmbSettings(45).Items.Add(i & "秒ごと")
        Next
        cmbSettings(45).Items.Add("入感時と消感時")

        '---------- 「オフ/オン」選択の設定項目一覧 ----------------
        For Each item As String In {"オフ", "オン"}
            ' In every list filled by this loop, including cmbBousaiFunc, index 0 is オフ and index
            ' 1 is オン.
            cmbSettings(6).Items.Add(item)
            cmbSettings(19).Items.Add(item) '送信トーンオフセット反転
            cmbSettings(23).Items.Add(item)
            cmbSettings(24).Items.Add(item)
            cmbSettings(29).Items.Add(item)
            cmbSettings(30).Items.Add(item) '353:送信出力選択(プライオリティ)
            cmbSettings(31).Items.Add(item) 'デュアル受信
            cmbSettings(35).Items.Add(item) '親局
            cmbSettings(38).Items.Add(item) 'ボタン用トーン
            cmbSettings(42).Items.Add(item) '通話時復唱
            cmbSettings(44).Items.Add(item) '操作案内
            cmbSettings(52).Items.Add(item) 'LCD消灯
            cmbSettings(53).Items.Add(item) 'オートPOWER
            cmbSettings(58).Items.Add(item) 'FANA起動音量あり
            cmbSettings(60).Items.Add(item) '連続スイープ

            cmbSettings(83).Items.Add(item) '一般送信モード
            cmbSettings(104).Items.Add(item) '職員証認証
            cmbSettings(109).Items.Add(item) 'FANA音声停止
            cmbSettings(110).Items.Add(item) 'ネット優先
            cmbSettings(82).Items.Add(item)


            cmbSettings(62).Items.Add(item) '通信切断音あり

            cmbSettings(64).Items.Add(item)

            cmbBousaiFunc.Items.Add(item) '防災機能基板

        Next
        For Each item As String In {"音量変更", "チャンネル変更"}
            cmbSettings(63).Items.Add(item)
        Next
        For Each item As String In {"無線送信", "ｱﾌﾟﾘ送信", "同時送信"}
            cmbSettings(65).Items.Add(item)
        Next
        For Each item As String In {"オフ", "オン", "切替"}
            cmbSettings(66).Items.Add(item)
        Next
        For Each item As String In {"CH", "PTT設定"}
            cmbSettings(67).Items.Add(item)
        Next

        'ドロップダウンに「全局-個別001-200-グループ01-10」の連番を生成
        For Each target As settings In {settings.IND_TARGET, settings.EMG_TARGET, settings.SUB_TARGET}

            ' Each target list gets 211 items: 全局 at index 0, 個別001–個別200 at indices 1–200, and
            ' グループ01–10 at indices 201–210. For example, 個別005 is at index 5 and グループ03 is at
            ' index 203.
            cmbSettings(target).Items.Add("全局")
            For i As Integer = 1 To 200
                cmbSettings(target).Items.Add("個別" & Format(i, "000"))
            Next
            For j As Integer = 1 To 10
                cmbSettings(target).Items.Add("グループ" & Format(j, "00"))
            Next
        Next

        cmbSettings(13).Items.Add("無し") '緊急個別呼び出し
        For i As Integer = 1 To 200
            ' Format pads to three digits, and the index is the number minus one: 001 is at index
            ' 0 and 200 is at index 199.
            cmbSettings(8).Items.Add(Format(i, "000"))
        Next
        For j As Integer = 1 To 10
            ' Two-digit group numbers, where index 0 is 01 and index 9 is 10.
            cmbSettings(9).Items.Add(Format(j, "00"))
        Next

        '---------- 「オフ/5秒/10秒/30秒/60秒/完全切替」選択の設定項目一覧----------
        For Each item As String In {"オフ", "5秒", "10秒", "30秒", "60秒", "完全切替"}
            ' All three lists hold identical items, so the same index means the same choice in
            ' each.
            cmbSettings(10).Items.Add(item)
            cmbSettings(11).Items.Add(item)
            cmbSettings(12).Items.Add(item)
        Next

        For Each item As String In {"チャンネル選択", "通信相手選択"}
            cmbSettings(15).Items.Add(item)
        Next

        For Each item As String In {"オフ", "全て録音", "全局通話のみ録音", "全局＋ｸﾞﾙｰﾌﾟ録音", "全局＋個別録音", "個別通話のみ録音", "個別＋ｸﾞﾙｰﾌﾟ録音", "ｸﾞﾙｰﾌﾟのみ録音"}
            cmbSettings(16).Items.Add(item)
        Next

        For Each item As String In {"1秒", "5秒", "10秒", "20秒", "30秒"}
            cmbSettings(17).Items.Add(item)
        Next

        For Each item As String In {"禁止", "許可"}
            cmbSettings(18).Items.Add(item)
            cmbSettings(89).Items.Add(item)
        Next


        cmbSettings(4).Items.AddRange(strPow)
        For Each item As String In {"-15dB(最小)", "-12dB", "-9dB", "-6dB", "-3dB", "0dB", "+3dB", "+6dB", "+9dB", "+12dB(最大)"}
            ' Ten steps of 3 dB, where the value is -15 + 3 × index. For example, index 5 gives
            ' 0dB and index 9 gives +12dB.
            cmbSettings(20).Items.Add(item)
            cmbSettings(21).Items.Add(item)
            cmbSettings(22).Items.Add(item)
        Next

        For Each item As String In {"オフ", "通常VOX動作", "送信開始時PTTｷｰ", "送信終了時PTTｷｰ"}
            cmbSettings(25).Items.Add(item)
        Next
        For Each item As String In {"外部ﾏｲｸ使用時OFF", "常にON"}
            cmbSettings(26).Items.Add(item)
        Next

        For Each item As String In {"1:大声で動作", "2", "3", "4", "5", "6", "7:小声で動作"}
            ' Lists 27 and 78 share seven levels, with index 0 for level 1 and index 6 for level
            ' 7.
            cmbSettings(27).Items.Add(item)
            cmbSettings(78).Items.Add(item)
        Next
        For Each item As String In {"オフ", "効果小", "効果中", "効果大"}
            cmbSettings(28).Items.Add(item)
        Next

        For Each item As String In {"オフ", "大音抑制", "小音増幅弱", "小音増幅強"}
            cmbSettings(32).Items.Add(item)
        Next

        For Each item As String In {"オフ", "抑制レベル弱", "抑制レベル強"}
            cmbSettings(33).Items.Add(item)
            cmbSettings(34).Items.Add(item)
        Next
        For i As Integer = 0 To 9
            ' Boxed Integer values are stored rather than strings, and the index equals the digit
            ' shown.
            cmbSettings(36).Items.Add(i)
        Next
        For Each item As String In {"自動", "ゲイン1(最小)", "ゲイン2", "ゲイン3", "ゲイン4", "ゲイン5(最大)"}
            cmbSettings(37).Items.Add(item)
        Next

        For Each item As String In {
            "1:ﾋﾟﾛﾘﾛﾘﾛﾘ♪",
            "2:ﾌﾟﾙﾙｯ ﾌﾟﾙﾙｯ♪",
            "3:ﾋﾟﾋﾟｯ ﾋﾟﾋﾟｯ♪"}
            cmbSettings(39).Items.Add(item)
        Next
        For Each item As String In {"オフ", "CH案内のみ", "音量案内のみ", "CH+音量案内", "操作案内のみ", "全て"}
            cmbSettings(40).Items.Add(item)
        Next
        For Each item As String In {"オフ", "1回のみ", "30秒ごと", "1分ごと", "2分ごと", "5分ごと", "10分ごと"}
            cmbSettings(41).Items.Add(item)
        Next

        For Each item As String In {"オフ", "やや弱い時", "弱い時", "かなり弱い時"}
            cmbSettings(43).Items.Add(item)
        Next

        For Each item As String In {"消灯", "5秒", "10秒", "30秒", "60秒", "常灯"}
            cmbSettings(46).Items.Add(item)
        Next

        'ラジオの電源を投入後、「オート電源ON(012)=オン」の時、押下する押しボタン
        For i As Integer = 1 To 10
            ' Values 1–10 occupy indices 0–9, so the index is the button number minus one.
            cmbSettings(49).Items.Add(i)
        Next
        For Each item As String In {"オフ", "5秒", "10秒", "30秒", "60秒"}
            cmbSettings(51).Items.Add(item)
        Next
        For Each item As String In {"標準", "拡張"}
            cmbSettings(54).Items.Add(item)
        Next
        For Each item As String In {"オフ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4"}
            cmbSettings(55).Items.Add(item)
        Next
        For Each item As String In {"オフ", "低音レベル1", "高音レベル1", "低音レベル2", "高音レベル2", "低音レベル3", "高音レベル3"}
            cmbSettings(56).Items.Add(item)
            cmbSettings(57).Items.Add(item)
        Next
        ' This item is appended after the shared loop, so list 57 has one more item than list 56,
        ' with エンドピピ at index 7.
        cmbSettings(57).Items.Add("エンドピピ")
        For Each item As String In {"オフ", "30分", "1時間", "2時間", "3時間", "4時間", "5時間", "6時間"}
            cmbSettings(59).Items.Add(item)
        Next
        For Each item As String In {"全CHで共通設定", "各CHで個別設定"}
            cmbSettings(0).Items.Add(item)
        Next


        '選択された機種に応じたCH一覧がドロップダウンにセットされる
        If selectedCat = CAT_467N Then

            ' No Else branch exists, so when selectedCat matches none of the four categories,
            ' lists 68, 84 and 85 stay empty.
            cmbSettings(68).Items.AddRange(strChNumber467N)
            cmbSettings(84).Items.AddRange(strChNumber467N)
            cmbSettings(85).Items.AddRange(strChNumber467N)

        ElseIf selectedCat = CAT_467E Then

            cmbSettings(68).Items.AddRange(strChNumber467E)
            cmbSettings(84).Items.AddRange(strChNumber467E)
            cmbSettings(85).Items.AddRange(strChNumber467E)

        ElseIf selectedCat = CAT_351N Then

            cmbSettings(68).Items.AddRange(strChNumber351N)
            cmbSettings(84).Items.AddRange(strChNumber351N)
            cmbSettings(85).Items.AddRange(strChNumber351N)

        ElseIf selectedCat = CAT_351E Then

            cmbSettings(68).Items.AddRange(strChNumber351E)
            cmbSettings(84).Items.AddRange(strChNumber351E)
            cmbSettings(85).Items.AddRange(strChNumber351E)

        End If

        For Each item As String In {"オフ", "モニター", "サブPTT", "直通個別PTT", "スキャン", "送信出力切替", "緊急", "プライベートCH", "音量　固定・連動", "最終録音再生"}
            cmbSettings(69).Items.Add(item)
        Next
        For Each item As String In {"1W", "2W", "5W"}
            cmbSettings(70).Items.Add(item)
        Next
        For Each item As String In {"ビジー", "タイマー5秒", "タイマー10秒", "タイマー20秒", "タイマー30秒", "タイマー60秒"}
            cmbSettings(71).Items.Add(item)
        Next

        For Each item As String In {"音量小", "音量中", "音量大"}
            cmbSettings(72).Items.Add(item)
        Next
        For Each item As String In {"ボリューム連動", "設定値に固定"}
            cmbSettings(73).Items.Add(item)
        Next


        If selectedCab = CAB_MOBILE Then
            For i As Integer = 0 To 42
                ' Mobile cabinets get 43 entries (0–42) and all others get 33 (0–32). In both
                ' cases the index equals the number shown.
                cmbSettings(74).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
                cmbSettings(75).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
                cmbSettings(76).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
            Next
        Else
            For i As Integer = 0 To 32
                cmbSettings(74).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
                cmbSettings(75).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
                cmbSettings(76).Items.Add(i) 'ｿﾌﾄｽｲｯﾁ/ｱﾌﾟﾘ操作
            Next
        End If

        For i As Integer = 1 To 10
            ' 1秒 is at index 0 and 10秒 is at index 9.
            cmbSettings(86).Items.Add(i & "秒")
        Next
        For Each item As String In {"0.5秒", "0.6秒", "0.7秒", "0.8秒", "0.9秒", "1.0秒", "1.1秒", "1.2秒", "1.3秒", "1.4秒", "1.5秒", "1.6秒", "1.7秒", "1.8秒", "1.9秒", "2.0秒"}
            ' Sixteen steps of 0.1 s, so index n means 0.5 + 0.1 × n seconds. For example, index 5
            ' is 1.0秒.
            cmbSettings(87).Items.Add(item)
        Next

        For Each alarm As settings In {settings.ALM_SOUND_ONLY, settings.ALM_EMG_SOUND, settings.ALM_EMG_SILENT, settings.ALM_VOICE_TX, settings.ALM_RX}
            ' Each alarm list is オフ at index 0 followed by 1秒–60秒, so the index equals the seconds
            ' and each list holds 61 items.
            cmbSettings(alarm).Items.Add("オフ")

            For i As Integer = 1 To 60
                cmbSettings(alarm).Items.Add(i & "秒")
            Next
        Next

        ' 無制限 takes index 0 and n回 takes index n, for 61 items.
        cmbSettings(95).Items.Add("無制限")
        For i As Integer = 1 To 60
            cmbSettings(95).Items.Add(i & "回")
        Next

        For Each item As String In {"一度のみ", "状態検出時", "状態変化時"}
            cmbSettings(96).Items.Add(item)
        Next

        For Each item As String In {"ビープ音量と同じ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "最大"}
            cmbSettings(97).Items.Add(item)
        Next

        For Each item As String In {"ビープ音量と同じ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "最大(ｲﾔﾎﾝ要注意)"}
            cmbSettings(98).Items.Add(item)
        Next

        For Each item As String In {"オフ", "転倒検出ﾓｰﾄﾞ", "振動検出ﾓｰﾄﾞ"}
            cmbSettings(99).Items.Add(item)
        Next

        For Each item As String In {"左右", "上下", "上下＋左右", "前後", "前後＋左右", "上下＋前後", "全方向"}
            cmbSettings(100).Items.Add(item)
        Next

        For Each item As Object In arDegree
            cmbSettings(101).Items.Add(item)
        Next

        For i As Integer = 0 To 250
            ' The list starts at 0, so the index equals the seconds, giving 251 items.
            cmbSettings(102).Items.Add(i & "秒")
        Next

        For Each item As Object In arGravity
            cmbSettings(103).Items.Add(item)
        Next

        ' Both lists start with オフ, so each temperature sits one index after its position in
        ' arTemperature. The 以上 and 以下 suffixes are appended by string concatenation.
        cmbSettings(105).Items.Add("オフ")
        cmbSettings(106).Items.Add("オフ")
        For Each item As Object In arTemperature
            cmbSettings(105).Items.Add(item & "以上")
            cmbSettings(106).Items.Add(item & "以下")
        Next

        If selectedCat = CAT_467N Then
            ' Uses the same category choice as lists 68, 84 and 85, and likewise leaves both lists
            ' without channels when no category matches.
            cmbSettings(107).Items.AddRange(strChNumber467N)
            cmbSettings(112).Items.AddRange(strChNumber467N)
        ElseIf selectedCat = CAT_467E Then
            cmbSettings(107).Items.AddRange(strChNumber467E)
            cmbSettings(112).Items.AddRange(strChNumber467E)
        ElseIf selectedCat = CAT_351N Then
            cmbSettings(107).Items.AddRange(strChNumber351N)
            cmbSettings(112).Items.AddRange(strChNumber351N)
        ElseIf selectedCat = CAT_351E Then
            cmbSettings(107).Items.AddRange(strChNumber351E)
            cmbSettings(112).Items.AddRange(strChNumber351E)
        End If

        ' アプリ専用 goes in before デュアル, so デュアル is always last but moves up one index for S72 or M62.
        ' With a 10-channel list, デュアル is at index 10 normally and at index 11 with アプリ専用.
        If rdoModelS72.Checked OrElse rdoModelM62.Checked Then

            cmbSettings(107).Items.Add("アプリ専用")
            cmbSettings(112).Items.Add("アプリ専用")

        End If

        cmbSettings(107).Items.Add("デュアル")
        cmbSettings(112).Items.Add("デュアル")

        For Each item As String In {"ホワイト", "レッド", "ブルー", "グリーン", "パ－プル", "イエロー", "ライトブルー"}
            cmbSettings(47).Items.Add(item)
        Next
        ' オフ is at index 0, followed by 1–10, so the index equals the number. List 50 follows the
        ' same pattern with 1–3.
        cmbSettings(48).Items.Add("オフ")
        For i As Integer = 1 To 10
            cmbSettings(48).Items.Add(i)
        Next
        cmbSettings(50).Items.Add("オフ")
        For i As Integer = 1 To 3
            cmbSettings(50).Items.Add(i)
        Next
        For Each item As String In {"本体", "スピーカマイク", "本体+ｽﾋﾟｰｶﾏｲｸ"}
            cmbSettings(61).Items.Add(item)
        Next
        For Each item As String In {"本体のみ", "本体＋マイク"}
            cmbSettings(88).Items.Add(item)
        Next
        For Each item As String In {"無効", "有効"}
            cmbSettings(111).Items.Add(item)
        Next
        For Each item As String In {"オフ", "オン", "オン(解除不可)"}
            cmbSettings(108).Items.Add(item)
        Next

        '---------- ドロップダウンの更新を終了 ----------
        For i As Integer = 0 To arSettingsLabel.Length - 1 - 6
            ' Closes the batch opened at the top, so each drop-down repaints once with its full
            ' list.
            cmbSettings(i).EndUpdate()
        Next
        '---------------------------------------------------------------

        For Each item As String In {"鳴らさない", "鳴らす"}
            ' Index 0 is 鳴らさない and index 1 is 鳴らす in all three lists.
            cmbUplinkChime.Items.Add(item)
            cmbDownlinkChime.Items.Add(item)
            cmbEmgSiren.Items.Add(item)

        Next
        ' Index 1 picks the second item, which is オン for cmbBousaiFunc and 鳴らす for the chime and
        ' siren combos.
        cmbBousaiFunc.SelectedIndex = 1
        cmbUplinkChime.SelectedIndex = 1
        cmbDownlinkChime.SelectedIndex = 1
        cmbEmgSiren.SelectedIndex = 1

        If selectedCat = CAT_351N Then

            ' Five calls to RemoveAt(30) delete the items originally at 30–34, since each removal
            ' shifts the rest down. The list needs at least 35 entries or RemoveAt throws
            ' ArgumentOutOfRangeException. Index 30 equals CH_351N_SKY_MIN minus one.
            cmbBousaiCh.Items.AddRange(strChNumber351N)
            For i As Integer = 0 To 4
                cmbBousaiCh.Items.RemoveAt(30)
            Next

        Else

            ' Every category other than 351N, including the 467 ones, uses the 351E list. Fifteen
            ' calls to RemoveAt(82) drop the items originally at 82–96, which requires at least 97
            ' entries. Index 82 equals CH_351E_SKY_MIN minus one.
            cmbBousaiCh.Items.AddRange(strChNumber351E)
            For i As Integer = 0 To 14
                cmbBousaiCh.Items.RemoveAt(82)
            Next

        End If
        ' Selects the second channel remaining after the removals.
        cmbBousaiCh.SelectedIndex = 1

    End Sub

    Private Sub SetControl(ByVal val As Boolean)

        ' A single flag drives all five controls, so the menus, read button, tab control and COM
        ' port combo are always enabled or disabled together.
        WriteToolStripMenuItem.Enabled = val
        FileToolStripMenuItem.Enabled = val
        btRead.Enabled = val
        TabControl1.Enabled = val
        cmbCom.Enabled = val

    End Sub

    Private Function MakeChAdr(ByVal baseAdr As Long, ByVal ch As Integer) As String
        Dim retStr As String
        ' Channel records are spaced &H20 apart from the base. Hex returns uppercase digits
        ' without leading zeros, so the loop pads the result to four characters. For example, base
        ' &H40 and ch 1 give &H60, which Hex returns as 60 and the loop pads to 0060. Sums above
        ' &HFFFF come back longer than four digits, unpadded.
        retStr = Hex(baseAdr + &H20 * ch)
        Do While retStr.Length < 4
            retStr = "0" & retStr
        Loop
        Return retStr
    End Function

    Private Function MakeIDadr(ByVal baseAdr As Long, ByVal id As Integer) As String
        Dim retStr As String
        ' Uses the same scheme as MakeChAdr with a stride of &H10. For example, base &H200 and id
        ' 5 give &H250, which is returned as 0250.
        retStr = Hex(baseAdr + &H10 * id)
        Do While retStr.Length < 4
            retStr = "0" & retStr
        Loop
        Return retStr
    End Function

End Class
