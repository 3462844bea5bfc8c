' Lets the user choose one of two radio models and stores the choice in Module1's shared strModel
' before closing itself.
Partial Public Class Model

    Public Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub btWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWrite.Click
        If rdoModelS70.Checked = True Then
            strModel = "DJ-DPS70" ' 登録局
            Me.Close()
        ElseIf rdoModelBU70D.Checked = True Then
            strModel = "DJ-BU70D" '免許局
            Me.Close()
        Else
        End If
    End Sub
End Class
