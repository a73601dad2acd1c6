' Implements an interactive GPIB keyboard panel that drives one bus board and one selected
' instrument through GPIB 488.2 library calls. Form1_Load does the setup in this order: it clears
' the interface, reads back the controller address and timeout, and asserts REN. It then takes a
' device from the parent form or finds one with FindLstn, and only after that enables the bus
' buttons. The handlers share the encoded device address addr, the FoundFlg gate, the -1
' terminated Devlist used by the polls, and the timeout code vtmo. Each handler tests the ibsta
' error bit after a call, shows gpiberr's RetMsg on failure, and ends by refreshing the bus-line
' labels through GPIBSignals. Timer1 repeats *IDN? and the typed command while the flags set by
' the loop buttons are on, until TestHalt stops it.
Option Strict Off
Option Explicit On

Imports system.math

Public Class frm3GPIBkybd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SPACE100S is set to 100 spaces in Form1_Load and preloads the string that cmdRead_Click
    ''' hands to Receive.
    ''' </summary>
    Dim CmdStr, SPACE100S As String
    Dim OutFlag As Short

    ''' <summary>
    ''' Set to vbCrLf in Form1_Load and used to add extra lines to the results box.
    ''' </summary>
    Public NL As String
    Public Msg_Format As String
    Public Cmd As String
    Public FirstTimeFlg As Short
    Public Setpointoff As Short
    ''' <summary>
    ''' Controller address on the board, read with ibask at load and changed by cmdSetCtlr_Click.
    ''' FindLstn skips this address, and cmdSet_Click refuses a device address equal to it.
    ''' </summary>
    Public Ctlraddr As Short
    ''' <summary>
    ''' Device address as the user typed it (primary, or primary*100 + secondary), used only for
    ''' display in result messages.
    ''' </summary>
    Public Device As Short
    Public Er As Long
    ''' <summary>
    ''' Board handle, set to BD in Form1_Load and used for the board-level calls ibsre, ibtmo, ibpad
    ''' and iblines.
    ''' </summary>
    Public bud As Long
    ''' <summary>
    ''' Device descriptor from ibdev. It is taken offline with ibonl before each reopen, and TMOSub
    ''' updates its timeout.
    ''' </summary>
    Public ud As Long
    ''' <summary>
    ''' vtmo is the current timeout code, kept between 9 and 13 or equal to 0 so that it matches one
    ''' of the optTMO radio buttons. Polling sets the board to 9 for a while and then restores vtmo.
    ''' </summary>
    Public eos, vtmo As Long

    Public Testnum As Short
    Public IDNTestFlg As Short
    ''' <summary>
    ''' IDNTestFlg and CMDloopFlg switch the two repeat loops in Timer1_Tick; both must be 0 for the
    ''' loop counter to reset.
    ''' </summary>
    Public CMDloopFlg As Short
    Public LpCount As Long
    ''' <summary>
    ''' Set to 1 when a send or read fails during a loop. While it is 1, Timer1_Tick returns at once
    ''' without resetting the count; starting a loop clears it.
    ''' </summary>
    Public TestHalt As Short
    ''' <summary>
    ''' founddev holds the first found device in encoded form (secondary in the high byte);
    ''' foundpsdev holds the same device in typed form.
    ''' </summary>
    Public founddev As Long
    Public foundpsdev As Long
    ''' <summary>
    ''' Gates every device command: 0 means no usable device address, so those handlers only report
    ''' and beep.
    ''' </summary>
    Public FoundFlg As Short
    Public FoundNum As Short
    ''' <summary>
    ''' Addresses found by FindLstn, ended by -1 after the last entry, which is the list end marker
    ''' that AllSpoll and FindRQS also read. Form1_Load sets entry 0 to -1 so that the polls see an
    ''' empty list.
    ''' </summary>
    Public Devlist(64) As Short
    ''' <summary>
    ''' resplist receives AllSpoll status bytes in the same order as Devlist. addrlist holds the
    ''' candidate addresses given to FindLstn.
    ''' </summary>
    Dim resplist(64), addrlist(32) As Short
    ''' <summary>
    ''' Same devices as Devlist in typed form (primary*100 + secondary), followed by 3131 as its end
    ''' entry.
    ''' </summary>
    Public Devpslist(64) As Short
    ''' <summary>
    ''' oclines caches the last line state read by GPIBSignals, so the labels are redrawn only when
    ''' the state changes.
    ''' </summary>
    Public psaddr, oclines As Integer

    ''' <summary>
    ''' Busy-waits by polling DateAndTime.Timer until delaytime seconds have passed. It blocks the
    ''' form's thread for the whole wait.
    ''' </summary>
    Private Sub Tdelay(ByRef delaytime As Double)
        Dim temptimer As Double
        temptimer = DateAndTime.Timer
        Do While DateAndTime.Timer < temptimer + delaytime
        Loop
    End Sub
    ''' <summary>
    ''' Reads the bus control and handshake lines from the board and lights one label for each
    ''' asserted line. It is called at the end of nearly every handler and on each Timer2 tick.
    ''' </summary>
    Public Sub GPIBSignals()
    Dim lines As Integer
    lines = 0
        iblines(bud, lines)
        ' Skips all label updates when the line state is unchanged since the last call.
        If lines <> oclines Then
            ' Each mask pairs a bit in the high byte with the same bit in the low byte; for
            ' example, 32896 is &H8080. A label lights only when both bits are set, meaning the
            ' line is reported as valid (low byte) and as asserted (high byte).
            If (lines And 32896) = 32896 Then

                lblEOI.Enabled = True
            Else

                lblEOI.Enabled = False
            End If
            If (lines And 16448) = 16448 Then
                lblATN.Enabled = True
            Else
                lblATN.Enabled = False
            End If
            If (lines And 8224) = 8224 Then
                lblSRQ.Enabled = True
            Else
                lblSRQ.Enabled = False
            End If
            If (lines And 4112) = 4112 Then
                lblREN.Enabled = True
            Else
                lblREN.Enabled = False
            End If
            If (lines And 2056) = 2056 Then
                lblIFC.Enabled = True
            Else
                lblIFC.Enabled = False
            End If

            If (lines And 1028) = 1028 Then
                lblNRFD.Enabled = True
            Else
                lblNRFD.Enabled = False
            End If

            If (lines And 514) = 514 Then
                lblNDAC.Enabled = True
            Else
                lblNDAC.Enabled = False
            End If

            If (lines And 257) = 257 Then
                lblDAV.Enabled = True
            Else
                lblDAV.Enabled = False
            End If

            ' Saved only after a change, so the next call with the same lines does nothing.
            oclines = lines

        End If
    End Sub
	
	''' <summary>
	''' Asserts REN (v = 1) or releases it (v = 0) on the board to match the box, then reports any
	''' ibsre error. v here is the class-level Integer field.
	''' </summary>
	Private Sub ckRen_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ckRen.CheckStateChanged
        alist(1) = -1
        If ckRen.CheckState = CheckState.Checked Then
            v = 1
            ibsre(bud, v)
            txtResults.Text = "REN Asserted"
        Else
            v = 0
            ibsre(bud, v)
            txtResults.Text = "REN deasserted"
        End If
        If (ibsta And &H8000) Then
            Call gpiberr("ibsre Error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
        End If
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Serial-polls every device in Devlist at once and lists each address with its status byte. It
	''' needs a found device and a non-empty list.
	''' </summary>
	Private Sub cmdAllPoll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAllPoll.Click
        Dim PollsttempST As String
        Dim ALLPollmessageoff As String
        Dim Nresp As Short
        ALLPollmessageoff = ""
        combCmd.Text = ""
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndPoll
        End If
        If Devlist(0) = -1 Then
            txtResults.Text = "Device list empty. Use Findlstn to create a device list"
            txtError.Visible = False
            Beep()
            GoTo EndPoll
        End If

        txtResults.Text = "All Serial Poll: Polling All devices"
        ' Uses a short timeout (9, the same code as optTMO_0) for the poll. TMOEXIT restores vtmo
        ' afterwards, including when AllSpoll fails.
        ibtmo(bud, 9)
        ' AllSpoll reads Devlist up to its -1 end and writes one status byte per device into
        ' resplist at the same index.
        Call AllSpoll(BD, Devlist, resplist)
        If (ibsta And &H8000) Then
            Call gpiberr("AllSpoll error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo TMOEXIT
        End If
        PollsttempST = ""
        ' Example: FoundNum 2, Devlist {5, 7}, resplist {0, 64} produce "Inst 5, 0; Inst 7, 64".
        ' Str adds the leading spaces, and the separator is empty only before the first entry.
        If FoundNum > 1 Then
            For Nresp = 0 To FoundNum - 1
                PollsttempST = PollsttempST & ALLPollmessageoff & "Inst" & Str(Devlist(Nresp)) & "," & Str(resplist(Nresp))

                ALLPollmessageoff = "; "
            Next Nresp
            txtResults.Text = "All Serial Poll: Responses = " & PollsttempST
        ElseIf FoundNum = 1 Then
            PollsttempST = "Inst" & Str(Devlist(0)) & "," & Str(resplist(0))
            txtResults.Text = "All Serial Poll: Response = " & PollsttempST
        Else
            Beep()
            txtResults.Text = "All Serial Poll: No responses returned"
        End If

' The early exits jump past this label to EndPoll because the timeout has not been changed yet at
' that point.
TMOEXIT:
        ibtmo(bud, vtmo)
EndPoll:
        GPIBSignals()

    End Sub
	
	''' <summary>
	''' Sends the *CLS command string to the selected device and appends CR or LF according to the
	''' terminator boxes.
	''' </summary>
	Private Sub cmdCLS_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCLS.Click
        'This command sends the byte count to the first EOI
        Dim MsgTxt As String
        txtError.Visible = False
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndCLS
        End If
        Dim Ftrmout As Short
        MsgTxt = "*CLS"
        txtResults.Text = ""
        combCmd.Text = ""
        ' The CheckedChanged handlers keep ckCR and ckLF from both being checked, so at most one
        ' terminator byte is appended.
        If ckCR.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(13)
        End If
        If ckLF.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(10)
        End If
        Ftrmout = 2
        ' Send writes to the encoded address in addr, which was set by cmdSet_Click,
        ' cmdFindLstn_Click or Form1_Load.
        Call Send(BD, addr, MsgTxt, Ftrmout)
        If (ibsta And &H8000) Then
            Call gpiberr("Send error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            txtResults.Text = "*CLS sent to device" & Str(Device)
        End If
EndCLS:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Starts the repeat-command loop that Timer1_Tick runs with the current combo text. It refuses
	''' an empty box, clears any halt, and swaps which button is enabled.
	''' </summary>
	Private Sub cmdCmdtst_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCmdtst.Click
        If combCmd.Text = "" Then
            Beep()
            txtResults.Text = "No command specified.  Enter a command before starting the Command Loop"
            GoTo EndCmd
        End If
        CMDloopFlg = 1
        TestHalt = 0
        cmdCmdtst.Enabled = False
        cmdCmdtstoff.Enabled = True
EndCmd:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Stops the command loop. The count display is reset only if the IDN loop is also off.
	''' </summary>
	Private Sub cmdCMDtstoff_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCmdtstoff.Click
        CMDloopFlg = 0
        cmdCmdtst.Enabled = True
        cmdCmdtstoff.Enabled = False
        If CMDloopFlg = 0 And IDNTestFlg = 0 Then
            txtCount.Visible = False
            lblCount.Visible = False
            LpCount = 0
            TestHalt = 0
        End If
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Sends Selected Device Clear to addr and reports the result.
	''' </summary>
	Private Sub cmdDevClr_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDevClr.Click
        txtError.Visible = False
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo [Exit]
        End If
        combCmd.Text = ""
        Call DevClear(BD, addr)
        If (ibsta And &H8000) Then
            Call gpiberr("DevCLr Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo [Exit]
        End If
        txtError.Visible = False
        txtResults.Text = "Selected Device Clear sent to device" & Str(Device)
[Exit]:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Passes the parent tree's current selection back to frm1Explore.treevalue before closing.
	''' </summary>
	Private Sub cmdExit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExit.Click
        frm1Explore.treevalue = frm1Explore.treeGPIB.SelectedNode
        Me.Close()
    End Sub
	
	''' <summary>
	''' Searches the bus for listeners and stores them in Devlist and Devpslist. It picks the first
	''' one as the current device, and when exactly one is found it opens a descriptor for it.
	''' </summary>
	Private Sub cmdFindLstn_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdFindLstn.Click
        Dim pad, sad As Short
        Dim pollsad As Short
        txtError.Visible = False
        combCmd.Text = ""
        Dim devicelist As String
        devicelist = ""
        Dim temp1st As Short
        Dim MAX_DEVS As Short
        MAX_DEVS = 32
        founddev = 0
        txtResults.Text = "FindLstn: Wait while looking for devices"
        txtResults.Refresh()
        ' Builds 30 candidate primary addresses from 0 to 30, leaving out the controller's.
        ' Example: Ctlraddr 5 gives 0, 1, 2, 3, 4 in entries 0 to 4, then 6 through 30 in entries
        ' 5 to 29; Ctlraddr 0 gives 1 through 30.
        If Ctlraddr = 0 Then
            For temp1st = 0 To 29
                addrlist(temp1st) = temp1st + 1
            Next temp1st
        Else
            For temp1st = 0 To Ctlraddr - 1
                addrlist(temp1st) = temp1st
            Next temp1st
            For temp1st = Ctlraddr To 29
                addrlist(temp1st) = temp1st + 1
            Next temp1st
        End If
        ' -1 ends the candidate list for FindLstn.
        addrlist(30) = -1
        Call FindLstn(BD, addrlist, Devlist, MAX_DEVS)
        If (ibsta And &H8000) Then
            ' ETAB (20), a list too short for every listener, still gives a usable count.
            If iberr = 20 Then
            Else
                Call gpiberr("FindLstn error")
                txtError.Text = RetMsg
                txtError.Visible = True
                GoTo Endfind
            End If
        End If
        devicelist = ""
        ' ibcnt is the number of listeners FindLstn stored in Devlist.
        For temp1st = 0 To ibcnt - 1
            If Devlist(temp1st) > &H6000 Then
                ' A value above &H6000 carries a secondary address. The high byte is the secondary
                ' plus 96 and the low byte is the primary, so sad gets the high byte and pad the
                ' low byte here.
                sad = Int(Devlist(temp1st) / 256)
                pad = Devlist(temp1st) - sad * 256
                ' This converts to the typed form primary*100 + secondary. Example: &H6205 (25093)
                ' gives sad 98 and pad 5, so pollsad = 5*100 + (98-96) = 502.
                pollsad = pad * 100 + (sad - 96)
                devicelist = devicelist & Str(pollsad) & " "
                Devpslist(temp1st) = pollsad
                If temp1st = 0 Then
                    foundpsdev = pollsad
                    founddev = Devlist(temp1st)
                    FoundFlg = 1
                End If
            Else
                ' Primary-only entry: the typed form and the encoded form are the same number.
                pad = Devlist(temp1st)
                devicelist = devicelist & Str(Devlist(temp1st)) & " "
                Devpslist(temp1st) = Devlist(temp1st)
                If temp1st = 0 Then
                    foundpsdev = Devpslist(temp1st)
                    founddev = Devlist(temp1st)
                    FoundFlg = 1
                End If
            End If
            ' Assigned on every pass, so it ends equal to ibcnt. When nothing is found, it keeps
            ' its earlier value.
            FoundNum = ibcnt
        Next temp1st
        ' A single device is selected automatically. With several devices, the first is only shown
        ' in the address box and the user must choose and press Set.
        Select Case ibcnt
            Case Is > 63
                Beep()
                txtError.Text = "Found " & Str(FoundNum) & " devices, check system and retry"
                txtError.Visible = True
                txtResults.Text = "FindLstn: Found" & Str(ibcnt) & " devices at addresses = " & devicelist
                txtResults.Text = txtResults.Text & NL & "CAUTION - Not all found devices listed - Check system and retry."
            Case Is > 1
                txtResults.Text = "FindLstn: Found" & Str(ibcnt) & " devices at addresses = " & devicelist
                txtResults.Text = txtResults.Text & NL & "Multiple devices found! Enter correct device address and press SET button."
            Case 1
                txtResults.Text = "FindLstn: Found" & Str(ibcnt) & " device at address = " & devicelist
                ' pad and sad still hold the values decoded in the loop's single pass; sad stays 0
                ' for a primary-only device. Any earlier descriptor is taken offline before
                ' reopening.
                If ud Then Call ibonl(ud, 0)
                ud = ibdev(BD, pad, sad, vtmo, 1, eos, ud)
            Case 0
                Beep()
                txtResults.Text = "FindLstn: No devices found"
                FoundFlg = 0
                founddev = 0
            Case Else
                Beep()
                txtResults.Text = "FindLstn: Undetermined results - GPIB32Funcs.ibcnt = " & Str(ibcnt)
                FoundFlg = 0
                founddev = 0
        End Select
        ' Ends both lists just after the last found entry so that the polls stop there.
        Devlist(FoundNum) = -1
        Devpslist(FoundNum) = 3131
' Also reached on a FindLstn error. founddev was zeroed at the start, so addr becomes 0 while
' foundpsdev keeps its previous value.
Endfind:
        txtAddr.Text = Str(foundpsdev)
        Device = Val(txtAddr.Text)
        addr = founddev
        psaddr = foundpsdev
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Finds the device requesting service. It first tests the SRQ line, so devices are polled only
	''' when SRQ is asserted, and it polls with the short timeout.
	''' </summary>
	Private Sub cmdFindRQS_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdFindRQS.Click
        txtError.Visible = False
        Dim Ftrmout As Short
        Dim RQSfnd As Short
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndRQS
        End If

        If Devlist(0) = -1 Then
            txtResults.Text = "Device list empty. Use Findlstn to create a device list"
            txtError.Visible = False
            Beep()
            GoTo EndRQS
        End If
        ' TestSRQ sets RQSfnd to 0 when SRQ is not asserted.
        TestSRQ(BD, RQSfnd)
        If RQSfnd = 0 Then
            Beep()
            txtResults.Text = "FindRQS: SRQ not asserted - no devices polled"
            GoTo EndRQS
        End If
        ' Sets the same short timeout as the all-device poll. TMOEXIT restores vtmo on every path
        ' after this point.
        ibtmo(bud, 9)
        If FoundNum = 0 Then
            txtResults.Text = "FindRQS:No found devices to be polled"
            GoTo TMOEXIT
        End If
        txtResults.Text = "FindRQS:Wait while polling devices"

        txtResults.Refresh()
        ' FindRQS polls Devlist in order up to its -1 end and returns the serial poll response of
        ' the requesting device in Ftrmout.
        Call FindRQS(BD, Devlist, Ftrmout)
        If (ibsta And &H8000) Then
            Call gpiberr("FindRQS Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            txtResults.Text = ""
            GoTo TMOEXIT
        End If
        ' After FindRQS, ibcnt is the index of the requesting device within Devlist, not its
        ' address.
        txtResults.Text = "FindRQS: Device found at address " & Str(Devlist(ibcnt)) & " with SPoll response = " & Str(Ftrmout)
TMOEXIT:
        ibtmo(bud, vtmo)
EndRQS:
        GPIBSignals()
    End Sub
	
	Private Sub cmdHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHelp.Click
        Dim putinfo As String
        Dim strCurDir As String
        strCurDir = CurDir()
        putinfo = "file://" & strCurDir & "\GPIBkybd.chm"
        Help.ShowHelp(Me, putinfo)

    End Sub
	
	''' <summary>
	''' Turns on the *IDN? loop that Timer1_Tick runs, clears any halt, and shows the query in the
	''' command box.
	''' </summary>
	Private Sub cmdIDNtst_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdIDNtst.Click
        combCmd.Text = "*idn?"
        IDNTestFlg = 1
        TestHalt = 0
        cmdIDNtst.Enabled = False
        cmdIDNtstoff.Enabled = True
    End Sub
	
	Private Sub cmdIDNtstoff_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdIDNtstoff.Click
        IDNTestFlg = 0
        cmdIDNtst.Enabled = True
        cmdIDNtstoff.Enabled = False
        If CMDloopFlg = 0 And IDNTestFlg = 0 Then
            txtCount.Visible = False
            lblCount.Visible = False
            LpCount = 0
            TestHalt = 0
        End If
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Pulses Interface Clear and stops both loops. On success it applies the REN box again, which
	''' suggests that IFC may leave REN in a different state.
	''' </summary>
	Private Sub cmdIFC_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdIFC.Click
        'This command sends the IFC command
        txtError.Visible = False
        combCmd.Text = ""
        Call SendIFC(BD)
        If (ibsta And &H8000) Then
            Call gpiberr("SendIFC Error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            txtResults.Text = "Interface Clear sent"
            Dim v As Short

            ' CheckState Checked is 1 and Unchecked is 0, so v matches the values that
            ' ckRen_CheckStateChanged uses.
            v = ckRen.CheckState
            ibsre(bud, v)
        End If
        IDNTestFlg = 0
        cmdIDNtst.Enabled = True
        cmdIDNtstoff.Enabled = False
        CMDloopFlg = 0
        cmdCmdtst.Enabled = True
        cmdCmdtstoff.Enabled = False
        txtCount.Visible = False
        lblCount.Visible = False
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Sets only the command-loop flag, without the empty-box check or the button changes done in
	''' cmdCmdtst_Click.
	''' </summary>
	Private Sub cmdIOloop_Click()

        CMDloopFlg = 1
    End Sub
	
	''' <summary>
	''' Same reset rule as cmdCMDtstoff_Click, but it does not clear TestHalt.
	''' </summary>
	Private Sub cmdIOloopoff_Click()
        CMDloopFlg = 0

        If CMDloopFlg = 0 And IDNTestFlg = 0 Then
            txtCount.Visible = False
            lblCount.Visible = False
            LpCount = 0
        End If
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Reads one reply from addr into a 100-space buffer, turns nulls into '*', and trims at the
	''' first CR or LF unless Display All is checked. On an error it sets TestHalt, which stops the
	''' Timer1 loops.
	''' </summary>
	Private Sub cmdRead_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRead.Click
        'This command inputs the a string and displays it and the
        'The termination string can be adjusted to 10 or 13 depending on
        'the condition of the check box.
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndRead
        End If

        txtError.Visible = False
        Dim XterM, Ftrmout As Short
        Dim Msgret As String
        Dim Tempst As Short
        Dim p As Short
        XterM = 0
        ' 256 is used when neither terminator box is checked. Otherwise the CR (13) or LF (10)
        ' character code is passed, so reception also ends at that byte.
        Ftrmout = 256
        If ckCRTerm.CheckState = CheckState.Checked Then
            Ftrmout = 13
        ElseIf ckLFTerm.CheckState = CheckState.Checked Then
            Ftrmout = 10
        End If
        'This command receives data back from the back instrument and terminates
        'reception when the eos character is encountered.
        Msgret = SPACE100S
        Call Receive(BD, addr, Msgret, Ftrmout)
        If (ibsta And &H8000) Then
            Call gpiberr("Receive Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            TestHalt = 1
            'This code changes any ascii zeros returned to asterisks
        Else

            ' Replaces each null in turn with '*'. Example: "AB" & Chr(0) & "C" becomes "AB*C",
            ' and XterM notes that a replacement happened.
            If InStr(Msgret, Chr(0)) Then
                Do While InStr(Msgret, Chr(0))
                    Tempst = Len(Msgret)
                    p = InStr(Msgret, Chr(0))
                    Msgret = Strings.Left(Msgret, p - 1) & "*" & Strings.Right(Msgret, Tempst - p)
                    XterM = 1
                Loop
            End If
            ' Cuts the reply at the first CR; if there is none, at the first LF. Example: "ID,1" &
            ' vbCrLf becomes "ID,1".
            If ckDispAll.CheckState = CheckState.Unchecked Then
                Tempst = InStr(Msgret, Chr(13))
                If Tempst Then
                    Msgret = Strings.Left(Msgret, Tempst - 1)
                Else
                    Tempst = InStr(Msgret, Chr(10))
                    If Tempst Then
                        Msgret = Strings.Left(Msgret, Tempst - 1)
                    End If
                End If
            End If
            txtError.Visible = False
            ' RTrim removes the unused spaces left over from the preset buffer.
            txtResults.Text = RTrim(Msgret)
            If ckByteCnt.CheckState = CheckState.Checked Then
                ' ibcntl is the number of bytes Receive actually transferred, which may include
                ' the terminators removed above.
                txtResults.Text = txtResults.Text & NL & "Byte count= " & Str(ibcntl)
            End If
            If XterM Then
                txtResults.Text = txtResults.Text & NL & "Null found and converted to '*'"
            End If
        End If
EndRead:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Sends the *RST command string to the selected device, built in the same way as in
	''' cmdCLS_Click.
	''' </summary>
	Private Sub cmdRST_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdRST.Click
        txtError.Visible = False
        Dim MsgTxt As String

        Dim Ftrmout As Short
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndRST
        End If
        MsgTxt = "*RST"
        txtResults.Text = ""
        combCmd.Text = ""
        If ckCR.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(13)
        End If
        If ckLF.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(10)
        End If
        Ftrmout = 2
        Call Send(BD, addr, MsgTxt, Ftrmout)
        If (ibsta And &H8000) Then
            Call gpiberr("Send error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            txtResults.Text = "*RST sent to device" & Str(Device)
        End If
EndRST:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Sends the combo text plus the chosen terminator to addr. With Auto Query checked and a '?'
	''' in the text, it then reads the reply through cmdRead_Click.
	''' </summary>
	Private Sub cmdSend_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSend.Click
        'This command sends the CMD$ string to the device then
        'reads the response
        Dim MsgTxt As String
        Dim Ftrmout As Short
        MsgTxt = Space(256)
        txtError.Visible = False
        MsgTxt = combCmd.Text
        txtResults.Text = ""
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndSend
        End If
        If ckCR.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(13)
        End If
        If ckLF.CheckState = CheckState.Checked Then
            MsgTxt = MsgTxt & Chr(10)
        End If
        'This command sends the byte count to the first EOI
        Ftrmout = 2
        Call Send(BD, addr, MsgTxt, Ftrmout)
        If (ibsta And &H8000) Then
            Call gpiberr("Send error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            ' Send succeeded, so the reply to the query can now be read.
            If ckAutoQuery.CheckState = CheckState.Checked And InStr(MsgTxt, "?") <> 0 Then
                Call cmdRead_Click(cmdRead, New System.EventArgs())
            Else
                txtResults.Text = "Send String => " & MsgTxt
            End If
        End If
EndSend:
        GPIBSignals()

    End Sub
	
	''' <summary>
	''' Parses the typed device address, opens a descriptor for it, and accepts it only if ibln
	''' finds a listener there. Every rejection returns early and leaves FoundFlg at 0.
	''' </summary>
	Private Sub cmdSet_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSet.Click
        Dim entAddr, ppad, psad As Short
        Dim Lenaddr As Short
        Dim lstnFound As Short
        txtError.Visible = False
        entAddr = Val(txtAddr.Text)
        ' Compares the whole typed number with Ctlraddr, so a secondary form such as 502 is not
        ' rejected when the controller is at 5.
        If entAddr = Ctlraddr Then
            Beep()
            txtResults.Text = "New Device address same as Controller's address,  please reenter"
            combCmd.Text = ""
            GPIBSignals()
            Exit Sub
        End If
        FoundFlg = 0
        ' Three or four digits mean primary followed by two secondary digits, stored as
        ' (secondary+96)*256 + primary. Example: "502" gives ppad 5, psad 98 and addr 25093
        ' (&H6205); "1205" gives ppad 12, psad 101 and addr 25868.
        If entAddr >= 100 And entAddr <= 3030 Then
            ' Takes the previous descriptor offline before ibdev opens a new one.
            If ud Then Call ibonl(ud, 0)
            Lenaddr = Len(txtAddr.Text)
            If Lenaddr = 3 Then
                ppad = Val(Strings.Left(txtAddr.Text, 1))
                psad = Val(Mid(txtAddr.Text, 2, 2)) + 96

                addr = psad * 256 + ppad
            ElseIf Lenaddr = 4 Then
                ppad = Val(Strings.Left(txtAddr.Text, 2))
                psad = Val(Mid(txtAddr.Text, 3, 2)) + 96

                addr = psad * 256 + ppad
            Else
                txtError.Text = "Length of address is out of range, reenter"
                txtError.Visible = True
                combCmd.Text = ""
                GPIBSignals()
                Exit Sub
            End If
        ElseIf entAddr >= 0 And entAddr <= 30 Then
            If ud Then Call ibonl(ud, 0)

            ppad = Val(txtAddr.Text)
            psad = 0
            addr = ppad
        Else
            Beep()
            txtResults.Text = "Device Address outside of 0 to 30 or 100 to 3030 range, please reenter"
            combCmd.Text = ""
            GPIBSignals()
            Exit Sub
        End If


        Device = Val(txtAddr.Text)
        ' Opens the descriptor with the current timeout and eos. ibln then sets lstnFound to 0
        ' when no listener answers at ppad/psad.
        Call ibdev(BD, ppad, psad, vtmo, 1, eos, ud)
        Call ibln(ud, ppad, psad, lstnFound)
        If lstnFound = 0 Then
            txtResults.Text = "Device not present at address " & Str(Device) & ".  Check device address and retry"
            Beep()
            combCmd.Text = ""
            GPIBSignals()
            Exit Sub

        End If

        ' Only the primary address goes into dev.
        dev = ppad
        txtResults.Text = "Device Address => " & Str(Device)
        combCmd.Text = ""
        FoundFlg = 1
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Changes the board's primary address to a value from 0 to 30, then sends IFC.
	''' </summary>
	Private Sub cmdSetCtlr_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSetCtlr.Click
        Dim entCtlraddr As Short
        entCtlraddr = Val(txtCtlrAddr.Text)
        combCmd.Text = ""
        txtError.Visible = False
        txtResults.Text = ""
        ' Ctlraddr is assigned before ibpad, so it holds the new value even when ibpad then
        ' reports an error.
        If entCtlraddr >= 0 And entCtlraddr <= 30 Then
            Ctlraddr = Val(txtCtlrAddr.Text)
            ibpad(bud, Ctlraddr)
            If (ibsta And &H8000) Then
                Call gpiberr("ibpad error")
                txtError.Text = RetMsg
                txtError.Visible = True
                GPIBSignals()
                Exit Sub
            End If
            txtResults.Text = "Controller Address => " & txtCtlrAddr.Text
            ' Interface Clear is sent after the address change.
            Call SendIFC(BD)
        Else

            Beep()
            txtResults.Text = "Improper value for the Controller Address, please reenter"
            GoTo endset
        End If
endset:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Serial-polls the selected device and shows its status byte.
	''' </summary>
	Private Sub cmdSPoll_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSPoll.Click
        txtError.Visible = False
        Dim serialpoll As Short

        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndSPoll
        End If

        combCmd.Text = ""

        Call ReadStatusByte(BD, addr, serialpoll)
        If (ibsta And &H8000) Then
            Call gpiberr("SPoll Error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            txtResults.Text = "Serial poll response for device" & Str(Device) & " = " & Str(serialpoll)
        End If
EndSPoll:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Sends a Group Execute Trigger to addr.
	''' </summary>
	Private Sub cmdTrig_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTrig.Click
        txtError.Visible = False
        combCmd.Text = ""
        If FoundFlg = 0 Then
            txtResults.Text = "No devices found. Use Findlstn or enter and set a device address"
            txtError.Visible = False
            Beep()
            GoTo EndTrig
        End If
        Call Trigger(BD, addr)
        If (ibsta And &H8000) Then
            Call gpiberr("Trigger Error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            txtError.Visible = False
            txtResults.Text = "GET sent to device" & Str(Device)
        End If
EndTrig:
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Initialises the board in a fixed order: IFC, read the controller address, assert REN, read
	''' and snap the timeout. Then it chooses a device and enables the buttons.
	''' </summary>
	Private Sub Form1_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        'This routine initializes the GPIB Communication controller and
        'interface
        ' Every bus button stays disabled until initialisation finishes. Any failure jumps to
        ' EndTrig and leaves them disabled.
        cmdSetCtlr.Enabled = False
        cmdSet.Enabled = False
        cmdSend.Enabled = False
        cmdRead.Enabled = False
        cmdIDNtst.Enabled = False
        cmdIDNtstoff.Enabled = False
        cmdCmdtst.Enabled = False
        cmdCmdtstoff.Enabled = False
        cmdIFC.Enabled = False
        cmdDevClr.Enabled = False
        cmdTrig.Enabled = False
        cmdDevClr.Enabled = False
        cmdSPoll.Enabled = False
        cmdFindLstn.Enabled = False
        cmdFindRQS.Enabled = False
        cmdAllPoll.Enabled = False
        cmdRST.Enabled = False
        cmdCLS.Enabled = False
        frmTimeout.Enabled = False
        ' Creates the 100-space receive buffer that cmdRead_Click copies.
        SPACE100S = Space(100)
        NL = vbCrLf
        txtRev.Text = "Revised S5" & frm1Explore.Revdate
        txtError.Text = ""
        txtResults.Text = ""
        combCmd.Text = ""
        OutFlag = 0

        ' An empty device list until FindLstn or the dev branch below fills it.
        FoundFlg = 0
        Devlist(0) = -1
        bddev = BD
        psaddr = frm1Explore.psaddr
        Device = frm1Explore.psaddr
        txtAddr.Text = frm1Explore.psaddr
        frmCtlrAddr.Text = "GPIB" & Str(BD) & " Address"

        ' End-of-string byte given to every ibdev call; 10 is the LF character code.
        eos = 10
        txtCtlrAddr.Text = "0"
        Testnum = 100
        IDNTestFlg = 0
        CMDloopFlg = 0
        txtCount.Visible = False
        LpCount = 0
        cmdExit.Enabled = True
        ckCR.CheckState = CheckState.Unchecked
        ckLF.CheckState = CheckState.Checked
        ckRen.CheckState = CheckState.Checked
        ckAutoQuery.CheckState = CheckState.Checked
        ckByteCnt.CheckState = CheckState.Unchecked
        ckLFTerm.CheckState = CheckState.Checked
        ckCRTerm.CheckState = CheckState.Unchecked
        txtResults.Enabled = True
        txtError.Enabled = False
        lblEOI.Enabled = False
        lblATN.Enabled = False
        lblSRQ.Enabled = False
        lblREN.Enabled = False
        lblIFC.Enabled = False
        lblNRFD.Enabled = False
        lblNDAC.Enabled = False
        lblDAV.Enabled = False
        IDNTestFlg = 0
        CMDloopFlg = 0
        ' Adds the preset queries to the command box.
        combCmd.Items.Insert(0, "*esr?")
        combCmd.Items.Insert(1, "*idn?")
        combCmd.Items.Insert(2, "*stb?")

        ' The first bus call. A failure here leaves every bus button disabled.
        Call SendIFC(BD)
        If (ibsta And &H8000) Then
            Call gpiberr("SendIFC error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo EndTrig
        End If
        bud = BD
        ' Reads board option &H1 into Ctlraddr, which is then shown in the controller box.
        ibask(bud, &H1, Ctlraddr)
        If (ibsta And &H8000) Then
            Call gpiberr("ibask error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo EndTrig
        End If
        txtCtlrAddr.Text = Str(Ctlraddr)
        txtError.Visible = False

        Dim v As Short

        v = 1
        ' Asserts REN at start-up, which matches the checked ckRen box.
        ibsre(bud, v)
        If (ibsta And &H8000) Then
            Call gpiberr("ibsre Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo EndTrig
        End If
        ckRen.CheckState = CheckState.Checked
        txtError.Visible = False
        ' Every option is cleared first so that checking one below raises CheckedChanged, and
        ' TMOSub then writes vtmo to the board.
        frmTimeout.Enabled = True
        optTMO_0.Checked = False
        optTMO_1.Checked = False
        optTMO_2.Checked = False
        optTMO_3.Checked = False
        optTMO_4.Checked = False
        optTMO_5.Checked = False
        ' Reads option 3 into vtmo and snaps it to a radio value. Example: 7 becomes 9 (optTMO_0),
        ' 15 becomes 13 (optTMO_4), and 0 stays 0 (optTMO_5).
        ibask(BD, 3, vtmo)
        If vtmo = 0 Then
            optTMO_5.Checked = True
        ElseIf vtmo <= 9 Then
            vtmo = 9
            optTMO_0.Checked = True
        ElseIf vtmo = 10 Then
            optTMO_1.Checked = True

        ElseIf vtmo = 11 Then
            optTMO_2.Checked = True
        ElseIf vtmo = 12 Then
            optTMO_3.Checked = True
        ElseIf vtmo >= 13 Then
            vtmo = 13
            optTMO_4.Checked = True
        End If
        ' ibsta here comes from the latest bus call, which includes the ibtmo issued by TMOSub
        ' when a radio button was checked.
        If (ibsta And &H8000) Then
            Call gpiberr("ibtmo Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            GoTo EndTrig

        End If
        ' A dev value of -1 means no device was passed in, so a bus search is run. Any other value
        ' becomes a one-entry device list.
        If Val(dev) = -1 Then
            Call cmdFindLstn_Click(cmdFindLstn, New System.EventArgs())
            If FoundFlg = 1 Then
                dev = founddev
                addr = founddev
            End If
        Else
            txtResults.Text = ""
            FoundFlg = 1
            FoundNum = 1
            founddev = dev
            Devlist(0) = Val(dev)
            Devlist(1) = -1
        End If
        txtAddr.Text = psaddr
        cmdSetCtlr.Enabled = True
        cmdSet.Enabled = True
        cmdSend.Enabled = True
        cmdRead.Enabled = True
        cmdIDNtst.Enabled = True
        cmdCmdtst.Enabled = True
        cmdIFC.Enabled = True
        cmdDevClr.Enabled = True
        cmdTrig.Enabled = True
        cmdDevClr.Enabled = True
        cmdSPoll.Enabled = True
        cmdFindLstn.Enabled = True
        cmdFindRQS.Enabled = True
        cmdAllPoll.Enabled = True
        cmdRST.Enabled = True
        cmdCLS.Enabled = True
        ' FirstTimeFlg is set only when setup finishes without an error jump.
        FirstTimeFlg = 1

' Help setup and the signal refresh run even after a failed initialisation.
EndTrig:
        HelpProvider1.SetHelpString(Me.cmdHelp, "Press here for help")
        HelpProvider1.SetShowHelp(Me.cmdHelp, True)
        Me.HelpButton = True
       
        GPIBSignals()
    End Sub
	
	''' <summary>
	''' Runs one pass of each active loop. The IDN loop sends *IDN? and reads the reply; the command
	''' loop sends the combo text and reads when Auto Query applies. A pass then bumps the visible
	''' count.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Timer1.Tick
        Dim Ftrmout As Short
        Dim OUTSTR As String
        If (CMDloopFlg = 0 And IDNTestFlg = 0) Then

            txtCount.Visible = False
            LpCount = 0
            Exit Sub
        Else
            ' A halted loop keeps its flags and count until a loop button or IFC clears them.
            If TestHalt = 1 Then
                Exit Sub
            End If
            ' Both loops can be on at once, in which case one tick sends *IDN? and then the
            ' command.
            If IDNTestFlg = 1 Then
                OUTSTR = "*IDN?"
                If ckCR.CheckState = CheckState.Checked Then
                    OUTSTR = OUTSTR & Chr(13)
                End If
                If ckLF.CheckState = CheckState.Checked Then
                    OUTSTR = OUTSTR & Chr(10)
                End If
                'This command sends the byte count to the first EOI
                Ftrmout = 2
                Call Send(BD, addr, OUTSTR, Ftrmout)
                If (ibsta And &H8000) Then
                    Call gpiberr("Send error")
                    txtError.Text = RetMsg
                    txtError.Visible = True
                    TestHalt = 1
                Else
                    txtError.Visible = False
                    Call cmdRead_Click(cmdRead, New System.EventArgs())
                End If
            End If
            ' An empty command box skips the send but still reaches Endtick, so the count still
            ' goes up.
            If CMDloopFlg = 1 Then
                If combCmd.Text = "" Then
                    Beep()
                    txtError.Text = "Command box empty"
                    txtError.Visible = True
                    GoTo Endtick
                End If
                txtError.Visible = False
                OUTSTR = combCmd.Text
                If ckCR.CheckState = CheckState.Checked Then
                    OUTSTR = OUTSTR & Chr(13)
                End If
                If ckLF.CheckState = CheckState.Checked Then
                    OUTSTR = OUTSTR & Chr(10)
                End If
                'This command sends the byte count to the first EOI
                Ftrmout = 2
                Call Send(BD, addr, OUTSTR, Ftrmout)
                If (ibsta And &H8000) Then
                    Call gpiberr("Send error")
                    txtError.Text = RetMsg
                    txtError.Visible = True
                    TestHalt = 1
                    GoTo Endtick
                End If
                txtError.Visible = False
                If ckAutoQuery.CheckState = CheckState.Checked And InStr(OUTSTR, "?") <> 0 Then
                    Call cmdRead_Click(cmdRead, New System.EventArgs())
                Else
                    txtResults.Text = "Sent string => " & OUTSTR
                End If
            End If
' Reached after each pass that is not halted, whether it succeeded or failed.
Endtick:
            txtCount.Visible = True
            lblCount.Visible = True
            LpCount = LpCount + 1
            txtCount.Text = LpCount
            GPIBSignals()
        End If

    End Sub
	
	''' <summary>
	''' Any edit to the address box makes Set available again.
	''' </summary>
	Private Sub txtAddr_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtAddr.TextChanged
        cmdSet.Enabled = True
    End Sub
	
	''' <summary>
	''' Pressing Enter in the command box sends it, as if Send were clicked. The key is still passed
	''' on to the box.
	''' </summary>
	Private Sub combCmd_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles combCmd.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then Call cmdSend_Click(cmdSend, New System.EventArgs())
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The handlers below keep each pair of boxes exclusive (ckCR/ckLF, ckCRTerm/ckLFTerm).
    ''' Checking one clears the other, but both may be left unchecked.
    ''' </summary>
    Private Sub ckLF_CheckedChanged(sender As Object, e As EventArgs) Handles ckLF.CheckedChanged
        If ckLF.CheckState = CheckState.Checked Then
            ckCR.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub ckCR_CheckedChanged(sender As Object, e As EventArgs) Handles ckCR.CheckedChanged
        If ckCR.CheckState = CheckState.Checked Then
            ckLF.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub ckCRTerm_CheckedChanged(sender As Object, e As EventArgs) Handles ckCRTerm.CheckedChanged
        If ckCRTerm.CheckState = CheckState.Checked Then
            ckLFTerm.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub ckLFTerm_CheckedChanged(sender As Object, e As EventArgs) Handles ckLFTerm.CheckedChanged
        If ckLFTerm.CheckState = CheckState.Checked Then
            ckCRTerm.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Periodic refresh of the bus-line labels. It is cheap because GPIBSignals redraws only on a
    ''' change.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        GPIBSignals()
    End Sub

    ''' <summary>
    ''' Each timeout option stores its code in vtmo and applies it at once through TMOSub; the codes
    ''' run from 9 to 13, with 0 for optTMO_5.
    ''' </summary>
    Private Sub optTMO_0_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_0.CheckedChanged
        If optTMO_0.Checked Then
            vtmo = 9
            Call TMOSub()
        End If
    End Sub

    Private Sub optTMO_1_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_1.CheckedChanged
        If optTMO_1.Checked Then
            vtmo = 10
            Call TMOSub()
        End If
    End Sub

    Private Sub optTMO_2_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_2.CheckedChanged
        If optTMO_2.Checked Then
            vtmo = 11
            Call TMOSub()
        End If
    End Sub

    Private Sub optTMO_3_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_3.CheckedChanged
        If optTMO_3.Checked Then
            vtmo = 12
            Call TMOSub()
        End If
    End Sub

    Private Sub optTMO_4_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_4.CheckedChanged
        If optTMO_4.Checked Then
            vtmo = 13
            Call TMOSub()
        End If
    End Sub

    Private Sub optTMO_5_CheckedChanged(sender As Object, e As EventArgs) Handles optTMO_5.CheckedChanged
        If optTMO_5.Checked Then
            vtmo = 0
            Call TMOSub()
        End If
    End Sub

    ''' <summary>
    ''' v is shared by ckRen_CheckStateChanged. cmdIFC_Click and Form1_Load declare their own local
    ''' v.
    ''' </summary>
    Dim v As Integer
    Const winPictureBox As Integer = 2016002
    Const winCommandButton As Integer = 2007557
    Dim Outbuf As String
    Dim Inbuf As String
    ''' <summary>
    ''' Two-entry list; ckRen_CheckStateChanged sets entry 1 to -1.
    ''' </summary>
    Dim alist(1) As Integer
    ''' <summary>
    ''' Applies vtmo to the board, and to the device descriptor as well when a device has been set,
    ''' so that both use the same timeout.
    ''' </summary>
    Public Sub TMOSub()
        txtError.Visible = False
        ibtmo(bud, vtmo)
        If (ibsta And &H8000) Then
            Call gpiberr("ibtmo Error")
            txtError.Text = RetMsg
            txtError.Visible = True
        Else
            ' ud is configured only once FoundFlg shows that a device address was accepted.
            If FoundFlg = 1 Then
                ibconfig(ud, 3, vtmo)
            End If
        End If
        GPIBSignals()
    End Sub
End Class
