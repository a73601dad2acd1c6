' Stand-in for the GPIB controllers and instruments attached to this machine. They are read from
' the text file hardware.txt in the GPIBDIR folder; README.md gives its form and stubs/hardware.txt
' is a sample. Nothing here talks to real hardware.

''' <summary>
''' One instrument on a controller's bus, with the state that the IEEE 488.2 common commands read.
''' </summary>
Friend Class Instrument
    Public Pad As Integer
    ''' <summary>Secondary address 0-30, or -1 for none.</summary>
    Public Sad As Integer = -1
    ''' <summary>The *IDN? reply; Nothing for a device that does not know *IDN?.</summary>
    Public Idn As String
    ''' <summary>Set while the device requests service; a serial poll clears it.</summary>
    Public Rqs As Boolean
    Public Esr As Integer
    Public Output As String = ""

    ''' <summary>addr is packed: the primary alone, or (secondary+96)*256 + primary.</summary>
    Public Function Listens(ByVal addr As Integer) As Boolean
        Dim sadcode As Integer = (addr >> 8) And &HFF
        Return Pad = (addr And &HFF) AndAlso If(Sad < 0, sadcode = 0, sadcode = Sad + 96)
    End Function

    Public ReadOnly Property Packed As Integer
        Get
            Return If(Sad < 0, Pad, (Sad + 96) * 256 + Pad)
        End Get
    End Property

    ''' <summary>MAV (16) while output waits, ESB (32) while an event is set, RQS (64).</summary>
    Public Function StatusByte() As Integer
        Return If(Output <> "", 16, 0) Or If(Esr <> 0, 32, 0) Or If(Rqs, 64, 0)
    End Function

    ''' <summary>
    ''' Takes one whole message. A new query replaces unread output; anything but a common
    ''' command sets the command error bit (32) of the event register.
    ''' </summary>
    Public Sub Write(ByVal message As String)
        Select Case message.Trim(ChrW(13), ChrW(10), " "c).ToUpperInvariant()
            Case "*IDN?"
                If Idn Is Nothing Then Esr = Esr Or 32 Else Output = Idn & vbLf
            Case "*STB?"
                Output = StatusByte() & vbLf
            Case "*ESR?"
                Output = Esr & vbLf
                Esr = 0
            Case "*RST", "*CLS"
                Esr = 0
                Output = ""
            Case Else
                Esr = Esr Or 32
        End Select
    End Sub
End Class

Friend Class Controller
    Public Model As String
    Public Index As Integer
    Public Serial As String
    Public ReadOnly Devices As New List(Of Instrument)

    Public Function Find(ByVal addr As Integer) As Instrument
        Return Devices.Find(Function(d) d.Listens(addr))
    End Function
End Class

''' <summary>
''' A board (ud 0-15) or a device (ud 16 and up) as the driver's calls see it.
''' </summary>
Friend Class Ud
    Public Card As Controller
    Public Pad As Integer
    Public Sad As Integer
    Public Tmo As Integer
    Public Ren As Boolean
End Class

Friend Module Hardware
    Private LoadedDir As String
    Private LoadedTime As Date
    Public ReadOnly Cards As New List(Of Controller)
    Public ReadOnly Boards(15) As Ud
    ''' <summary>Device descriptors by ud - 16; Nothing once taken offline.</summary>
    Public ReadOnly Devices As New List(Of Ud)

    ''' <summary>
    ''' Reads hardware.txt again, with fresh instruments and no open boards, when GPIBDIR names
    ''' another folder than last time or the file has changed since it was last read.
    ''' </summary>
    Public Sub Attach()
        Dim dir As String = Environment.GetEnvironmentVariable("GPIBDIR")
        Dim time As Date = If(dir = "", Nothing, File.GetLastWriteTimeUtc(Path.Combine(dir, "hardware.txt")))
        If dir = LoadedDir AndAlso time = LoadedTime Then Return
        LoadedDir = dir
        LoadedTime = time
        Cards.Clear()
        Devices.Clear()
        Array.Clear(Boards, 0, 16)
        If dir = "" OrElse Not File.Exists(Path.Combine(dir, "hardware.txt")) Then Return
        Dim blanks() As Char = {" "c, ChrW(9)}
        For Each line As String In File.ReadAllLines(Path.Combine(dir, "hardware.txt"))
            Dim text As String = line.Trim()
            If text = "" OrElse text.StartsWith("#") Then Continue For
            Dim cut As Integer = text.IndexOfAny(blanks)
            If cut < 0 Then cut = text.Length
            Dim first As String = text.Substring(0, cut)
            Dim rest As String = text.Substring(cut).Trim()
            If first.StartsWith("488-") Then
                Dim words() As String = rest.Split(blanks, StringSplitOptions.RemoveEmptyEntries)
                Cards.Add(New Controller With {.Model = first, .Index = CInt(words(0)), .Serial = words(1)})
            Else
                ' Typed address: primary 0-30, or primary*100 + secondary (502: primary 5, secondary 2).
                Dim typed As Integer = CInt(first)
                Dim inst As New Instrument With {.Pad = If(typed > 99, typed \ 100, typed), .Sad = If(typed > 99, typed Mod 100, -1)}
                If rest.Equals("srq", StringComparison.OrdinalIgnoreCase) OrElse rest.StartsWith("srq ", StringComparison.OrdinalIgnoreCase) Then
                    inst.Rqs = True
                    rest = rest.Substring(3).Trim()
                End If
                If rest <> "" Then inst.Idn = rest.Replace("\0", ChrW(0))
                Cards(Cards.Count - 1).Devices.Add(inst)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens board n again from GPIB.INI: the attached card whose serial slot n holds, with that
    ''' slot's primary address (key 1) and timeout code (key 3). Nothing when there is none.
    ''' </summary>
    Public Function Open(ByVal n As Integer) As Ud
        Attach()
        If n < 0 OrElse n > 15 Then Return Nothing
        Boards(n) = Nothing
        Dim file As String = GpibIniFile.Location()
        If file Is Nothing OrElse Not IO.File.Exists(file) Then Return Nothing
        Dim ini As GpibIniFile = GpibIniFile.Read(file)
        Dim serial As String = ini.Serials(n).Trim()
        Dim card As Controller = Cards.Find(Function(c) serial <> "" AndAlso c.Serial = serial)
        If card IsNot Nothing Then Boards(n) = New Ud With {.Card = card, .Pad = ini.Key(n, 1), .Tmo = ini.Key(n, 3)}
        Return Boards(n)
    End Function

    ''' <summary>A board, opened on first use, or a device that is online; else Nothing.</summary>
    Public Function Lookup(ByVal ud As Integer) As Ud
        Attach()
        If ud >= 0 AndAlso ud <= 15 Then Return If(Boards(ud), Open(ud))
        If ud >= 16 AndAlso ud < 16 + Devices.Count Then Return Devices(ud - 16)
        Return Nothing
    End Function
End Module
