Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' チェックされた機種ボタンから selectedCat と selectedCab を決め、selectedCat を返す。
    ''' </summary>
    Private Function GetSelectedModelType() As Integer
        ' The first matching branch wins, and each branch sets both fields together. The final
        ' Else resets both to unknown, so a value from an earlier call never survives when no
        ' button is checked.
        If rdoModelS70.Checked OrElse rdoModelS71.Checked OrElse rdoModelS72.Checked Then
            selectedCat = CAT_351N
            selectedCab = CAB_HANDY
        ElseIf rdoModelM60.Checked OrElse rdoModelM61.Checked OrElse rdoModelM62.Checked OrElse rdoModelM80.Checked Then
            selectedCat = CAT_351N
            selectedCab = CAB_MOBILE
        ElseIf rdoModelS70E.Checked OrElse rdoModelS71E.Checked Then
            selectedCat = CAT_351E
            selectedCab = CAB_HANDY
        ElseIf rdoModelM60E.Checked OrElse rdoModelM61E.Checked Then
            selectedCat = CAT_351E
            selectedCab = CAB_MOBILE
        ElseIf rdoModelBU70D.Checked OrElse rdoModelBU71D.Checked Then
            selectedCat = CAT_467N
            selectedCab = CAB_HANDY
        ElseIf rdoModelBU60D.Checked OrElse rdoModelBU61D.Checked Then
            selectedCat = CAT_467N
            selectedCab = CAB_MOBILE
        ElseIf rdoModelBU70DE.Checked OrElse rdoModelBU71DE.Checked Then
            selectedCat = CAT_467E
            selectedCab = CAB_HANDY
        ElseIf rdoModelBU60DE.Checked OrElse rdoModelBU61DE.Checked Then
            selectedCat = CAT_467E
            selectedCab = CAB_MOBILE
        Else
            selectedCat = CAT_UNKNOWN
            selectedCab = CAB_UNKNOWN
        End If
        Return selectedCat
    End Function

    'タイトルバーに機種名とファイル名を表示
    Private Sub SetTitleBar()
        ' TITLE_FILE_NAME is appended straight after the model name, so when it is empty the title
        ' shows only the model.
        Me.Text = strModel & TITLE_FILE_NAME
    End Sub

    '機種の切替
    Private Sub ModelChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' While blSkipChangedModel is set, nothing below runs, including the refresh calls and the
        ' completion flag.
        If blSkipChangedModel Then Exit Sub

        '機種ボタンが外れただけ (どれもチェックされていない) の時は何もしない
        If GetSelectedModelType() = CAT_UNKNOWN Then Exit Sub

        ' strModel is both the name shown in the title and the name SendALmodelName sends to the
        ' radio.
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            strModel = "DJ-BU70D" '免許局
        Else
            strModel = "DJ-DPS70" '登録局
        End If

        ' These assignments overwrite any buffers filled by an earlier read with the stored
        ' presets for the housing type.
        If selectedCab = CAB_HANDY Then
            strSys = strSysS70
            strSys1 = strSys1S70
            strSys2 = strSys2S70
            strLis = strLisS70
            strSysAll = strSysAllS70
            strSys22 = strSys22S70
        ElseIf selectedCab = CAB_MOBILE Then
            strSys = strSysM60
            strSys1 = strSys1M60
            strSys2 = strSys2M60
            strLis = strLisM60
            strSysAll = strSysAllM60
            strSys22 = strSys22M60
        End If

        'アサイン列は免許局のみ
        chAssign.Items.Clear()
        If selectedCat = CAT_467N Then
            For Each item As Object In arChAssignN
                chAssign.Items.Add(item)
            Next
            chAssign.Visible = True
        ElseIf selectedCat = CAT_467E Then
            For Each item As Object In arChAssignE
                chAssign.Items.Add(item)
            Next
            chAssign.Visible = True
        Else
            chAssign.Visible = False
        End If

        '免許レピCHは467Eのみ
        If selectedCat = CAT_467E Then
            lblAppearRptCh.Visible = True
            cmbAppearRptCh.Visible = True
        Else
            lblAppearRptCh.Visible = False
            cmbAppearRptCh.Visible = False
        End If

        Call RefreshControls()
        Call InitSetmodeCombobox()
        Call ExpandSettings()
        Call ExpandDisReset()
        Call ExpandDisEntSet()
        Call ExpandAppearRptCh()
        Call SetTitleBar()

        ' The flag is set only when a change ran to the end, not when skipped or with no model
        ' checked.
        blModelChangedOnceDone = True
    End Sub

    'CH通信設定: 全CHで共通設定なら共通の設定項目を使い、各CHで個別設定ならグリッドの値を使う
    Private Sub cmb_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        For i = 1 To 4
            ' Index 1 of the first combo disables the four per-channel combos 1 to 4. Any other
            ' index, including -1, enables them.
            If cmbSettings(0).SelectedIndex = 1 Then
                cmbSettings(i).Enabled = False
            Else
                cmbSettings(i).Enabled = True
            End If
        Next
    End Sub

    '機種名を送って無線機の応答を得る
    Private Sub SendALmodelName()
        ' The reply stays in strRx for the caller, and btRead_Click accepts only "OK".
        strRx = sio.SioSendData("AL~" & strModel, 1000)
    End Sub

End Class
