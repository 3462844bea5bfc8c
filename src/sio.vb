Imports System.IO.Ports
Imports System.Text

Namespace DPM

    ''' <summary>
    ''' 無線機とのシリアル通信 (8N1)。最初の送信でポートを開き、SioClose まで開いたままにする。
    ''' コマンドは CR LF を付けて送り、応答の1行を CR LF を除いて返す。時間内に1行そろわない時や
    ''' ポートが開けない時は "" を返し、例外は呼び出し元に出さない。
    ''' </summary>
    Public Module sio
        ''' <summary>
        ''' COMM must be set before the first send. COMM and BAUD_RATE changes only take effect
        ''' after SioClose, when the port is reopened.
        ''' </summary>
        Public COMM As String
        Public BAUD_RATE As Integer = 115200

        Private port As SerialPort

        Public Function SioSendData(ByVal cmd As String, ByVal timeoutMs As Integer) As String
            Try
                If port Is Nothing Then
                    port = New SerialPort(COMM, BAUD_RATE, Parity.None, 8, StopBits.One)
                    port.Encoding = Encoding.ASCII
                    port.Open()
                End If
                ' Leftover bytes, including anything after the previous reply's line, are dropped
                ' so the reply read next belongs to this command.
                port.DiscardInBuffer()
                port.Write(cmd & vbCrLf)

                Dim rx As New StringBuilder
                ' timeoutMs bounds the whole wait for the line, not the gap between bytes.
                Dim limit As Date = Now.AddMilliseconds(timeoutMs)
                Do While Now < limit
                    If port.BytesToRead > 0 Then
                        rx.Append(port.ReadExisting())
                        Dim n As Integer = rx.ToString.IndexOf(vbLf)
                        ' Only the text before the first LF is returned, without its CR.
                        If n >= 0 Then Return rx.ToString(0, n).TrimEnd(ChrW(13))
                    Else
                        ' The short sleep keeps the poll from spinning while no data has arrived.
                        Threading.Thread.Sleep(1)
                    End If
                Loop
            Catch ex As Exception
                ' After an error the port is closed and cleared, so the next call opens it again.
                ' A plain timeout leaves it open.
                SioClose()
            End Try
            Return ""
        End Function

        Public Sub SioClose()
            Try
                If port IsNot Nothing Then port.Close()
            Catch ex As Exception
            End Try
            port = Nothing
        End Sub
    End Module
End Namespace
