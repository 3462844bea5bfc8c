Imports System.IO.Ports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'DISTRIBUTER
    Const DISTRIBUTER_NAME As String = ""

    'MODEL

    'CH
    Const CH_351E_MAX As Integer = 97
    Const CH_351E_SKY_MAX As Integer = 97
    Const CH_351N_MAX As Integer = 35
    Const CH_351N_SKY_MAX As Integer = 35


    Const BR_NML As Integer = 115200

    'FLAG
    Dim blSkipChangedModel As Boolean
    Dim blModelChangedOnceDone As Boolean

    'CPU

    '----------------------------
    Dim selectedCat As Integer
    Dim selectedCab As Integer

    'enum CAT_TYPE

    'enum CAB_TYPE

    'Convert String
    Dim strSys, strSys1, strSys2, strSys22, strLis, strSysAll, strSysMin, strSys1Min, strSys2Min, strLisMin, strMinAll As String
    Dim strSysS70, strSys1S70, strSys2S70, strSys22S70, strLisS70, strSysAllS70, strSysMinS70, strSys1MinS70, strSys2MinS70, strLisMinS70, strMinAllS70 As String
    Dim strSysM60, strSys1M60, strSys2M60, strSys22M60, strLisM60, strSysAllM60, strSysMinM60, strSys1MinM60, strSys2MinM60, strLisMinM60, strMinAllM60 As String

    'Convert String for VB.NET on .NET environment
    Dim strHideSetmode As String
    Dim strDisReset As String
    Dim strDisEntSet As String
    Dim strAppearRptCh As String

    'Title File Name
    Dim TITLE_FILE_NAME As String

    'SETTINGS

    'CH

    '共用
    Dim strRx As String

    'Arraylist
    Dim txtSMS() As TextBox
    Dim txtOpen() As TextBox

    'Hideable Settings

    'Appearance

    'REQUIRED BY THE WINDOWS FORM DESIGNER
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOldFirmContrast As Button
    Friend WithEvents rdoModelM80 As RadioButton

End Class
