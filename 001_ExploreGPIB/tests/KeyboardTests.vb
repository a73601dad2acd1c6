Imports ExploreGPIB

''' <summary>
''' The keyboard window, opened from the Explorer on GPIB0 (5, 502, 9 srq) or GPIB1 (7 with a NUL
''' in its reply, 14).
''' </summary>
Public Class KeyboardTests
    Inherits Harness

    <Fact>
    Public Sub FindLstnListsTheListenersAndLeavesTheControllerOut()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB1", "INST0, Addr  7")
        kybd.cmdFindLstn.PerformClick()
        ' The controller sits at address 0, so both instruments, at 7 and 14, are found and the
        ' window asks for a choice.
        Assert.Equal("FindLstn: Found 2 devices at addresses =  7  14 " & vbCrLf & "Multiple devices found! Enter correct device address and press SET button.", kybd.txtResults.Text)
        kybd.txtCtlrAddr.Text = "7"
        ' Once the controller itself is at 7, FindLstn skips that address, finds only 14 and uses
        ' the singular wording.
        kybd.cmdSetCtlr.PerformClick()
        kybd.cmdFindLstn.PerformClick()
        Assert.Equal("FindLstn: Found 1 device at address =  14 ", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub SetDeviceAddressAcceptsAListenerAndRefusesTheRest()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        ' 0 is refused because it is the GPIB0 controller's own address here.
        kybd.txtAddr.Text = "0"
        kybd.cmdSet.PerformClick()
        Assert.Equal("New Device address same as Controller's address,  please reenter", kybd.txtResults.Text)
        ' 31 lies in neither 0 to 30 nor 100 to 3030; the second range takes
        ' primary-with-secondary forms such as 502.
        kybd.txtAddr.Text = "31"
        kybd.cmdSet.PerformClick()
        Assert.Equal("Device Address outside of 0 to 30 or 100 to 3030 range, please reenter", kybd.txtResults.Text)
        kybd.txtAddr.Text = "17"
        kybd.cmdSet.PerformClick()
        Assert.StartsWith("Device not present at address  17.", kybd.txtResults.Text)
        ' A refused address leaves FoundFlg at 0.
        Assert.Equal(0, kybd.FoundFlg)
        kybd.txtAddr.Text = "502"
        kybd.cmdSet.PerformClick()
        Assert.Equal("Device Address =>  502", kybd.txtResults.Text)
        ' Accepting 502 stores the packed value 25093 in Module1.addr, and the Send that follows
        ' goes to that address.
        Assert.Equal(98 * 256 + 5, Module1.addr)
        kybd.combCmd.Text = "*idn?"
        kybd.cmdSend.PerformClick()
        Assert.Equal("Contoso,SCOPE-9,2077,2.10", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub SetControllerAddressWritesTheBoardOrRefuses()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        Dim pad As Integer
        kybd.txtCtlrAddr.Text = "3"
        kybd.cmdSetCtlr.PerformClick()
        Assert.Equal("Controller Address => 3", kybd.txtResults.Text)
        ' ibask with board 0 and option 1 reads back the primary address that Set wrote to the
        ' board.
        GPIB32Funcs.ibask(0, 1, pad)
        Assert.Equal(3, pad)
        kybd.txtCtlrAddr.Text = "31"
        kybd.cmdSetCtlr.PerformClick()
        Assert.Equal("Improper value for the Controller Address, please reenter", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub SendQueriesWithAutoQueryAndTheTerminatorsExcludeEachOther()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.combCmd.Text = "*idn?"
        ' OnKeyPress is protected, so reflection raises it with Enter (char 13); Enter sends the
        ' command, and with AutoQuery on the reply is read as well.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(kybd.combCmd, {New KeyPressEventArgs(ChrW(13))})
        Assert.Equal("Contoso,DMM-100,1001,1.02", kybd.txtResults.Text)
        ' Checking CR clears LF, and the later LF check clears CR, so at most one terminator is
        ' on.
        kybd.ckCR.Checked = True
        Assert.False(kybd.ckLF.Checked)
        kybd.ckAutoQuery.Checked = False
        kybd.cmdSend.PerformClick()
        ' With AutoQuery off, Send only writes, and it echoes the string with the CR terminator
        ' added.
        Assert.Equal("Send String => *idn?" & vbCr, kybd.txtResults.Text)
        kybd.ckLF.Checked = True
        Assert.False(kybd.ckCR.Checked)
    End Sub

    <Fact>
    Public Sub ReadShowsTheReplyWithItsOptions()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB1", "INST0, Addr  7")
        ' Device 7 on GPIB1 replies with a NUL after COUNTER.
        kybd.ckAutoQuery.Checked = False
        kybd.ckByteCnt.Checked = True
        kybd.combCmd.Text = "*idn?"
        kybd.cmdSend.PerformClick()
        kybd.cmdRead.PerformClick()
        ' 25 bytes are the 24 shown characters plus the trailing LF; the NUL is counted and shown
        ' as '*'.
        Assert.Equal("Contoso,COUNTER*A,88,0.9" & vbCrLf & "Byte count=  25" & vbCrLf & "Null found and converted to '*'", kybd.txtResults.Text)
        kybd.ckCRTerm.Checked = True
        Assert.False(kybd.ckLFTerm.Checked)
        kybd.ckDispAll.Checked = True
        kybd.ckByteCnt.Checked = False
        kybd.cmdSend.PerformClick()
        kybd.cmdRead.PerformClick()
        ' DispAll keeps that LF in the text, so it comes right before the CrLf that starts the
        ' note.
        Assert.Equal("Contoso,COUNTER*A,88,0.9" & vbLf & vbCrLf & "Null found and converted to '*'", kybd.txtResults.Text)
        ' Nothing is pending for this read, so it fails; &d49184 is &HC020, which gpiberr names as
        ' the ERR (&H8000), TIMO (&H4000) and CIC (&H20) bits, with iberr 6.
        kybd.cmdRead.PerformClick()
        Assert.Equal("Receive Error,  GPIB32Funcs.ibsta = &d49184 <  ERR TIMO CIC  >, GPIB32Funcs.iberr = 6 EABO <Operation aborted>, GPIB32Funcs.ibcnt = 0", kybd.txtError.Text)
    End Sub

    <Fact>
    Public Sub SendRstClearsTheOutputQueue()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.ckAutoQuery.Checked = False
        kybd.combCmd.Text = "*idn?"
        kybd.cmdSend.PerformClick()
        ' *RST drops the reply queued by the unread *idn?, so the read that follows fails.
        kybd.cmdRST.PerformClick()
        Assert.Equal("*RST sent to device 5", kybd.txtResults.Text)
        kybd.cmdRead.PerformClick()
        Assert.StartsWith("Receive Error", kybd.txtError.Text)
    End Sub

    <Fact>
    Public Sub SendClsClearsTheEventRegister()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.combCmd.Text = "BOGUS"
        ' BOGUS is not a device command; after *CLS, the *esr? query answers 0.
        kybd.cmdSend.PerformClick()
        kybd.cmdCLS.PerformClick()
        Assert.Equal("*CLS sent to device 5", kybd.txtResults.Text)
        kybd.combCmd.Text = "*esr?"
        kybd.cmdSend.PerformClick()
        Assert.Equal("0", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub SendIfcStopsTheLoops()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.cmdIDNtst.PerformClick()
        ' IFC also stops a running IDN loop: its flag goes back to 0 and its start button is
        ' enabled again.
        kybd.cmdIFC.PerformClick()
        Assert.Equal("Interface Clear sent", kybd.txtResults.Text)
        Assert.Equal(0, kybd.IDNTestFlg)
        Assert.True(kybd.cmdIDNtst.Enabled)
    End Sub

    <Fact>
    Public Sub DeviceClearEmptiesTheOutputQueue()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.ckAutoQuery.Checked = False
        kybd.combCmd.Text = "*idn?"
        kybd.cmdSend.PerformClick()
        ' Selected Device Clear drops the queued reply, as *RST does.
        kybd.cmdDevClr.PerformClick()
        Assert.Equal("Selected Device Clear sent to device 5", kybd.txtResults.Text)
        kybd.cmdRead.PerformClick()
        Assert.StartsWith("Receive Error", kybd.txtError.Text)
    End Sub

    <Fact>
    Public Sub TriggerSendsGet()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST1, Addr  502")
        kybd.cmdTrig.PerformClick()
        Assert.Equal("GET sent to device 502", kybd.txtResults.Text)
        ' A trigger that succeeds keeps the error box hidden.
        Assert.False(kybd.txtError.Visible)
    End Sub

    <Fact>
    Public Sub SerialPollClearsTheServiceRequestAndItsLamp()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST2, Addr  9")
        ' Device 9 asserts SRQ in the sample hardware, so the lamp is already lit when the window
        ' opens.
        Assert.True(kybd.lblSRQ.Enabled)
        kybd.cmdSPoll.PerformClick()
        ' 64 is bit 6 (&H40), the request-service bit; the poll clears the request, so the lamp
        ' goes out and a second poll gets 0.
        Assert.Equal("Serial poll response for device 9 =  64", kybd.txtResults.Text)
        Assert.False(kybd.lblSRQ.Enabled)
        kybd.cmdSPoll.PerformClick()
        Assert.Equal("Serial poll response for device 9 =  0", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub AllPollPollsTheFoundDevices()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0")
        kybd.cmdAllPoll.PerformClick()
        ' Each listener found is polled once; 502 appears in its packed form 25093, and only
        ' device 9 answers 64.
        Assert.Equal("All Serial Poll: Responses = Inst 5, 0; Inst 25093, 0; Inst 9, 64", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub FindRqsFindsTheRequestingDeviceOnce()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0")
        kybd.cmdFindRQS.PerformClick()
        Assert.Equal("FindRQS: Device found at address  9 with SPoll response =  64", kybd.txtResults.Text)
        ' The first FindRQS polls away device 9's request, so the second finds SRQ no longer
        ' asserted and polls no device.
        kybd.cmdFindRQS.PerformClick()
        Assert.Equal("FindRQS: SRQ not asserted - no devices polled", kybd.txtResults.Text)
    End Sub

    <Fact>
    Public Sub RenFollowsItsBoxAndLamp()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        Assert.True(kybd.lblREN.Enabled)
        ' Setting CheckState raises the box's change handler, which drives REN and its lamp.
        kybd.ckRen.CheckState = CheckState.Unchecked
        Assert.Equal("REN deasserted", kybd.txtResults.Text)
        Assert.False(kybd.lblREN.Enabled)
        kybd.ckRen.CheckState = CheckState.Checked
        Assert.Equal("REN Asserted", kybd.txtResults.Text)
        Assert.True(kybd.lblREN.Enabled)
    End Sub

    <Fact>
    Public Sub TimeoutChoicesSetTheBoardTimeout()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        Dim choices() As RadioButton = {kybd.optTMO_0, kybd.optTMO_1, kybd.optTMO_2, kybd.optTMO_3, kybd.optTMO_4, kybd.optTMO_5}
        ' optTMO_0 to optTMO_5 map to board timeout codes 9 to 13 and then 0; optTMO_4, code 13,
        ' is checked when the window opens.
        Dim codes() As Integer = {9, 10, 11, 12, 13, 0}
        Dim tmo As Integer
        Assert.True(kybd.optTMO_4.Checked)
        For i As Integer = 0 To 5
            choices(i).Checked = True
            GPIB32Funcs.ibask(0, 3, tmo)
            Assert.Equal(codes(i), tmo)
        Next
    End Sub

    <Fact>
    Public Sub IdnLoopCountsItsQueriesUntilStopped()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.cmdIDNtst.PerformClick()
        ' PumpUntil runs the message loop so the loop's timer can fire, and it gives up after ten
        ' seconds if the count never reaches 2.
        PumpUntil(Function() kybd.LpCount >= 2)
        Assert.Equal("Contoso,DMM-100,1001,1.02", kybd.txtResults.Text)
        Assert.True(kybd.txtCount.Visible)
        kybd.cmdIDNtstoff.PerformClick()
        ' Stopping resets LpCount to 0 and hides the counter.
        Assert.Equal(0, kybd.LpCount)
        Assert.False(kybd.txtCount.Visible)
    End Sub

    <Fact>
    Public Sub CommandLoopRepeatsTheCommandAndReportsAnEmptyBox()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.cmdCmdtst.PerformClick()
        ' With the command box empty, the loop does not start and the window says why.
        Assert.StartsWith("No command specified.", kybd.txtResults.Text)
        kybd.combCmd.Text = "*stb?"
        kybd.cmdCmdtst.PerformClick()
        PumpUntil(Function() kybd.LpCount >= 2)
        Assert.Equal("0", kybd.txtResults.Text)
        kybd.combCmd.Text = ""
        ' Emptying the box while the loop runs is reported in txtError on a later pass.
        PumpUntil(Function() kybd.txtError.Text = "Command box empty")
        Assert.Equal("Command box empty", kybd.txtError.Text)
        kybd.cmdCmdtstoff.PerformClick()
        ' The stop button clears CMDloopFlg.
        Assert.Equal(0, kybd.CMDloopFlg)
    End Sub

    <Fact>
    Public Sub ExitClosesTheKeyboardWindow()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST0, Addr  5")
        kybd.cmdExit.PerformClick()
        Assert.True(kybd.IsDisposed)
        ' After exit, the Explorer's treevalue is the node that is still selected in its tree.
        Assert.Same(Global.ExploreGPIB.My.MyProject.Forms.frm1Explore.treeGPIB.SelectedNode, Global.ExploreGPIB.My.MyProject.Forms.frm1Explore.treevalue)
    End Sub
End Class
