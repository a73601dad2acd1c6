' Stand-in for the GPIB-32 driver's calls (GPIB32Funcs). They act on the controllers and
' instruments of Hardware.vb; board n is the attached card whose serial GPIB.INI slot n holds.

''' <summary>
''' After each call ibsta holds the status bits, iberr the error code when ERR is set, and ibcnt
''' and ibcntl the count of bytes or addresses.
''' </summary>
Public Module GPIB32Funcs
    Public ibsta As Integer
    Public iberr As Integer
    Public ibcnt As Integer
    Public ibcntl As Integer

    Private Const ERR As Integer = &H8000
    Private Const TIMO As Integer = &H4000
    Private Const [END] As Integer = &H2000
    Private Const SRQI As Integer = &H1000
    Private Const CMPL As Integer = &H100
    Private Const CIC As Integer = &H20
    Private Const EDVR As Integer = 0
    Private Const ENOL As Integer = 2
    Private Const EARG As Integer = 4
    Private Const EABO As Integer = 6
    Private Const ENEB As Integer = 7
    Private Const ETAB As Integer = 20

    Private Sub Finish(ByVal status As Integer, Optional ByVal code As Integer = 0, Optional ByVal count As Integer = 0)
        ibsta = status
        iberr = code
        ibcnt = count
        ibcntl = count
    End Sub

    ''' <summary>A good board call: CMPL and CIC, with SRQI while a device holds SRQ.</summary>
    Private Function BoardOk(ByVal b As Ud) As Integer
        Return CMPL Or CIC Or If(b.Card.Devices.Exists(Function(d) d.Rqs), SRQI, 0)
    End Function

    ''' <summary>The board or device of a call, or Nothing after failing the call.</summary>
    Private Function UdOf(ByVal ud As Integer, ByVal code As Integer) As Ud
        Dim u As Ud = Hardware.Lookup(ud)
        If u Is Nothing Then Finish(ERR, code)
        Return u
    End Function

    ''' <summary>Board n (0-15), or Nothing after failing the call with ENEB.</summary>
    Private Function BoardOf(ByVal n As Integer) As Ud
        Return UdOf(If(n >= 0 AndAlso n <= 15, n, -1), ENEB)
    End Function

    ''' <summary>
    ''' The instrument at a packed address on the board, or Nothing after failing the call: ENEB
    ''' without the board, else missing (ENOL for a listener, EABO with TIMO for a talker).
    ''' </summary>
    Private Function InstrumentAt(ByVal board As Integer, ByVal addr As Integer, ByVal missing As Integer, ByRef b As Ud) As Instrument
        b = BoardOf(board)
        If b Is Nothing Then Return Nothing
        Dim d As Instrument = b.Card.Find(addr)
        If d Is Nothing Then Finish(If(missing = ENOL, ERR Or CIC, ERR Or TIMO Or CIC), missing)
        Return d
    End Function

    Private Function Poll(ByVal d As Instrument) As Integer
        Poll = d.StatusByte()
        d.Rqs = False
    End Function

    Public Sub ibfind(ByVal name As String, ByRef ud As Integer)
        Dim n As Integer
        ud = -1
        If name.StartsWith("GPIB", StringComparison.OrdinalIgnoreCase) AndAlso Integer.TryParse(name.Substring(4), n) AndAlso Hardware.Open(n) IsNot Nothing Then
            ud = n
            Finish(BoardOk(Hardware.Boards(n)))
        Else
            Finish(ERR, ENEB)
        End If
    End Sub

    Public Sub SendIFC(ByVal board As Integer)
        Dim b As Ud = BoardOf(board)
        If b IsNot Nothing Then Finish(BoardOk(b))
    End Sub

    Public Sub ibsre(ByVal ud As Integer, ByVal v As Integer)
        Dim b As Ud = BoardOf(ud)
        If b Is Nothing Then Return
        b.Ren = v <> 0
        Finish(BoardOk(b))
    End Sub

    ''' <summary>Option 1: primary address; 3: timeout code.</summary>
    Public Sub ibask(ByVal ud As Integer, ByVal opt As Integer, ByRef value As Integer)
        Dim u As Ud = UdOf(ud, If(ud <= 15, ENEB, EDVR))
        If u Is Nothing Then Return
        If opt = 1 Then
            value = u.Pad
        ElseIf opt = 3 Then
            value = u.Tmo
        Else
            Finish(ERR, EARG)
            Return
        End If
        Finish(CMPL)
    End Sub

    ''' <summary>Option 1: primary address (0-30); 3: timeout code (0-17).</summary>
    Public Sub ibconfig(ByVal ud As Integer, ByVal opt As Integer, ByVal value As Integer)
        Dim u As Ud = UdOf(ud, If(ud <= 15, ENEB, EDVR))
        If u Is Nothing Then Return
        If opt = 1 AndAlso value >= 0 AndAlso value <= 30 Then
            u.Pad = value
        ElseIf opt = 3 AndAlso value >= 0 AndAlso value <= 17 Then
            u.Tmo = value
        Else
            Finish(ERR, EARG)
            Return
        End If
        Finish(CMPL)
    End Sub

    ''' <summary>
    ''' The GPIB.INI write of AccessFuncs. Callers name it without its module, and this module,
    ''' in the nearer namespace, hides AccessFuncs' members of the same name.
    ''' </summary>
    Public Sub ibconfig(ByVal file As Integer, ByVal slot As Integer, ByVal key As Integer, ByVal value As Integer)
        GpibIni.AccessFuncs.Ibconfig(file, slot, key, value)
    End Sub

    Public Sub ibtmo(ByVal ud As Integer, ByVal v As Integer)
        ibconfig(ud, 3, v)
    End Sub

    Public Sub ibpad(ByVal ud As Integer, ByVal pad As Integer)
        ibconfig(ud, 1, pad)
    End Sub

    ''' <summary>High byte: the lines monitored; low byte: EOI 128, ATN 64, SRQ 32, REN 16 ...</summary>
    Public Sub iblines(ByVal ud As Integer, ByRef lines As Integer)
        Dim b As Ud = BoardOf(ud)
        If b Is Nothing Then Return
        lines = &HFF00 Or If(b.Ren, &H10, 0) Or If(b.Card.Devices.Exists(Function(d) d.Rqs), &H20, 0)
        Finish(BoardOk(b))
    End Sub

    Public Sub TestSRQ(ByVal board As Integer, ByRef result As Short)
        Dim b As Ud = BoardOf(board)
        If b Is Nothing Then Return
        result = If(b.Card.Devices.Exists(Function(d) d.Rqs), 1S, 0S)
        Finish(BoardOk(b))
    End Sub

    ''' <summary>
    ''' A device descriptor for pad and sad (0 for none, else 96-126) on the board; eot and eos
    ''' are taken as given.
    ''' </summary>
    Public Function ibdev(ByVal board As Integer, ByVal pad As Integer, ByVal sad As Integer, ByVal tmo As Integer, ByVal eot As Integer, ByVal eos As Integer, ByRef ud As Integer) As Integer
        ud = -1
        Dim b As Ud = BoardOf(board)
        If b Is Nothing Then Return ud
        If pad < 0 OrElse pad > 30 OrElse (sad <> 0 AndAlso (sad < 96 OrElse sad > 126)) OrElse tmo < 0 OrElse tmo > 17 Then
            Finish(ERR, EARG)
            Return ud
        End If
        Hardware.Devices.Add(New Ud With {.Card = b.Card, .Pad = pad, .Sad = sad, .Tmo = tmo})
        ud = 15 + Hardware.Devices.Count
        Finish(CMPL)
        Return ud
    End Function

    ''' <summary>v = 0 takes a device descriptor offline.</summary>
    Public Sub ibonl(ByVal ud As Integer, ByVal v As Integer)
        If UdOf(ud, EDVR) Is Nothing Then Return
        If ud > 15 AndAlso v = 0 Then Hardware.Devices(ud - 16) = Nothing
        Finish(CMPL)
    End Sub

    ''' <summary>found = 1 when a listener answers at pad and sad (0 for none) on the ud's bus.</summary>
    Public Sub ibln(ByVal ud As Integer, ByVal pad As Integer, ByVal sad As Integer, ByRef found As Short)
        Dim u As Ud = UdOf(ud, EDVR)
        If u Is Nothing Then Return
        found = If(u.Card.Find(sad * 256 + pad) IsNot Nothing, 1S, 0S)
        Finish(CMPL)
    End Sub

    ''' <summary>
    ''' The listeners among the addresses (ended by -1), a primary alone also finding the devices
    ''' at its secondary addresses; at most limit of them, ibcnt = how many.
    ''' </summary>
    Public Sub FindLstn(ByVal board As Integer, ByVal addrlist() As Short, ByVal resultlist() As Short, ByVal limit As Integer)
        Dim b As Ud = BoardOf(board)
        If b Is Nothing Then Return
        Dim count As Integer = 0
        For i As Integer = 0 To addrlist.Length - 1
            If addrlist(i) = -1 Then Exit For
            For Each d As Instrument In b.Card.Devices
                If count < limit AndAlso (d.Listens(addrlist(i)) OrElse (addrlist(i) < 256 AndAlso d.Pad = addrlist(i) AndAlso d.Sad >= 0)) Then
                    resultlist(count) = d.Packed
                    count += 1
                End If
            Next
        Next
        Finish(BoardOk(b), 0, count)
    End Sub

    ''' <summary>eotmode 1 (NLend) adds a linefeed; every send ends its message with EOI.</summary>
    Public Sub Send(ByVal board As Integer, ByVal addr As Integer, ByVal text As String, ByVal eotmode As Integer)
        Dim b As Ud = Nothing
        Dim d As Instrument = InstrumentAt(board, addr, ENOL, b)
        If d Is Nothing Then Return
        If eotmode = 1 Then text = text & vbLf
        d.Write(text)
        Finish(BoardOk(b), 0, text.Length)
    End Sub

    ''' <summary>
    ''' Writes the reply over the front of buffer, up to its length, stopping after the
    ''' termination byte (256 reads to END).
    ''' </summary>
    Public Sub Receive(ByVal board As Integer, ByVal addr As Integer, ByRef buffer As String, ByVal termination As Integer)
        Dim b As Ud = Nothing
        Dim d As Instrument = InstrumentAt(board, addr, EABO, b)
        If d Is Nothing Then Return
        If d.Output = "" Then
            Finish(ERR Or TIMO Or CIC, EABO)
            Return
        End If
        Dim count As Integer = Math.Min(d.Output.Length, buffer.Length)
        If termination >= 0 AndAlso termination <= 255 AndAlso d.Output.IndexOf(ChrW(termination)) >= 0 Then
            count = Math.Min(count, d.Output.IndexOf(ChrW(termination)) + 1)
        End If
        buffer = d.Output.Substring(0, count) & buffer.Substring(count)
        d.Output = d.Output.Substring(count)
        Finish(BoardOk(b) Or If(d.Output = "", [END], 0), 0, count)
    End Sub

    Public Sub DevClear(ByVal board As Integer, ByVal addr As Integer)
        Dim b As Ud = Nothing
        Dim d As Instrument = InstrumentAt(board, addr, ENOL, b)
        If d Is Nothing Then Return
        d.Output = ""
        Finish(BoardOk(b))
    End Sub

    Public Sub Trigger(ByVal board As Integer, ByVal addr As Integer)
        Dim b As Ud = Nothing
        If InstrumentAt(board, addr, ENOL, b) IsNot Nothing Then Finish(BoardOk(b))
    End Sub

    Public Sub ReadStatusByte(ByVal board As Integer, ByVal addr As Integer, ByRef result As Short)
        Dim b As Ud = Nothing
        Dim d As Instrument = InstrumentAt(board, addr, EABO, b)
        If d Is Nothing Then Return
        result = CShort(Poll(d))
        Finish(BoardOk(b))
    End Sub

    ''' <summary>Polls each address of the list (ended by -1); ibcnt = how many answered.</summary>
    Public Sub AllSpoll(ByVal board As Integer, ByVal addrlist() As Short, ByVal resultlist() As Short)
        Dim b As Ud = BoardOf(board)
        If b Is Nothing Then Return
        Dim i As Integer = 0
        Do While addrlist(i) <> -1
            Dim d As Instrument = b.Card.Find(addrlist(i))
            If d Is Nothing Then
                Finish(ERR Or TIMO Or CIC, EABO, i)
                Return
            End If
            resultlist(i) = CShort(Poll(d))
            i += 1
        Loop
        Finish(BoardOk(b), 0, i)
    End Sub

    ''' <summary>
    ''' Polls the list (ended by -1) up to the first device that requests service: result is its
    ''' status byte and ibcnt its index. ETAB when none does.
    ''' </summary>
    Public Sub FindRQS(ByVal board As Integer, ByVal addrlist() As Short, ByRef result As Short)
        Dim b As Ud = BoardOf(board)
        If b Is Nothing Then Return
        Dim i As Integer = 0
        Do While addrlist(i) <> -1
            Dim d As Instrument = b.Card.Find(addrlist(i))
            If d Is Nothing Then
                Finish(ERR Or TIMO Or CIC, EABO, i)
                Return
            End If
            Dim stb As Integer = Poll(d)
            If (stb And 64) <> 0 Then
                result = CShort(stb)
                Finish(BoardOk(b), 0, i)
                Return
            End If
            i += 1
        Loop
        Finish(ERR Or CIC, ETAB, i)
    End Sub
End Module
