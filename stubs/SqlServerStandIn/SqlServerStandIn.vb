' A stand-in for SQL Server, for machines that have none: a small TDS server on 127.0.0.1 that
' Mono's System.Data.SqlClient talks to unchanged. It accepts any SQL login (no real sign-in) and
' hands every statement, as it stands, with its parameters bound by name, to SQLite
' (Mono.Data.Sqlite) on a database file that it creates from the schema file when missing, foreign
' keys enforced. It speaks only what the vehicle form's commands need: SQL batches and
' sp_executesql with varchar, nvarchar and datetime parameters, no encryption.
'
' mono SqlServerStandIn.exe [database file, Cars.db] [schema file, src/Cars.sql] [port, 1433]
Module SqlServerStandIn

    Private dbCars As SqliteConnection
    ' The code page of the collation sent at login, which the client encodes varchar values with.
    Private ReadOnly encVarchar As Encoding = Encoding.GetEncoding(1252)
    Private ReadOnly bytCollation() As Byte = {&H9, &H4, &HD0, &H0, &H34}
    Private ReadOnly datBase As Date = New Date(1900, 1, 1)

    Sub Main(ByVal args() As String)
        Dim strDatabase As String = If(args.Length > 0, args(0), "Cars.db")
        Dim strSchema As String = If(args.Length > 1, args(1), "src/Cars.sql")
        Dim intPort As Integer = If(args.Length > 2, CInt(args(2)), 1433)
        Dim blnNew As Boolean = Not File.Exists(strDatabase)

        dbCars = New SqliteConnection("Data Source=" & strDatabase)
        dbCars.Open()
        Dim strSetup As String = "PRAGMA foreign_keys = ON;"
        If blnNew Then strSetup &= File.ReadAllText(strSchema)
        Using cmd As New SqliteCommand(strSetup, dbCars)
            cmd.ExecuteNonQuery()
        End Using

        Dim listener As New TcpListener(IPAddress.Loopback, intPort)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & intPort & ", database " & strDatabase)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim thrClient As New Thread(Sub() Serve(client))
            thrClient.IsBackground = True
            thrClient.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Try
                Do
                    Dim bytType As Byte
                    Dim bytRequest() As Byte = ReadMessage(stream, bytType)
                    If bytRequest Is Nothing Then Exit Do
                    Dim msReply As New MemoryStream
                    Dim w As New BinaryWriter(msReply)
                    Select Case bytType
                        Case &H12 : WritePrelogin(w)
                        Case &H10 : WriteLogin(w)
                        Case &H1
                            ' ALL_HEADERS, then the statements in UCS-2.
                            Dim intHeaders As Integer = BitConverter.ToInt32(bytRequest, 0)
                            Dim strSql As String = Encoding.Unicode.GetString(bytRequest, intHeaders, _
                                bytRequest.Length - intHeaders)
                            Dim blnError As Boolean = RunStatements(w, strSql, New List(Of SqliteParameter), &HFD)
                            WriteDone(w, &HFD, If(blnError, &H2, &H0), 0, 0)
                        Case &H3 : RunProcedure(w, bytRequest)
                        Case Else : Exit Do
                    End Select
                    WriteMessage(stream, msReply.ToArray())
                Loop
            Catch ex As IOException
                ' The client went away.
            End Try
        End Using
    End Sub

    ' Reads the packets of one message: an 8-byte header each (type, status with 0x01 at the end
    ' of the message, big-endian length with the header), then the data.
    Private Function ReadMessage(ByVal stream As Stream, ByRef bytType As Byte) As Byte()
        Dim msMessage As New MemoryStream
        Do
            Dim bytHeader() As Byte = ReadExactly(stream, 8)
            If bytHeader Is Nothing Then Return Nothing
            bytType = bytHeader(0)
            Dim bytData() As Byte = ReadExactly(stream, bytHeader(2) * 256 + bytHeader(3) - 8)
            If bytData Is Nothing Then Return Nothing
            msMessage.Write(bytData, 0, bytData.Length)
            If (bytHeader(1) And 1) = 1 Then Return msMessage.ToArray()
        Loop
    End Function

    Private Function ReadExactly(ByVal stream As Stream, ByVal intCount As Integer) As Byte()
        Dim bytData(intCount - 1) As Byte
        Dim intRead As Integer = 0
        Do While intRead < intCount
            Dim intGot As Integer = stream.Read(bytData, intRead, intCount - intRead)
            If intGot = 0 Then Return Nothing
            intRead += intGot
        Loop
        Return bytData
    End Function

    ' Sends a reply as tabular result packets (type 0x04) of at most 4096 bytes.
    Private Sub WriteMessage(ByVal stream As Stream, ByVal bytReply() As Byte)
        Dim intOffset As Integer = 0
        Dim intPacket As Integer = 1
        Do
            Dim intLength As Integer = Math.Min(4096 - 8, bytReply.Length - intOffset)
            Dim blnLast As Boolean = intOffset + intLength = bytReply.Length
            Dim bytHeader() As Byte = {&H4, CByte(If(blnLast, 1, 0)), CByte((intLength + 8) >> 8), _
                CByte((intLength + 8) And &HFF), 0, 0, CByte(intPacket And &HFF), 0}
            stream.Write(bytHeader, 0, 8)
            stream.Write(bytReply, intOffset, intLength)
            intOffset += intLength
            intPacket += 1
            If blnLast Then Exit Do
        Loop
    End Sub

    ' VERSION, ENCRYPTION (0x02: not supported), INSTOPT, THREADID and MARS, then 0xFF.
    Private Sub WritePrelogin(ByVal w As BinaryWriter)
        Dim bytOptions()() As Byte = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, _
            New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim intOffset As Integer = bytOptions.Length * 5 + 1
        For intOption As Integer = 0 To bytOptions.Length - 1
            w.Write(New Byte() {CByte(intOption), CByte(intOffset >> 8), CByte(intOffset And &HFF), 0, _
                CByte(bytOptions(intOption).Length)})
            intOffset += bytOptions(intOption).Length
        Next
        w.Write(CByte(&HFF))
        For Each bytOption As Byte() In bytOptions
            w.Write(bytOption)
        Next
    End Sub

    ' ENVCHANGE database, collation and packet size, LOGINACK for TDS 7.4, then DONE.
    Private Sub WriteLogin(ByVal w As BinaryWriter)
        WriteToken(w, &HE3, Sub(t)
                                t.Write(CByte(1))
                                WriteBVarchar(t, "Cars")
                                WriteBVarchar(t, "master")
                            End Sub)
        WriteToken(w, &HE3, Sub(t)
                                t.Write(New Byte() {7, 5})
                                t.Write(bytCollation)
                                t.Write(CByte(0))
                            End Sub)
        WriteToken(w, &HE3, Sub(t)
                                t.Write(CByte(4))
                                WriteBVarchar(t, "4096")
                                WriteBVarchar(t, "4096")
                            End Sub)
        WriteToken(w, &HAD, Sub(t)
                                t.Write(New Byte() {1, &H74, 0, 0, 4})
                                WriteBVarchar(t, "SQL Server stand-in")
                                t.Write(New Byte() {15, 0, 7, 208})
                            End Sub)
        WriteDone(w, &HFD, 0, 0, 0)
    End Sub

    ' An RPC of sp_executesql: ALL_HEADERS, 0xFFFF and the procedure's number, option flags, then
    ' @stmt, @params and the command's own parameters.
    Private Sub RunProcedure(ByVal w As BinaryWriter, ByVal bytRequest() As Byte)
        Dim r As New BinaryReader(New MemoryStream(bytRequest))
        r.ReadBytes(r.ReadInt32() - 4)
        r.ReadBytes(6)
        Dim strSql As String = Nothing
        Dim parameters As New List(Of SqliteParameter)
        Do While r.BaseStream.Position < r.BaseStream.Length
            Dim strName As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            Dim objValue As Object = ReadValue(r)
            If strSql Is Nothing Then
                strSql = CStr(objValue)
            ElseIf strName <> "@params" Then
                parameters.Add(New SqliteParameter(strName, objValue))
            End If
        Loop
        Dim blnError As Boolean = RunStatements(w, strSql, parameters, &HFF)
        w.Write(CByte(&H79))
        w.Write(0)
        WriteDone(w, &HFE, If(blnError, &H2, &H0), 0, 0)
    End Sub

    Private Function ReadValue(ByVal r As BinaryReader) As Object
        Dim bytType As Byte = r.ReadByte()
        Select Case bytType
            Case &HE7, &HA7
                ' NVARCHAR, BIGVARCHAR: max length, collation, length (0xFFFF for NULL), data.
                r.ReadBytes(7)
                Dim intLength As Integer = r.ReadUInt16()
                If intLength = &HFFFF Then Return DBNull.Value
                Return If(bytType = &HE7, Encoding.Unicode, encVarchar).GetString(r.ReadBytes(intLength))
            Case &H6F
                ' DATETIMN: days since 1900-01-01 and 1/300 s since midnight, or length 0 for NULL.
                r.ReadByte()
                If r.ReadByte() = 0 Then Return DBNull.Value
                Dim datValue As Date = datBase.AddDays(r.ReadInt32()).AddTicks(r.ReadUInt32() * 100000L \ 3)
                Return datValue.ToString(If(datValue.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", _
                    "yyyy-MM-dd HH:mm:ss.fff"), CultureInfo.InvariantCulture)
            Case Else
                Throw New NotSupportedException("The stand-in takes no parameters of type " & bytType)
        End Select
    End Function

    ' Runs each statement of the text on SQLite. A result set is sent as COLMETADATA and ROWs, and
    ' each statement ends in a DONE (or DONEINPROC) that counts the rows, marked with the kind of
    ' statement. A failing statement ends the run with an ERROR token; returns whether one did.
    Private Function RunStatements(ByVal w As BinaryWriter, ByVal strSql As String, _
        ByVal parameters As List(Of SqliteParameter), ByVal bytDone As Byte) As Boolean
        SyncLock dbCars
            For Each strStatement As String In SplitStatements(strSql)
                Try
                    Using cmd As New SqliteCommand(strStatement, dbCars)
                        For Each prm As SqliteParameter In parameters
                            If strStatement.IndexOf(prm.ParameterName, StringComparison.OrdinalIgnoreCase) >= 0 Then
                                cmd.Parameters.Add(prm)
                            End If
                        Next
                        Using reader As SqliteDataReader = cmd.ExecuteReader()
                            If reader.FieldCount > 0 Then
                                WriteDone(w, bytDone, &H11, &HC1, WriteResults(w, reader))
                            Else
                                Dim intKind As Integer = StatementKind(strStatement)
                                WriteDone(w, bytDone, If(intKind = 0, &H1, &H11), intKind, _
                                    Math.Max(reader.RecordsAffected, 0))
                            End If
                        End Using
                    End Using
                Catch ex As Exception
                    WriteToken(w, &HAA, Sub(t)
                                            t.Write(50000)
                                            t.Write(New Byte() {1, 16})
                                            t.Write(CUShort(ex.Message.Length))
                                            t.Write(Encoding.Unicode.GetBytes(ex.Message))
                                            WriteBVarchar(t, "SQL Server stand-in")
                                            WriteBVarchar(t, "")
                                            t.Write(1)
                                        End Sub)
                    Return True
                End Try
            Next
        End SyncLock
        Return False
    End Function

    ' Splits a batch at the semicolons outside quoted strings.
    Private Function SplitStatements(ByVal strSql As String) As List(Of String)
        Dim statements As New List(Of String)
        Dim intStart As Integer = 0
        Dim blnQuoted As Boolean = False
        For intChar As Integer = 0 To strSql.Length
            If intChar = strSql.Length OrElse (strSql(intChar) = ";"c And Not blnQuoted) Then
                Dim strStatement As String = strSql.Substring(intStart, intChar - intStart).Trim()
                If strStatement <> "" Then statements.Add(strStatement)
                intStart = intChar + 1
            ElseIf strSql(intChar) = "'"c Then
                blnQuoted = Not blnQuoted
            End If
        Next
        Return statements
    End Function

    Private Function StatementKind(ByVal strStatement As String) As Integer
        Select Case strStatement.Split(New Char() {" "c, "("c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab})(0).ToUpperInvariant()
            Case "INSERT" : Return &HC3
            Case "DELETE" : Return &HC4
            Case "UPDATE" : Return &HC5
            Case Else : Return 0
        End Select
    End Function

    ' COLMETADATA (datetime columns as DATETIMN, all else as NVARCHAR), then a ROW for each row;
    ' returns the number of rows.
    Private Function WriteResults(ByVal w As BinaryWriter, ByVal reader As SqliteDataReader) As Long
        Dim blnDate(reader.FieldCount - 1) As Boolean
        w.Write(CByte(&H81))
        w.Write(CUShort(reader.FieldCount))
        For intColumn As Integer = 0 To reader.FieldCount - 1
            blnDate(intColumn) = reader.GetFieldType(intColumn) Is GetType(Date)
            w.Write(0)
            w.Write(CUShort(1))
            If blnDate(intColumn) Then
                w.Write(New Byte() {&H6F, 8})
            Else
                w.Write(CByte(&HE7))
                w.Write(CUShort(8000))
                w.Write(bytCollation)
            End If
            WriteBVarchar(w, reader.GetName(intColumn))
        Next
        Dim lngRows As Long = 0
        Do While reader.Read()
            w.Write(CByte(&HD1))
            For intColumn As Integer = 0 To reader.FieldCount - 1
                Dim blnNull As Boolean = reader.IsDBNull(intColumn)
                If blnDate(intColumn) Then
                    w.Write(CByte(If(blnNull, 0, 8)))
                    If Not blnNull Then
                        Dim datValue As Date = reader.GetDateTime(intColumn)
                        w.Write(CInt((datValue.Date - datBase).TotalDays))
                        w.Write(CUInt(Math.Round(datValue.TimeOfDay.TotalMilliseconds * 0.3)))
                    End If
                ElseIf blnNull Then
                    w.Write(CUShort(&HFFFF))
                Else
                    Dim bytValue() As Byte = Encoding.Unicode.GetBytes(Convert.ToString(reader.GetValue(intColumn), _
                        CultureInfo.InvariantCulture))
                    w.Write(CUShort(bytValue.Length))
                    w.Write(bytValue)
                End If
            Next
            lngRows += 1
        Loop
        Return lngRows
    End Function

    ' A token with a 2-byte length before its data.
    Private Sub WriteToken(ByVal w As BinaryWriter, ByVal bytToken As Byte, ByVal writeData As Action(Of BinaryWriter))
        Dim msData As New MemoryStream
        writeData(New BinaryWriter(msData))
        w.Write(bytToken)
        w.Write(CUShort(msData.Length))
        w.Write(msData.ToArray())
    End Sub

    ' DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF): status (0x01 more, 0x02 error, 0x10 count),
    ' the kind of statement, the row count.
    Private Sub WriteDone(ByVal w As BinaryWriter, ByVal bytToken As Byte, ByVal intStatus As Integer, _
        ByVal intKind As Integer, ByVal lngCount As Long)
        w.Write(bytToken)
        w.Write(CUShort(intStatus))
        w.Write(CUShort(intKind))
        w.Write(lngCount)
    End Sub

    Private Sub WriteBVarchar(ByVal w As BinaryWriter, ByVal strValue As String)
        w.Write(CByte(strValue.Length))
        w.Write(Encoding.Unicode.GetBytes(strValue))
    End Sub
End Module
