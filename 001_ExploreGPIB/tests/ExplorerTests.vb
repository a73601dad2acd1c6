Imports ExploreGPIB

''' <summary>
''' Each test starts the Explorer through the Harness on a fresh GPIBDIR, so a test that needs an
''' existing GPIB.INI must write and save it with AccessFuncs before it calls Explorer.
''' </summary>
Public Class ExplorerTests
    Inherits Harness

    <Fact>
    Public Sub FirstStartWritesGpibIniAndDrawsTheTree()
        Dim form As frm1Explore = Explorer()
        Dim sn As String = ""
        Dim model As Integer
        ' With no GPIB.INI present, the start writes one: the three attached cards go into slots 0
        ' to 2 with their serials, and key &H300 of slot 2 holds &H103.
        Assert.True(File.Exists(Path.Combine(Dir, "GPIB.INI")))
        AccessFuncs.IbSn(0, 0, sn)
        Assert.Equal("US1001", sn)
        AccessFuncs.IbSn(1, 0, sn)
        Assert.Equal("U2K501", sn)
        AccessFuncs.IbSn(2, 0, sn)
        AccessFuncs.Ibask(1, 2, &H300, model)
        Assert.Equal("LPC042", sn)
        Assert.Equal(&H103, model)
        Assert.Equal({"My Computer"}, Texts(form.treeGPIB.Nodes))
        Assert.Equal({"GPIB0", "GPIB1", "GPIB2"}, Texts(form.treeGPIB.Nodes(0).Nodes))
        ' Instruments are listed under the card they sit on; INST1's 502 is primary 5 with
        ' secondary 02.
        Assert.Equal({"INST0, Addr  5", "INST1, Addr  502", "INST2, Addr  9"}, Texts(Node(form, "GPIB0").Nodes))
        Assert.Equal({"INST0, Addr  12"}, Texts(Node(form, "GPIB2").Nodes))
    End Sub

    <Fact>
    Public Sub LaterStartMatchesCardsBySerialAndMarksThemActive()
        ' The slot order differs from the hardware order: LPC042 is slot 0 here, so GPIB0 shows
        ' the LPCI card's instrument at 12, while GONE01 names a card that is not attached.
        Dim serials() As String = {"LPC042", "US1001", "U2K501", "GONE01"}
        Dim active As Integer
        AccessFuncs.Ibcreate()
        For slot As Integer = 0 To 3
            AccessFuncs.Ibname(1, slot, 1, "GPIB" & slot)
            AccessFuncs.IbSn(slot, 1, serials(slot))
            ' Key 1000 is preset to 1 in every slot, so the checks below show that the start
            ' clears it for the missing card and leaves it at 1 for the cards it finds.
            AccessFuncs.Ibconfig(1, slot, 1000, 1)
        Next
        AccessFuncs.Ibsave()
        Dim form As frm1Explore = Explorer()
        Assert.Equal({"GPIB0", "GPIB1", "GPIB2"}, Texts(form.treeGPIB.Nodes(0).Nodes))
        Assert.Equal({"INST0, Addr  12"}, Texts(Node(form, "GPIB0").Nodes))
        AccessFuncs.Ibask(1, 0, 1000, active)
        Assert.Equal(1, active)
        AccessFuncs.Ibask(1, 3, 1000, active)
        Assert.Equal(0, active)
    End Sub

    <Fact>
    Public Sub FirstStartKeepsSixteenControllersWhenTheFullFileIsKept()
        Dim hardware As String = Path.Combine(Dir, "hardware.txt")
        ' Sixteen extra USB1 cards are placed ahead of the sample cards, which is more than the 16
        ' slots can hold.
        File.WriteAllText(hardware, String.Concat(Enumerable.Range(1, 16).Select(Function(i) "488-USB1 " & i & " UA" & i & vbLf)) & File.ReadAllText(hardware))
        ' Cancel answers the full-file box; the single caption shows that the box opened once, and
        ' the tree keeps the 16 filled slots, GPIB0 to GPIB15.
        Dim captions As List(Of String) = Answer("Cancel")
        Dim form As frm1Explore = Explorer()
        Assert.Equal({"GPIB.INI file full"}, captions)
        Assert.Equal(Enumerable.Range(0, 16).Select(Function(i) "GPIB" & i), Texts(form.treeGPIB.Nodes(0).Nodes))
    End Sub

    <Fact>
    Public Sub DecliningANewControllerStillMatchesTheOthers()
        AccessFuncs.Ibcreate()
        AccessFuncs.Ibname(1, 0, 1, "GPIB0")
        AccessFuncs.IbSn(0, 1, "LPC042")
        AccessFuncs.Ibsave()
        ' The INI holds only the LPCI card, so the USB and USB2 cards each raise a new-controller
        ' box, in that order; No skips the USB card and Yes adds the USB2 card as GPIB1, which
        ' carries the instruments at 7 and 14.
        Dim captions As List(Of String) = Answer("No", "Yes")
        Dim form As frm1Explore = Explorer()
        Assert.Equal({"Found New USB GPIB Ctlr not in the Configuration File", "Found New USB2 GPIB Ctlr not in the Configuration File"}, captions)
        Assert.Equal({"GPIB0", "GPIB1"}, Texts(form.treeGPIB.Nodes(0).Nodes))
        Assert.Equal({"INST0, Addr  7", "INST1, Addr  14"}, Texts(Node(form, "GPIB1").Nodes))
    End Sub

    <Fact>
    Public Sub RefreshTreeRescansAndRedraws()
        Dim form As frm1Explore = Explorer()
        Dim hardware As String = Path.Combine(Dir, "hardware.txt")
        ' The new line goes in before the LPCI card's line, so it adds an instrument at 15 to the
        ' card listed just above, which the tree shows as GPIB1.
        File.WriteAllText(hardware, File.ReadAllText(hardware).Replace("488-LPCI 0", "15 Acme,NEW-1,1,1" & vbLf & "488-LPCI 0"))
        form.cmdScan.PerformClick()
        Assert.Equal({"GPIB0", "GPIB1", "GPIB2"}, Texts(form.treeGPIB.Nodes(0).Nodes))
        Assert.Equal({"INST0, Addr  7", "INST1, Addr  14", "INST2, Addr  15"}, Texts(Node(form, "GPIB1").Nodes))
    End Sub

    <Fact>
    Public Sub MyComputerListsGpibIni()
        Dim form As frm1Explore = Explorer()
        ' GPIB0 is selected first so that setting the root is a change of selection and the root's
        ' handler runs.
        form.treeGPIB.SelectedNode = Node(form, "GPIB0")
        form.treeGPIB.SelectedNode = Node(form)
        Assert.Contains("Ctlr = GPIB0, Model 488-USB,   S/N US1001, Active", form.txtProperties.Text)
        Assert.Contains("Ctlr = GPIB1, Model 488-USB2, S/N U2K501, Active", form.txtProperties.Text)
        Assert.Contains("Ctlr = GPIB2, Model 488-LPCI,   S/N LPC042, Active", form.txtProperties.Text)
        ' Communicate is disabled while the root is selected.
        Assert.False(form.cmdComm.Enabled)
    End Sub

    <Fact>
    Public Sub ControllerNodeShowsNameModelAndAdjustedSerial()
        Dim form As frm1Explore = Explorer()
        form.treeGPIB.SelectedNode = Node(form, "GPIB0")
        Assert.Contains("S/N = US1001", form.txtProperties.Text)
        form.treeGPIB.SelectedNode = Node(form, "GPIB1")
        Assert.Contains("Device Name = GPIB1", form.txtProperties.Text)
        Assert.Contains("Model = 488-USB2", form.txtProperties.Text)
        ' The tree shows serials in a form that differs from what GPIB.INI stores: U2K501 appears
        ' as U211501 and LPC042 as LP03042.
        Assert.Contains("S/N = U211501", form.txtProperties.Text)
        form.treeGPIB.SelectedNode = Node(form, "GPIB2")
        Assert.Contains("S/N = LP03042", form.txtProperties.Text)
        Assert.True(form.cmdConfig.Enabled)
    End Sub

    <Fact>
    Public Sub InstrumentNodeShowsAddressAndIdnReply()
        Dim form As frm1Explore = Explorer()
        form.treeGPIB.SelectedNode = Node(form, "GPIB0", "INST1, Addr  502")
        Assert.Contains("GPIB Address =  502", form.txtProperties.Text)
        Assert.Contains("IDN Msg = Contoso,SCOPE-9,2077,2.10", form.txtProperties.Text)
        form.treeGPIB.SelectedNode = Node(form, "GPIB1", "INST1, Addr  14")
        ' The instrument at 14 on GPIB1 gives no reply to *IDN?, and the panel reports that in
        ' place of an IDN line.
        Assert.Contains("Instrument did not reply to '*IDN?'", form.txtProperties.Text)
    End Sub

    <Fact>
    Public Sub ConfigureWritesAddressAndTimeoutAndRebuildsTheTree()
        Dim form As frm1Explore = Explorer()
        form.treeGPIB.SelectedNode = Node(form, "GPIB0")
        ' WhileModal's timer fires only once the dialog's modal loop is pumping, so the lambda
        ' fills in and submits the dialog that cmdConfig opened.
        WhileModal(form.cmdConfig, Sub(dialog)
                                       dialog.txtPad.Text = "5"
                                       dialog.txtTmo.Text = "11"
                                       dialog.cmdOK.PerformClick()
                                   End Sub)
        ' With the controller moved to 5, the instrument at 5 and the one at 502, which shares
        ' primary 5, drop out, and only 9 is left.
        Assert.Equal({"INST0, Addr  9"}, Texts(Node(form, "GPIB0").Nodes))
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0")
        Assert.Equal(" 5", kybd.txtCtlrAddr.Text)
        ' Timeout code 11 is the code optTMO_2 stands for, as mapped in
        ' TimeoutChoicesSetTheBoardTimeout.
        Assert.True(kybd.optTMO_2.Checked)
    End Sub

    <Fact>
    Public Sub ConfigureRefusesABadAddressAndCancelWritesNothing()
        Dim form As frm1Explore = Explorer()
        Dim message As String = ""
        Dim pad As Integer
        form.treeGPIB.SelectedNode = Node(form, "GPIB1")
        WhileModal(form.cmdConfig, Sub(dialog)
                                       Assert.Contains("S/N = U211501", dialog.lblCtlr.Text)
                                       dialog.txtPad.Text = "31"
                                       dialog.cmdOK.PerformClick()
                                       message = dialog.lblMsg.Text
                                       dialog.cmdCancel.PerformClick()
                                   End Sub)
        ' 31 is one past the 0 to 30 range, so OK keeps the dialog open with this message, and
        ' Cancel then closes it.
        Assert.Equal("Primary address outside of 0 to 30, please reenter", message)
        ' Ibload rereads the file, so the 0 checked below is what is on disk for slot 1, unchanged
        ' by the refused entry.
        AccessFuncs.Ibload()
        AccessFuncs.Ibask(1, 1, 1, pad)
        Assert.Equal(0, pad)
    End Sub

    <Fact>
    Public Sub VerifyReportsTheInstallationOnceAndHides()
        Dim form As frm1Explore = Explorer()
        form.cmdVerify.PerformClick()
        Dim verify As frm4Verify = Global.ExploreGPIB.My.MyProject.Forms.frm4Verify
        verify.cmdTest.PerformClick()
        verify.cmdTest.PerformClick()
        ' Replace turns the box's mixed line endings into CrLf before the prefix is compared.
        Assert.StartsWith("GPIBDIR found" & vbCrLf & "GPIB.INI file found in GPIBDIR folder" & vbCrLf & "GPIB-32 DLL found in current directory" & vbCrLf, verify.txtResults.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
        ' One GPIBDIR line after two Test clicks shows that the second run does not append a
        ' second report.
        Assert.Equal(1, verify.txtResults.Text.Split({"GPIBDIR found"}, StringSplitOptions.None).Length - 1)
        verify.cmdClose.PerformClick()
        ' Close hides the window; this check looks only at Visible.
        Assert.False(verify.Visible)
    End Sub

    <Fact>
    Public Sub CommunicateOpensTheKeyboardOnTheSelectedInstrumentOrController()
        Dim kybd As frm3GPIBkybd = Keyboard("GPIB0", "INST1, Addr  502")
        Assert.Equal("502", kybd.txtAddr.Text)
        ' 98 * 256 + 5 = 25093: primary 5 sits in the low byte, and secondary 02 is coded as 96 +
        ' 2 = 98 in the high byte, as GPIB codes secondary addresses.
        Assert.Equal(98 * 256 + 5, Module1.addr)
        kybd.combCmd.Text = "*idn?"
        kybd.cmdSend.PerformClick()
        Assert.Equal("Contoso,SCOPE-9,2077,2.10", kybd.txtResults.Text)
        kybd.cmdExit.PerformClick()
        kybd = Keyboard("GPIB0")
        ' When opened on the controller node, the keyboard window runs FindLstn by itself and
        ' reports the three GPIB0 instruments.
        Assert.StartsWith("FindLstn: Found 3 devices", kybd.txtResults.Text)
    End Sub
End Class
