Imports System.IO
Imports System.IO.Ports
Imports System.Text.RegularExpressions

''' <summary>
''' RX113 のファームウェア書き込み。mot ファイル (Sレコード) をコードフラッシュ
''' (FFF80000-FFFFFFFF, 512KB) のイメージに読み込み、ブートモード (9600bps, バイナリ) で
''' 256 バイトずつ書き込んで、CPU が返すユーザー領域のサムをイメージのサムと比べる。
''' </summary>
Public Class RX113_CPU
    Public Const FLASH_TOP As Long = &HFFF80000L
    Public Const FLASH_SIZE As Integer = &H80000
    Const PAGE_SIZE As Integer = 256

    Const CMD_SYNC As Byte = &H0
    Const CMD_BOOT As Byte = &H55
    Const RES_BOOT As Byte = &HE6
    Const CMD_ERASE As Byte = &H40
    Const CMD_WRITE As Byte = &H50
    Const CMD_SUM As Byte = &H4B
    Const RES_SUM As Byte = &H5B
    Const ACK As Byte = &H6

    'フラッシュの内容 (未使用は FF)
    Public Image(FLASH_SIZE - 1) As Byte

    Public Sub New()
        For i As Integer = 0 To FLASH_SIZE - 1
            Image(i) = &HFF
        Next
    End Sub

    ''' <summary>
    ''' S0 はヘッダ、S1/S2/S3 はデータ (アドレス 16/24/32 ビット)、S5-S9 は読み飛ばす。
    ''' レコードの形、チェックサム、コードフラッシュ外のアドレスのどれかが不正なら False で、
    ''' イメージは変えない。
    ''' </summary>
    Public Function LoadMot(ByVal path As String) As Boolean
        ' The file is parsed into this local buffer, and Image only takes it at the end, so a
        ' failure at any record leaves Image as it was.
        Dim img(FLASH_SIZE - 1) As Byte
        Dim i, k, adrLen As Integer
        Dim adr, sum As Long
        For i = 0 To FLASH_SIZE - 1
            img(i) = &HFF
        Next

        Try
            ' An unreadable file, or any other exception while parsing, is caught below and also
            ' gives False.
            For Each line As String In File.ReadAllLines(path)
                line = Trim(line)
                If line = "" Then Continue For
                ' The pattern needs a type digit followed by whole hex bytes, at least one. That
                ' keeps the hex conversion below from failing and gives rec at least one byte.
                If Not Regex.IsMatch(line, "^S[0-9]([0-9A-Fa-f]{2})+$") Then Return False

                ' Each record byte is two characters after the "Sn" prefix, so a 14-character line
                ' gives (14 - 2) \ 2 = 6 bytes: count, address, data and checksum.
                Dim rec((Len(line) - 2) \ 2 - 1) As Byte
                sum = 0
                For i = 0 To rec.Length - 1
                    ' Mid is 1-based, so byte i sits at characters 3 + 2i and 4 + 2i.
                    rec(i) = CByte("&H" & Mid(line, 3 + i * 2, 2))
                    sum += rec(i)
                Next
                '長さとチェックサム (全バイトの和の下位が FF)
                If rec(0) <> rec.Length - 1 Then Return False
                ' For example, "S9030000FC" gives 03 + 00 + 00 + FC = FF and passes.
                If (sum And &HFF) <> &HFF Then Return False

                Select Case Mid(line, 2, 1)
                    Case "1"
                        adrLen = 2
                    Case "2"
                        adrLen = 3
                    Case "3"
                        adrLen = 4
                    Case "0", "5", "6", "7", "8", "9"
                        Continue For
                    Case Else
                        Return False
                End Select
                ' The record needs at least the count byte, the address and the checksum. An S3
                ' record therefore needs 6 bytes or more.
                If rec.Length < adrLen + 2 Then Return False

                ' The address bytes are big-endian. For example, S3 bytes FF F8 00 10 give
                ' FFF80010, which is offset 10 in img.
                adr = 0
                For i = 1 To adrLen
                    adr = adr * 256 + rec(i)
                Next
                ' The last record byte is the checksum, so k stops one short of it. The bound is
                ' checked per byte, so a record that runs past FFFFFFFF fails the whole load. A
                ' later record overwrites an earlier one at the same address.
                For k = adrLen + 1 To rec.Length - 2
                    If adr < FLASH_TOP OrElse adr >= FLASH_TOP + FLASH_SIZE Then Return False
                    img(CInt(adr - FLASH_TOP)) = rec(k)
                    adr += 1
                Next
            Next
        Catch ex As Exception
            Return False
        End Try

        Image = img
        Return True
    End Function

    'イメージ全体のバイトの和 (32ビット)
    Public Function ImageSum() As Long
        Dim sum As Long = 0
        For Each b As Byte In Image
            sum += b
        Next
        ' The largest possible total is 80000h × FF = 7F80000h, so the mask never changes the
        ' value. An all-blank image sums to 7F80000.
        Return sum And &HFFFFFFFFL
    End Function

    ''' <summary>
    ''' 同期、消去、データのあるページの書き込み、終了パケット、サムの確認の順に行い、
    ''' CPU のサムがイメージのサムと一致したら True。どこかで応答が違えば False。
    ''' </summary>
    Public Function Flash(ByVal portName As String) As Boolean
        Dim port As SerialPort = Nothing
        Dim page, i As Integer
        Dim b As Integer
        Try
            port = New SerialPort(portName, 9600, Parity.None, 8, StopBits.One)
            port.Open()
            ' Stale bytes are dropped so the first byte read is the answer to the sync byte.
            port.DiscardInBuffer()

            '同期: 00 を送って 00 が返るまで (最大30回)
            b = -1
            ' Each try waits up to 200 ms, so sync gives up after about 6 seconds.
            For i = 1 To 30
                port.Write({CMD_SYNC}, 0, 1)
                b = ReadResponse(port, 200)
                If b = CMD_SYNC Then Exit For
            Next
            If b <> CMD_SYNC Then Return False

            '同期中に余分に返った 00 は読み捨てる
            port.Write({CMD_BOOT}, 0, 1)
            Do
                b = ReadResponse(port, 1000)
            Loop While b = CMD_SYNC
            ' A timeout here comes back as -1 and also fails this test.
            If b <> RES_BOOT Then Return False

            'プログラミング開始とユーザー領域の消去
            port.Write({CMD_ERASE}, 0, 1)
            ' Erase gets a 10-second wait, longer than any other step.
            If ReadResponse(port, 10000) <> ACK Then Return False

            ' 80000h / 256 = 2048 pages. Pages that are entirely FF, the image's blank value, are
            ' not sent.
            For page = 0 To FLASH_SIZE \ PAGE_SIZE - 1
                Dim blank As Boolean = True
                For i = 0 To PAGE_SIZE - 1
                    If Image(page * PAGE_SIZE + i) <> &HFF Then
                        blank = False
                        Exit For
                    End If
                Next
                If Not blank Then
                    Dim data(PAGE_SIZE - 1) As Byte
                    ' For example, page 3 is written at FFF80000 + 300 = FFF80300.
                    Array.Copy(Image, page * PAGE_SIZE, data, 0, PAGE_SIZE)
                    If Not SendWrite(port, FLASH_TOP + page * PAGE_SIZE, data) Then Return False
                End If
            Next
            '終了 (アドレス FFFFFFFF, データなし)
            If Not SendWrite(port, &HFFFFFFFFL, New Byte() {}) Then Return False

            'サムの確認: 5B 04 サム(4バイト) SUM
            port.Write({CMD_SUM}, 0, 1)
            ' The reply is seven bytes: 5B, 04, four sum bytes high first, and a checksum. All
            ' seven must add up to a low byte of 00.
            Dim res(6) As Byte
            Dim total As Integer = 0
            For i = 0 To 6
                b = ReadResponse(port, 5000)
                If b < 0 Then Return False
                res(i) = CByte(b)
                total += b
            Next
            If res(0) <> RES_SUM OrElse res(1) <> 4 OrElse (total And &HFF) <> 0 Then Return False
            Dim cpuSum As Long = ((CLng(res(2)) * 256 + res(3)) * 256 + res(4)) * 256 + res(5)
            ' ImageSum covers all 512 KB, blank pages included, so the CPU's sum must cover the
            ' same range for this to match.
            Return cpuSum = ImageSum()
        Catch ex As Exception
            ' A port that cannot be opened, or any other exception, ends here. Finally closes the
            ' port on every return path.
            Return False
        Finally
            If port IsNot Nothing Then port.Close()
        End Try
    End Function

    '50, アドレス(4バイト), データ, SUM を送り、06 を待つ
    Private Function SendWrite(ByVal port As SerialPort, ByVal adr As Long, ByVal data As Byte()) As Boolean
        ' The packet is the command byte, 4 address bytes, the data and a checksum. That is 262
        ' bytes for a page and 6 bytes for the end packet.
        Dim pkt(5 + data.Length) As Byte
        Dim total As Integer = 0
        pkt(0) = CMD_WRITE
        pkt(1) = CByte((adr >> 24) And &HFF)
        pkt(2) = CByte((adr >> 16) And &HFF)
        pkt(3) = CByte((adr >> 8) And &HFF)
        pkt(4) = CByte(adr And &HFF)
        Array.Copy(data, 0, pkt, 5, data.Length)
        For i As Integer = 0 To pkt.Length - 2
            total += pkt(i)
        Next
        ' The checksum makes the whole packet add up to a low byte of 00. For the end packet, 50 +
        ' 4 × FF = 44C, so it is 100 - 4C = B4.
        pkt(pkt.Length - 1) = CByte((256 - (total And &HFF)) And &HFF)
        port.Write(pkt, 0, pkt.Length)
        Return ReadResponse(port, 5000) = ACK
    End Function

    '1バイト待つ。時間切れは -1
    Private Function ReadResponse(ByVal port As SerialPort, ByVal timeoutMs As Integer) As Integer
        port.ReadTimeout = timeoutMs
        Try
            ' The result is 0-255, or -1 on timeout. Other exceptions pass up to Flash's handler.
            Return port.ReadByte()
        Catch ex As TimeoutException
            Return -1
        End Try
    End Function
End Class
