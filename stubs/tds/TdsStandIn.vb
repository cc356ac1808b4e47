' A stand-in for Microsoft SQL Server, for trying and testing DBConn where no SQL Server can be had.
' It is not SQL Server: it listens on 127.0.0.1 and speaks only the part of TDS that
' SqlConnection.Open and Close need, PRELOGIN without encryption, then LOGIN7, which it accepts for
' the one user and password it was started with.
' Usage: mono TdsStandIn.exe <port> <user> <password>
Module TdsStandIn

    Private sUser, sPassword As String

    Sub Main(ByVal args() As String)
        sUser = args(1)
        sPassword = args(2)
        Dim objListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, CInt(args(0)))
        objListener.Start()
        Do
            Dim objClient = objListener.AcceptTcpClient()
            Call New Threading.Thread(Sub() Serve(objClient)).Start()
        Loop
    End Sub

    ''' <summary>Answers each packet the client sends until it closes the connection.</summary>
    Private Sub Serve(ByVal objClient As Net.Sockets.TcpClient)
        Using objClient
            Dim objStream = objClient.GetStream()
            Try
                Do
                    Dim abHeader = ReadExactly(objStream, 8)
                    Dim abBody = ReadExactly(objStream, abHeader(2) * 256 + abHeader(3) - 8)
                    Select Case abHeader(0)
                        Case &H12 'PRELOGIN: VERSION, then ENCRYPTION = not supported
                            Send(objStream, {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2})
                        Case &H10 'LOGIN7
                            Send(objStream, LoginReply(abBody))
                    End Select
                Loop
            Catch ex As IO.IOException
            End Try
        End Using
    End Sub

    Private Function ReadExactly(ByVal objStream As IO.Stream, ByVal iCount As Integer) As Byte()
        Dim abData(iCount - 1) As Byte
        Dim iRead = 0
        While iRead < iCount
            Dim iGot = objStream.Read(abData, iRead, iCount - iRead)
            If iGot = 0 Then Throw New IO.EndOfStreamException()
            iRead += iGot
        End While
        Return abData
    End Function

    ''' <summary>Sends the payload as one tabular-result packet.</summary>
    Private Sub Send(ByVal objStream As IO.Stream, ByVal abPayload() As Byte)
        Dim iLength = abPayload.Length + 8
        Dim abPacket = New Byte() {4, 1, CByte(iLength >> 8), CByte(iLength And &HFF), 0, 0, 1, 0}.Concat(abPayload).ToArray()
        objStream.Write(abPacket, 0, abPacket.Length)
    End Sub

    Private Function LoginReply(ByVal abLogin() As Byte) As Byte()
        Dim sLoginUser = LoginField(abLogin, 40)
        Dim sDatabase = LoginField(abLogin, 68)
        Dim objReply As New IO.MemoryStream
        If sLoginUser = sUser AndAlso LoginField(abLogin, 44, True) = sPassword Then
            WriteToken(objReply, &HE3, {CByte(1)}.Concat(BVarChar(If(sDatabase = "", "master", sDatabase))).Concat(BVarChar("master")))
            ' LOGINACK echoes the client's TDS version, which LOGIN7 holds in the other byte order.
            WriteToken(objReply, &HAD, {CByte(1)}.Concat(abLogin.Skip(4).Take(4).Reverse()).Concat(BVarChar("TdsStandIn")).Concat({CByte(15), CByte(0), CByte(0), CByte(0)}))
            WriteDone(objReply, 0)
        Else
            Dim sMessage = "Login failed for user '" & sLoginUser & "'."
            WriteToken(objReply, &HAA, BitConverter.GetBytes(18456).Concat({CByte(1), CByte(14)}).Concat(BitConverter.GetBytes(CUShort(sMessage.Length))).Concat(Text.Encoding.Unicode.GetBytes(sMessage)).Concat(BVarChar("")).Concat(BVarChar("")).Concat(BitConverter.GetBytes(0)))
            WriteDone(objReply, 2)
        End If
        Return objReply.ToArray()
    End Function

    ''' <summary>
    ''' Reads the UTF-16 field whose offset and length in characters stand at iAt of the LOGIN7
    ''' header; a password's bytes come XOR 0xA5 with their nibbles swapped.
    ''' </summary>
    Private Function LoginField(ByVal abLogin() As Byte, ByVal iAt As Integer, Optional ByVal bPassword As Boolean = False) As String
        Dim abField = abLogin.Skip(BitConverter.ToUInt16(abLogin, iAt)).Take(BitConverter.ToUInt16(abLogin, iAt + 2) * 2)
        If bPassword Then abField = abField.Select(Function(b) CByte(((b Xor &HA5) >> 4) Or (((b Xor &HA5) << 4) And &HFF)))
        Return Text.Encoding.Unicode.GetString(abField.ToArray())
    End Function

    Private Function BVarChar(ByVal sText As String) As IEnumerable(Of Byte)
        Return {CByte(sText.Length)}.Concat(Text.Encoding.Unicode.GetBytes(sText))
    End Function

    Private Sub WriteToken(ByVal objReply As IO.MemoryStream, ByVal bToken As Byte, ByVal abData As IEnumerable(Of Byte))
        Dim abToken = {bToken}.Concat(BitConverter.GetBytes(CUShort(abData.Count()))).Concat(abData).ToArray()
        objReply.Write(abToken, 0, abToken.Length)
    End Sub

    ''' <summary>DONE with the status given (2 = error), no command and no rows.</summary>
    Private Sub WriteDone(ByVal objReply As IO.MemoryStream, ByVal iStatus As Short)
        Dim abDone = {CByte(&HFD)}.Concat(BitConverter.GetBytes(iStatus)).Concat(New Byte(9) {}).ToArray()
        objReply.Write(abDone, 0, abDone.Length)
    End Sub
End Module
