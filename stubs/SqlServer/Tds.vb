' Stand-in for Microsoft SQL Server: the TDS 7.4 wire protocol (packets, login, tokens, data types).

Public Class ColInfo
    Public Name As String = ""
    Public Kind As String           ' INT SMALLINT TINYINT BIGINT BIT DECIMAL FLOAT REAL DATETIME DATE NVARCHAR VARBINARY GUID
    Public Len As Integer = -2      ' characters / bytes, -2 = max
    Public Prec As Integer = 38
    Public Scale As Integer = 0
    Public Nullable As Boolean = True
    Public IsIdentity As Boolean
    Public IsKey As Boolean
    Public TableNum As Integer
    Public BaseName As String

    Public Shared Function FromType(ByVal ty As SqlType) As ColInfo
        Dim c As New ColInfo
        Select Case ty.Name
            Case "INT" : c.Kind = "INT"
            Case "SMALLINT" : c.Kind = "SMALLINT"
            Case "TINYINT" : c.Kind = "TINYINT"
            Case "BIGINT" : c.Kind = "BIGINT"
            Case "BIT" : c.Kind = "BIT"
            Case "DECIMAL", "NUMERIC" : c.Kind = "DECIMAL" : c.Prec = ty.Prec : c.Scale = Math.Max(ty.Scale, 0)
            ' MONEY and SMALLMONEY go out in result metadata as DECIMAL(19,4) and DECIMAL(10,4).
            ' SQL Server sends money columns with the MONEYN type, so a client of this stub sees a
            ' decimal column where the real server would report money.
            Case "MONEY" : c.Kind = "DECIMAL" : c.Prec = 19 : c.Scale = 4
            Case "SMALLMONEY" : c.Kind = "DECIMAL" : c.Prec = 10 : c.Scale = 4
            Case "FLOAT" : c.Kind = "FLOAT"
            Case "REAL" : c.Kind = "REAL"
            ' SMALLDATETIME, DATETIME2 and DATETIMEOFFSET are all sent as the 8-byte DATETIME
            ' type, which rounds to 1/300 of a second. SQL Server sends DATETIME2 and
            ' DATETIMEOFFSET with their own TDS types, which keep their fractional-second
            ' precision and, for DATETIMEOFFSET, the offset.
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATETIMEOFFSET" : c.Kind = "DATETIME"
            Case "DATE" : c.Kind = "DATE"
            Case "BINARY", "VARBINARY", "IMAGE", "TIMESTAMP", "ROWVERSION" : c.Kind = "VARBINARY" : c.Len = If(ty.Len > 0 AndAlso ty.Len <= 8000, ty.Len, -2)
            Case "UNIQUEIDENTIFIER" : c.Kind = "GUID"
            ' Every type not listed above, including VARCHAR, CHAR and TIME, is described to the
            ' client as NVARCHAR. SQL Server sends VARCHAR and CHAR as single-byte types with
            ' their collation, and TIME as its own time type.
            Case Else
                c.Kind = "NVARCHAR"
                c.Len = If(ty.Len > 0 AndAlso ty.Len <= 4000, ty.Len, -2)
        End Select
        Return c
    End Function
End Class

' builds the tokens of one response; sent as packets when the request is done
Public Class TdsWriter
    Public Buf As New MemoryStream
    Private lastDone As Long = -1

    Public Sub U8(ByVal v As Integer)
        Buf.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(ByVal v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub U32(ByVal v As Long)
        U16(CInt(v And &HFFFF)) : U16(CInt((v >> 16) And &HFFFF))
    End Sub
    Public Sub U64(ByVal v As Long)
        U32(v And &HFFFFFFFFL) : U32((v >> 32) And &HFFFFFFFFL)
    End Sub
    Public Sub Bytes(ByVal b() As Byte)
        Buf.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(ByVal s As String)
        If s Is Nothing Then s = ""
        If s.Length > 255 Then s = s.Substring(0, 255)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub USVarChar(ByVal s As String)
        If s Is Nothing Then s = ""
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ' a token with a 2-byte length filled in afterwards
    Private Function BeginLen(ByVal token As Integer) As Long
        U8(token)
        Dim pos As Long = Buf.Position
        U16(0)
        Return pos
    End Function
    Private Sub EndLen(ByVal pos As Long)
        Dim cur As Long = Buf.Position
        Dim len As Integer = CInt(cur - pos - 2)
        Buf.Position = pos
        U16(len)
        Buf.Position = cur
    End Sub

    Public Sub EnvChange(ByVal type As Integer, ByVal newVal As String, ByVal oldVal As String)
        Dim p As Long = BeginLen(&HE3)
        U8(type) : BVarChar(newVal) : BVarChar(oldVal)
        EndLen(p)
    End Sub

    Public Sub EnvChangeBytes(ByVal type As Integer, ByVal newVal() As Byte, ByVal oldVal() As Byte)
        Dim p As Long = BeginLen(&HE3)
        U8(type)
        U8(newVal.Length) : Bytes(newVal)
        U8(oldVal.Length) : Bytes(oldVal)
        EndLen(p)
    End Sub

    Public Sub Message(ByVal isError As Boolean, ByVal number As Integer, ByVal state As Integer, ByVal severity As Integer, ByVal text As String, ByVal proc As String, ByVal line As Integer)
        Dim p As Long = BeginLen(If(isError, &HAA, &HAB))
        U32(number) : U8(state) : U8(severity)
        USVarChar(text) : BVarChar(ServerName) : BVarChar(proc) : U32(line)
        EndLen(p)
    End Sub

    ''' <summary>
    ''' Every error and info message names the server as this one fixed shared value. SQL Server
    ''' puts its own server name in that field.
    ''' </summary>
    Public Shared ServerName As String = "localhost"

    Public Sub LoginAck()
        Dim p As Long = BeginLen(&HAD)
        U8(1)
        Bytes(New Byte() {&H74, 0, 0, 4})
        BVarChar("SQL Server stand-in")
        Bytes(New Byte() {11, 0, &HC, &H38})
        EndLen(p)
    End Sub

    Public Sub Done(ByVal token As Integer, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        lastDone = Buf.Position
        U8(token) : U16(status) : U16(curCmd) : U64(count)
    End Sub

    ' the last DONE of a batch carries no DONE_MORE (a final DONE is added when the batch sent none)
    Public Sub FinishBatch()
        If lastDone >= 0 AndAlso lastDone = Buf.Length - 13 Then
            Buf.Position = lastDone + 1
            Dim lo As Integer = Buf.ReadByte()
            Buf.Position = lastDone + 1
            U8(lo And Not 1)
            Buf.Position = Buf.Length
        Else
            Done(&HFD, 0, 0, 0)
        End If
    End Sub

    Public Sub ReturnStatus(ByVal v As Integer)
        U8(&H79) : U32(v)
    End Sub

    Public Sub ReturnValue(ByVal ordinal As Integer, ByVal name As String, ByVal c As ColInfo, ByVal v As Object)
        U8(&HAC) : U16(ordinal) : BVarChar(name) : U8(1)
        U32(0) : U16(1)
        TypeInfo(c)
        Value(c, v)
    End Sub

    Public Shared ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34}

    Public Sub TypeInfo(ByVal c As ColInfo)
        Select Case c.Kind
            Case "INT" : U8(&H26) : U8(4)
            Case "SMALLINT" : U8(&H26) : U8(2)
            Case "TINYINT" : U8(&H26) : U8(1)
            Case "BIGINT" : U8(&H26) : U8(8)
            Case "BIT" : U8(&H68) : U8(1)
            Case "DECIMAL" : U8(&H6A) : U8(DecBytes(c.Prec) + 1) : U8(c.Prec) : U8(c.Scale)
            Case "FLOAT" : U8(&H6D) : U8(8)
            Case "REAL" : U8(&H6D) : U8(4)
            Case "DATETIME" : U8(&H6F) : U8(8)
            Case "DATE" : U8(&H28)
            Case "GUID" : U8(&H24) : U8(16)
            Case "VARBINARY" : U8(&HA5) : U16(If(c.Len < 0, &HFFFF, c.Len))
            ' All text columns carry this single fixed collation. SQL Server sends each column's
            ' own collation.
            Case Else : U8(&HE7) : U16(If(c.Len < 0, &HFFFF, c.Len * 2)) : Bytes(Collation)
        End Select
    End Sub

    Private Shared Function DecBytes(ByVal prec As Integer) As Integer
        If prec <= 9 Then Return 4
        If prec <= 19 Then Return 8
        If prec <= 28 Then Return 12
        Return 16
    End Function

    Public Sub ColMetadata(ByVal cols As List(Of ColInfo))
        U8(&H81) : U16(cols.Count)
        For Each c In cols
            U32(0)
            Dim flags As Integer = If(c.Nullable, 1, 0) Or If(c.IsIdentity, &H10, 0) Or If(c.IsKey, &H4000, 0) Or If(c.TableNum > 0, &H8, 0)
            U16(flags)
            TypeInfo(c)
            BVarChar(c.Name)
        Next
    End Sub

    Public Sub TabName(ByVal tables As List(Of String))
        Dim p As Long = BeginLen(&HA4)
        For Each t In tables
            U8(1) : USVarChar(t)
        Next
        EndLen(p)
    End Sub

    Public Sub ColInfoToken(ByVal cols As List(Of ColInfo))
        Dim p As Long = BeginLen(&HA5)
        For k As Integer = 0 To cols.Count - 1
            Dim c As ColInfo = cols(k)
            U8(k + 1) : U8(c.TableNum)
            Dim st As Integer = If(c.TableNum = 0, 4, 0) Or If(c.IsKey, 8, 0)
            Dim diff As Boolean = c.TableNum > 0 AndAlso c.BaseName IsNot Nothing AndAlso c.BaseName <> c.Name
            If diff Then st = st Or &H20
            U8(st)
            If diff Then BVarChar(c.BaseName)
        Next
        EndLen(p)
    End Sub

    ' ROW, or NBCROW (a null bitmap, then only the values that are not null) when the row holds nulls
    Public Sub Row(ByVal cols As List(Of ColInfo), ByVal vals() As Object)
        Dim nulls(((cols.Count + 7) \ 8) - 1) As Byte
        Dim anyNull As Boolean = False
        For k As Integer = 0 To cols.Count - 1
            If vals(k) Is Nothing OrElse TypeOf vals(k) Is DBNull Then
                nulls(k \ 8) = CByte(nulls(k \ 8) Or (1 << (k Mod 8)))
                anyNull = True
            End If
        Next
        U8(If(anyNull, &HD2, &HD1))
        If anyNull Then Bytes(nulls)
        For k As Integer = 0 To cols.Count - 1
            If anyNull AndAlso (vals(k) Is Nothing OrElse TypeOf vals(k) Is DBNull) Then Continue For
            Value(cols(k), vals(k))
        Next
    End Sub

    Public Sub Value(ByVal c As ColInfo, ByVal v As Object)
        Dim isNull As Boolean = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.Kind
            Case "INT", "SMALLINT", "TINYINT", "BIGINT"
                If isNull Then U8(0) : Return
                Dim n As Long = ToLong(v)
                Select Case c.Kind
                    Case "INT" : U8(4) : U32(n)
                    Case "SMALLINT" : U8(2) : U16(CInt(n))
                    Case "TINYINT" : U8(1) : U8(CInt(n))
                    Case Else : U8(8) : U64(n)
                End Select
            Case "BIT"
                If isNull Then U8(0) : Return
                U8(1) : U8(If(ToBool(v), 1, 0))
            Case "DECIMAL"
                If isNull Then U8(0) : Return
                Dim d As Decimal = Convert.ToDecimal(v, CultureInfo.InvariantCulture)
                Dim bi As BigInteger = DecToScaled(d, c.Scale)
                Dim nb As Integer = DecBytes(c.Prec)
                U8(nb + 1)
                U8(If(bi.Sign < 0, 0, 1))
                Dim mag() As Byte = BigInteger.Abs(bi).ToByteArray()
                For k As Integer = 0 To nb - 1
                    U8(If(k < mag.Length, mag(k), 0))
                Next
            Case "FLOAT", "REAL"
                If isNull Then U8(0) : Return
                If c.Kind = "REAL" Then
                    U8(4) : Bytes(BitConverter.GetBytes(CSng(v)))
                Else
                    U8(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
                End If
            Case "DATETIME"
                If isNull Then U8(0) : Return
                Dim dt As DateTime = CDate(v)
                Dim days As Integer = (dt.Date - New DateTime(1900, 1, 1)).Days
                Dim ticks As Long = CLng(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                If ticks >= 25920000 Then ticks = 25919999
                U8(8) : U32(days) : U32(ticks)
            Case "DATE"
                If isNull Then U8(0) : Return
                Dim days As Integer = (CDate(v).Date - DateTime.MinValue).Days
                U8(3) : U8(days) : U8(days >> 8) : U8(days >> 16)
            Case "GUID"
                If isNull Then U8(0) : Return
                U8(16) : Bytes(If(TypeOf v Is Guid, CType(v, Guid), Guid.Parse(v.ToString())).ToByteArray())
            Case "VARBINARY"
                Dim b() As Byte = If(isNull, Nothing, If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.UTF8.GetBytes(v.ToString())))
                If c.Len < 0 Then
                    Plp(b)
                ElseIf b Is Nothing Then
                    U16(&HFFFF)
                Else
                    U16(b.Length) : Bytes(b)
                End If
            Case Else
                Dim b() As Byte = If(isNull, Nothing, Encoding.Unicode.GetBytes(ToText(v)))
                If c.Len < 0 Then
                    Plp(b)
                ElseIf b Is Nothing Then
                    U16(&HFFFF)
                Else
                    U16(b.Length) : Bytes(b)
                End If
        End Select
    End Sub

    Private Sub Plp(ByVal b() As Byte)
        If b Is Nothing Then
            U64(-1L)
            Return
        End If
        U64(b.Length)
        If b.Length > 0 Then
            U32(b.Length) : Bytes(b)
        End If
        U32(0)
    End Sub

    Public Shared Function ToLong(ByVal v As Object) As Long
        If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
        If TypeOf v Is String Then Return CLng(Decimal.Parse(CStr(v).Trim(), CultureInfo.InvariantCulture))
        Return CLng(Math.Truncate(Convert.ToDecimal(v)))
    End Function

    Public Shared Function ToBool(ByVal v As Object) As Boolean
        If TypeOf v Is Boolean Then Return CBool(v)
        If TypeOf v Is String Then
            Dim s As String = CStr(v).Trim().ToLowerInvariant()
            If s = "true" Then Return True
            If s = "false" Then Return False
            Return CDec(s) <> 0
        End If
        Return Convert.ToDecimal(v) <> 0
    End Function

    Public Shared Function ToText(ByVal v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        If TypeOf v Is DateTime Then Return FormatDate(CDate(v))
        If TypeOf v Is Decimal Then Return CDec(v).ToString(CultureInfo.InvariantCulture)
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
        If TypeOf v Is Single Then Return CSng(v).ToString("R", CultureInfo.InvariantCulture)
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ' SQL Server's default datetime to text: 'Mar 15 2011 10:05PM'
    Public Shared Function FormatDate(ByVal d As DateTime) As String
        Dim ci As CultureInfo = CultureInfo.InvariantCulture
        Dim h As Integer = d.Hour Mod 12
        If h = 0 Then h = 12
        Return d.ToString("MMM", ci) & " " & d.Day.ToString().PadLeft(2) & " " & d.Year & " " & h.ToString().PadLeft(2) & ":" & d.ToString("mm", ci) & If(d.Hour < 12, "AM", "PM")
    End Function

    Public Shared Function DecToScaled(ByVal d As Decimal, ByVal scale As Integer) As BigInteger
        Dim bits() As Integer = Decimal.GetBits(d)
        Dim mag As New BigInteger(CUInt(bits(2)))
        mag = (mag << 32) + New BigInteger(CUInt(bits(1)))
        mag = (mag << 32) + New BigInteger(CUInt(bits(0)))
        Dim sc As Integer = (bits(3) >> 16) And &HFF
        If sc < scale Then
            mag *= BigInteger.Pow(10, scale - sc)
        ElseIf sc > scale Then
            Dim div As BigInteger = BigInteger.Pow(10, sc - scale)
            Dim rmd As BigInteger
            Dim q As BigInteger = BigInteger.DivRem(mag, div, rmd)
            If rmd * 2 >= div Then q += 1
            mag = q
        End If
        If bits(3) < 0 Then mag = -mag
        Return mag
    End Function

    Public Shared Function DecScale(ByVal d As Decimal) As Integer
        Return (Decimal.GetBits(d)(3) >> 16) And &HFF
    End Function
End Class

' reads the values of an RPC request
Public Class TdsReader
    Private b() As Byte
    Public Pos As Integer

    Public Sub New(ByVal data() As Byte, ByVal start As Integer)
        b = data : Pos = start
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= b.Length
        End Get
    End Property
    Public Function U8() As Integer
        Pos += 1
        Return b(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return b(Pos - 2) Or (CInt(b(Pos - 1)) << 8)
    End Function
    Public Function U32() As Long
        Pos += 4
        Return CLng(BitConverter.ToUInt32(b, Pos - 4))
    End Function
    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(b, Pos - 8)
    End Function
    Public Function Take(ByVal n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Public Function UStr(ByVal chars As Integer) As String
        Return Encoding.Unicode.GetString(Take(chars * 2))
    End Function

    ' TYPE_INFO then value; returns the value and a T-SQL type for it
    Public Function ReadTypedValue(ByRef ty As SqlType) As Object
        Dim tt As Integer = U8()
        ty = New SqlType
        Select Case tt
            Case &H30 : ty.Name = "TINYINT" : Return CByte(U8())
            Case &H32 : ty.Name = "BIT" : Return U8() <> 0
            Case &H34 : ty.Name = "SMALLINT" : Return CShort(U16() - If(b(Pos - 1) >= 128, 65536, 0))
            Case &H38 : ty.Name = "INT" : Return CInt(U32() - If(b(Pos - 1) >= 128, 4294967296L, 0))
            Case &H7F : ty.Name = "BIGINT" : Return I64()
            Case &H3E : ty.Name = "FLOAT" : Pos += 8 : Return BitConverter.ToDouble(b, Pos - 8)
            Case &H3B : ty.Name = "REAL" : Pos += 4 : Return CDbl(BitConverter.ToSingle(b, Pos - 4))
            Case &H3D : ty.Name = "DATETIME" : Return ReadDateTime(8)
            Case &H1F : ty.Name = "INT" : Return DBNull.Value
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24
                Dim maxLen As Integer = U8()
                Dim len As Integer = U8()
                Select Case tt
                    Case &H26
                        ty.Name = Select1(maxLen, "TINYINT", "SMALLINT", "INT", "BIGINT")
                        If len = 0 Then Return DBNull.Value
                        Dim raw() As Byte = Take(len)
                        Select Case len
                            Case 1 : Return raw(0)
                            Case 2 : Return BitConverter.ToInt16(raw, 0)
                            Case 4 : Return BitConverter.ToInt32(raw, 0)
                            Case Else : Return BitConverter.ToInt64(raw, 0)
                        End Select
                    Case &H68
                        ty.Name = "BIT"
                        If len = 0 Then Return DBNull.Value
                        Return Take(len)(0) <> 0
                    Case &H6D
                        ty.Name = If(maxLen = 4, "REAL", "FLOAT")
                        If len = 0 Then Return DBNull.Value
                        Dim raw() As Byte = Take(len)
                        Return If(len = 4, CDbl(BitConverter.ToSingle(raw, 0)), BitConverter.ToDouble(raw, 0))
                    Case &H6F
                        ty.Name = "DATETIME"
                        If len = 0 Then Return DBNull.Value
                        Return ReadDateTime(len)
                    Case &H6E
                        ty.Name = "MONEY"
                        If len = 0 Then Return DBNull.Value
                        If len = 4 Then Return CDec(BitConverter.ToInt32(Take(4), 0)) / 10000D
                        Dim hi As Long = BitConverter.ToInt32(Take(4), 0)
                        Dim lo As Long = BitConverter.ToUInt32(Take(4), 0)
                        Return CDec((hi << 32) Or lo) / 10000D
                    Case Else
                        ty.Name = "UNIQUEIDENTIFIER"
                        If len = 0 Then Return DBNull.Value
                        Return New Guid(Take(16))
                End Select
            Case &H6A, &H6C, &H37, &H3F
                U8()
                ty.Name = "DECIMAL" : ty.Prec = U8() : ty.Scale = U8()
                Dim len As Integer = U8()
                If len = 0 Then Return DBNull.Value
                Dim sign As Integer = U8()
                Dim mag() As Byte = Take(len - 1)
                Dim ext(mag.Length) As Byte
                Array.Copy(mag, ext, mag.Length)
                Dim bi As New BigInteger(ext)
                If sign = 0 Then bi = -bi
                Dim d As Decimal = CDec(bi)
                For k As Integer = 1 To ty.Scale
                    d /= 10D
                Next
                Return d
            Case &H28
                ty.Name = "DATE"
                Dim len As Integer = U8()
                If len = 0 Then Return DBNull.Value
                Dim raw() As Byte = Take(3)
                Return DateTime.MinValue.AddDays(raw(0) Or (CInt(raw(1)) << 8) Or (CInt(raw(2)) << 16))
            Case &H29, &H2A, &H2B
                Dim scale As Integer = U8()
                Dim len As Integer = U8()
                ty.Name = If(tt = &H29, "TIME", "DATETIME")
                If len = 0 Then Return DBNull.Value
                Dim raw() As Byte = Take(len)
                Dim tlen As Integer = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim t As Long = 0
                For k As Integer = tlen - 1 To 0 Step -1
                    t = (t << 8) Or raw(k)
                Next
                For k As Integer = scale To 6
                    t *= 10
                Next
                Dim ts As TimeSpan = TimeSpan.FromTicks(t)
                If tt = &H29 Then Return ts
                ' For type 0x2B the two offset bytes that follow the date are read into raw but
                ' never used. The returned DateTime therefore holds the stored UTC date and time
                ' with no offset, while SQL Server keeps the offset as part of the datetimeoffset
                ' value.
                Dim days As Integer = raw(tlen) Or (CInt(raw(tlen + 1)) << 8) Or (CInt(raw(tlen + 2)) << 16)
                Return DateTime.MinValue.AddDays(days).Add(ts)
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD, &H27, &H2F, &H25, &H2D
                Dim isChar As Boolean = tt <> &HA5 AndAlso tt <> &HAD AndAlso tt <> &H25 AndAlso tt <> &H2D
                Dim isUni As Boolean = tt = &HE7 OrElse tt = &HEF
                Dim maxLen As Integer = If(tt = &H27 OrElse tt = &H2F OrElse tt = &H25 OrElse tt = &H2D, U8(), U16())
                ' The five collation bytes of a non-Unicode text parameter are skipped unread.
                ' Such text is then decoded as Latin-1 below, whatever collation the client sent,
                ' whereas SQL Server decodes it with the code page of that collation.
                If isChar AndAlso tt <> &H27 AndAlso tt <> &H2F Then Pos += 5
                ty.Name = If(isChar, If(isUni, "NVARCHAR", "VARCHAR"), "VARBINARY")
                ty.Len = If(maxLen = &HFFFF, -2, If(isUni, maxLen \ 2, maxLen))
                Dim raw() As Byte
                If maxLen = &HFFFF Then
                    raw = ReadPlp()
                Else
                    Dim byteLen As Boolean = tt = &H27 OrElse tt = &H2F OrElse tt = &H25 OrElse tt = &H2D
                    Dim len As Integer = If(byteLen, U8(), U16())
                    If len = If(byteLen, &HFF, &HFFFF) Then
                        raw = Nothing
                    Else
                        raw = Take(len)
                    End If
                End If
                If raw Is Nothing Then Return DBNull.Value
                If Not isChar Then Return raw
                Return If(isUni, Encoding.Unicode.GetString(raw), Encoding.Latin1.GetString(raw))
            Case &H23, &H63, &H22
                Dim maxLen As Long = U32()
                If tt <> &H22 Then Pos += 5
                ty.Name = If(tt = &H23, "TEXT", If(tt = &H63, "NTEXT", "IMAGE"))
                Dim len As Long = U32()
                If len = &HFFFFFFFFL Then Return DBNull.Value
                Dim raw() As Byte = Take(CInt(len))
                If tt = &H22 Then Return raw
                Return If(tt = &H63, Encoding.Unicode.GetString(raw), Encoding.Latin1.GetString(raw))
            Case &HF1
                Dim schemaPresent As Integer = U8()
                If schemaPresent <> 0 Then
                    Pos += U8() * 2 : Pos += U8() * 2 : Pos += U16() * 2
                End If
                ty.Name = "XML"
                Dim raw() As Byte = ReadPlp()
                If raw Is Nothing Then Return DBNull.Value
                Return Encoding.Unicode.GetString(raw)
        End Select
        ' Any type code not handled above ends the request with this error, including sql_variant,
        ' user-defined types and table-valued parameters. SQL Server accepts those parameter
        ' types.
        Throw New TsqlError(8009, "The incoming RPC request has a parameter of a type this server does not read (0x" & tt.ToString("X2") & ").")
    End Function

    Private Shared Function Select1(ByVal len As Integer, ByVal a As String, ByVal b2 As String, ByVal c As String, ByVal d As String) As String
        Return If(len = 1, a, If(len = 2, b2, If(len = 4, c, d)))
    End Function

    Private Function ReadDateTime(ByVal len As Integer) As DateTime
        If len = 4 Then
            Dim days As Integer = U16()
            Dim mins As Integer = U16()
            Return New DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins)
        End If
        Dim d As Integer = CInt(U32() - If(b(Pos - 1) >= 128, 4294967296L, 0))
        Dim t As Long = U32()
        Return New DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(t * 10.0 / 3.0))
    End Function

    Private Function ReadPlp() As Byte()
        Dim total As Long = I64()
        If total = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n As Integer = CInt(U32())
            If n = 0 Then Exit Do
            ms.Write(b, Pos, n)
            Pos += n
        Loop
        Return ms.ToArray()
    End Function
End Class
