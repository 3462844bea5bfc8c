' STAND-IN FOR THE RADIO. There is no radio here: this console program plays one on the other end
' of the serial line. It answers the program's commands (see ../shared/design.md, "Commands") from
' its own state: a 64 KiB memory (zero at start), CSM, serial number, start and set-mode PINs, the
' original scramble value, the start-PIN lock, a list of paired Bluetooth devices, and a 512 KiB
' RX113 code flash written through the CPU's boot mode. It prints each command it gets.
'
' Usage: mono RadioStandIn.exe --port PATH [--model DJ-DPS70] [--locked] [--ver TEXT]
'        [--dspver TEXT] [--csm TEXT] [--ser TEXT] [--bt "ADDRESS NAME"]...
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Public Module Program
    Public Sub Main(ByVal args As String())
        Dim radio As New Radio
        Dim port As String = ""
        Dim i As Integer = 0
        Do While i < args.Length
            Select Case args(i)
                Case "--port" : i += 1 : port = args(i)
                Case "--model" : i += 1 : radio.Model = args(i)
                Case "--locked" : radio.Locked = True
                Case "--ver" : i += 1 : radio.Ver = args(i)
                Case "--dspver" : i += 1 : radio.DspVer = args(i)
                Case "--csm" : i += 1 : radio.Csm = args(i)
                Case "--ser" : i += 1 : radio.Ser = args(i)
                Case "--bt" : i += 1 : radio.Paired.Add(args(i))
                Case Else
                    Console.Error.WriteLine("unknown option: " & args(i))
                    Environment.Exit(2)
            End Select
            i += 1
        Loop
        If port = "" Then
            Console.Error.WriteLine("--port is required")
            Environment.Exit(2)
        End If
        radio.Serve(port)
    End Sub
End Module

Public Class Radio
    Public Const FLASH_TOP As Long = &HFFF80000L
    Public Const FLASH_SIZE As Integer = &H80000

    Public Memory(&HFFFF) As Byte
    Public Model As String = "DJ-DPS70"
    Public Locked As Boolean
    Public Csm As String = "CSM-0001"
    Public Ser As String = "00000001"
    Public Ver As String = "1.00"
    Public DspVer As String = "1.00"
    Public PinM As String = ""
    Public PinS As String = ""
    Public ScrEx As String = ""
    Public Paired As New List(Of String)
    Public Connected As Integer = -1
    Public CodeFlash(FLASH_SIZE - 1) As Byte
    Public Log As TextWriter = Console.Out

    Private stopping As Boolean

    Public Sub New()
        For i As Integer = 0 To FLASH_SIZE - 1
            CodeFlash(i) = &HFF
        Next
    End Sub

    ''' <summary>The reply to one command line (without CR LF).</summary>
    Public Function Answer(ByVal line As String) As String
        Dim m As Match = Regex.Match(line, "^AL~F([0-9A-F]{4})([RML])$")
        If m.Success Then
            Dim adr As Integer = Convert.ToInt32(m.Groups(1).Value, 16)
            Dim count As Integer = If(m.Groups(2).Value = "R", 64, If(m.Groups(2).Value = "M", 256, 1024))
            If adr + count > Memory.Length Then Return "NG"
            Dim sb As New StringBuilder
            For i As Integer = adr To adr + count - 1
                sb.Append(Memory(i).ToString("X2"))
            Next
            Return sb.ToString
        End If
        m = Regex.Match(line, "^AL~F([0-9A-F]{4})W(.*)$")
        If m.Success Then
            Dim adr As Integer = Convert.ToInt32(m.Groups(1).Value, 16)
            Dim data As String = m.Groups(2).Value
            If data = "" OrElse data.Length Mod 2 <> 0 OrElse Not Regex.IsMatch(data, "^[0-9A-Fa-f]*$") Then Return "NG"
            If adr + data.Length \ 2 > Memory.Length Then Return "NG"
            For i As Integer = 0 To data.Length \ 2 - 1
                Memory(adr + i) = Convert.ToByte(data.Substring(i * 2, 2), 16)
            Next
            Return "OK"
        End If

        Select Case line
            Case "AL~FEX" : ScrEx = "" : Return "OK"
            Case "AL~VER" : Return Ver
            Case "AL~DSPVER" : Return DspVer
            Case "AL~RESET" : Return "OK"
            Case "AL~PINMCLR" : PinM = "" : Locked = False : Return "OK"
            Case "AL~PINSCLR" : PinS = "" : Return "OK"
            Case "AL~PINM" : Return If(PinM = "", "NG", PinM)
            Case "AL~PINS" : Return If(PinS = "", "NG", PinS)
            Case "AL~SCREX" : Return If(ScrEx = "", "NG", ScrEx)
            Case "AL~CSM" : Return Csm
            Case "AL~SER" : Return Ser
            Case "AL~BTLIST"
                If Paired.Count = 0 Then Return "NG"
                Dim items As New List(Of String)
                For i As Integer = 0 To Paired.Count - 1
                    items.Add(If(i = Connected, "*", "") & Paired(i))
                Next
                Return String.Join(",", items)
        End Select

        If Regex.IsMatch(line, "^AL~PINM[0-9]{5}$") Then PinM = line.Substring(7) : Return "OK"
        If Regex.IsMatch(line, "^AL~PINS[0-9]{4}0$") Then PinS = line.Substring(7) : Return "OK"
        If line.StartsWith("AL~SCREX") Then ScrEx = line.Substring(8) : Return "OK"
        If line.StartsWith("AL~CSM") Then Csm = line.Substring(6) : Return "OK"
        If line.StartsWith("AL~SER") Then Ser = line.Substring(6) : Return "OK"
        m = Regex.Match(line, "^AL~BT(CON|DEL)([0-9]+)$")
        If m.Success Then
            Dim n As Integer = CInt(m.Groups(2).Value)
            If n >= Paired.Count Then Return "NG"
            If m.Groups(1).Value = "CON" Then
                Connected = n
            Else
                Paired.RemoveAt(n)
                If Connected = n Then
                    Connected = -1
                ElseIf Connected > n Then
                    Connected -= 1
                End If
            End If
            Return "OK"
        End If

        'the model handshake
        If line = "AL~" & Model Then Return If(Locked, "Locked", "OK")
        Return "NG"
    End Function

    ''' <summary>Answers on the port until [Stop] is called.</summary>
    Public Sub Serve(ByVal portName As String)
        Using port As New SerialPort(portName, 115200, Parity.None, 8, StopBits.One)
            port.ReadTimeout = 100
            port.Open()
            port.DiscardInBuffer()
            Log.WriteLine("listening on " & portName)
            Dim line As New List(Of Byte)
            Do Until stopping
                Dim b As Integer
                Try
                    b = port.ReadByte()
                Catch ex As TimeoutException
                    Continue Do
                End Try
                If b = 0 AndAlso line.Count = 0 Then
                    Log.WriteLine("RX113 boot mode")
                    BootMode(port)
                ElseIf b = 10 Then
                    Dim cmd As String = Encoding.ASCII.GetString(line.ToArray).TrimEnd(ChrW(13))
                    line.Clear()
                    Dim reply As String = Answer(cmd)
                    Log.WriteLine(cmd & " -> " & If(reply.Length > 40, reply.Substring(0, 40) & "...", reply))
                    port.Write(reply & vbCrLf)
                Else
                    line.Add(CByte(b))
                End If
            Loop
        End Using
    End Sub

    Public Sub [Stop]()
        stopping = True
    End Sub

    'RX113 boot mode, entered with the first 0x00; back to lines after the sum reply
    Private Sub BootMode(ByVal port As SerialPort)
        port.Write({&H0}, 0, 1)
        Do Until stopping
            Dim cmd As Integer = ReadWait(port)
            Select Case cmd
                Case &H0 : port.Write({&H0}, 0, 1)
                Case &H55 : port.Write({&HE6}, 0, 1)
                Case &H40
                    For i As Integer = 0 To FLASH_SIZE - 1
                        CodeFlash(i) = &HFF
                    Next
                    port.Write({&H6}, 0, 1)
                Case &H50
                    Dim head(3) As Byte
                    Dim sum As Integer = &H50
                    For i As Integer = 0 To 3
                        head(i) = CByte(ReadWait(port))
                        sum += head(i)
                    Next
                    Dim adr As Long = ((CLng(head(0)) * 256 + head(1)) * 256 + head(2)) * 256 + head(3)
                    Dim data(If(adr = &HFFFFFFFFL, 0, 256) - 1) As Byte
                    For i As Integer = 0 To data.Length - 1
                        data(i) = CByte(ReadWait(port))
                        sum += data(i)
                    Next
                    sum += ReadWait(port)
                    If (sum And &HFF) <> 0 Then
                        port.Write({&HD0, &H11}, 0, 2)
                    ElseIf adr = &HFFFFFFFFL Then
                        port.Write({&H6}, 0, 1)
                    ElseIf adr < FLASH_TOP OrElse adr Mod 256 <> 0 Then
                        port.Write({&HD0, &H2A}, 0, 2)
                    Else
                        Array.Copy(data, 0, CodeFlash, CInt(adr - FLASH_TOP), 256)
                        port.Write({&H6}, 0, 1)
                    End If
                Case &H4B
                    Dim total As Long = 0
                    For Each b As Byte In CodeFlash
                        total += b
                    Next
                    Dim res() As Byte = {&H5B, &H4, CByte((total >> 24) And &HFF), CByte((total >> 16) And &HFF),
                                         CByte((total >> 8) And &HFF), CByte(total And &HFF), 0}
                    Dim s As Integer = 0
                    For i As Integer = 0 To 5
                        s += res(i)
                    Next
                    res(6) = CByte((256 - (s And &HFF)) And &HFF)
                    port.Write(res, 0, res.Length)
                    Log.WriteLine("RX113 sum " & total.ToString("X8"))
                    Exit Sub
                Case Else
                    port.Write({&H80}, 0, 1)
            End Select
        Loop
    End Sub

    Private Function ReadWait(ByVal port As SerialPort) As Integer
        Do Until stopping
            Try
                Return port.ReadByte()
            Catch ex As TimeoutException
            End Try
        Loop
        Return 0
    End Function
End Class
