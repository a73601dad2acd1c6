''' <summary>
''' The state that the forms share: the board (BD), the selected device's packed address (addr
''' and dev), the keyboard window's board (bddev), the last command (CmdStr) and the error line
''' that gpiberr builds (RetMsg).
''' </summary>
Module Module1
    Public BD As Integer
    Public addr As Integer
    Public dev As Integer
    Public bddev As Integer
    Public CmdStr As String
    Public RetMsg As String

    ''' <summary>
    ''' Builds RetMsg from the driver status left by the failing call: the raw ibsta, the names of
    ''' its set bits, iberr with its name, and ibcntl. Call it straight after that call.
    ''' </summary>
    Public Sub gpiberr(ByVal Msg As String)
        Dim BitNames() As String = {"ERR", "TIMO", "END", "SRQI", "RQS", "SPOLL", "EVENT", "CMPL", "LOK", "REM", "CIC", "ATN", "TACS", "LACS", "DTAS", "DCAS"}
        Dim BS As String = ""
        Dim ES As String = ""
        For i As Integer = 0 To 15
            If (GPIB32Funcs.ibsta And (&H8000 >> i)) <> 0 Then BS = BS & BitNames(i) & " "
        Next
        Select Case GPIB32Funcs.iberr
            Case 1 : ES = " ECIC <Not CIC>"
            Case 2 : ES = " ENOL <No Listener>"
            Case 3 : ES = " EADR <Address error>"
            Case 4 : ES = " EARG <Invalid argument>"
            Case 5 : ES = " ESAC <Not Sys Ctrlr>"
            Case 6 : ES = " EABO <Operation aborted>"
            Case 7 : ES = " ENEB <No GPIB board>"
            Case 10 : ES = " EOIP <Async I/O in prg>"
            Case 11 : ES = " ECAP <No capability>"
            Case 12 : ES = " EFSO <File sys. error>"
            Case 14 : ES = " EBUS <Command error>"
            Case 15 : ES = " ESTB <Status byte lost>"
            Case 16 : ES = " ESRQ <SRQ stuck on>"
            Case 20 : ES = " ETAB <Table Overflow>"
        End Select
        RetMsg = Msg & ",  GPIB32Funcs.ibsta = &d" & GPIB32Funcs.ibsta & " <" & "  " & BS & " >, GPIB32Funcs.iberr = " & GPIB32Funcs.iberr & ES & ", GPIB32Funcs.ibcnt = " & GPIB32Funcs.ibcntl
    End Sub
End Module
