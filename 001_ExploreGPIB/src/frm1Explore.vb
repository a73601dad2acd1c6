Partial Friend Class frm1Explore
    Public Shared model As String
    Public Shared Sn As String
    Public Shared psaddr As Integer
    Public CtlrNum As String
    Public CtlrID As String
    Public bud As Integer
    Public founddev As Long
    Public FoundFlg, FoundNum As Short
    Public Rdg As String
    Public GPIBCtlr As String
    Public err As Integer
    Dim Ctlrlst(10)
    Dim NL As String = Chr(13) & Chr(10)
    Public Revdate As String = "04-01-2011"
    ''' <summary>
    ''' Entries 0 to 30 are used: 30 addresses and a -1 end marker.
    ''' </summary>
    Dim addrlist(32) As Short
    ''' <summary>
    ''' Devlist holds raw listener codes and Devpslist the matching display addresses; both end with
    ''' -1.
    ''' </summary>
    Dim Devlist(64) As Short
    Dim Devpslist(64) As Short
    Dim resplist(64) As Short
    ''' <summary>
    ''' This holds 100 spaces and serves as the reply buffer in cmdQuery.
    ''' </summary>
    Dim SPACE100S As String = Space(100)
    ''' <summary>
    ''' There is one row per slot and GPIBn name. Column 0 holds the model, column 1 the serial, and
    ''' column 2 is set to 1 when the controller is present.
    ''' </summary>
    Dim GPIBCtlrArr As System.Array = System.Array.CreateInstance(GetType(Object), 16, 3)
    Dim FoundCtlrFlg As Integer
    Dim DefaultFuncs(20) As Integer
    Dim DefaultValues(20) As Integer
    Dim CardSn As String
    Dim FileSn As String
    Public treevalue As Object
    Public Shared RefreshFlg As Object
    Public Shared RebuildFlg As Object

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        End 'Stop the program.
    End Sub
    Public Sub New()
        ' Set up the object definitions before initializing rest of form
        InitializeComponent()
        lblREV.Text = "Revised S5 " + Revdate
        cmdComm.Enabled = False
        cmdConfig.Enabled = False
        txtError.Text = ""
        txtError.Visible = False 'Turn off label text
        RebuildFlg = 0
        Dim result As Integer
' Clearing a full file jumps back here, so the whole startup check runs again after a rebuild.
st:
        result = TestGpibDirEnvVar() ' Test if GPIBDIR env, variable exists
        If result = 0 Then
            Dim popup = MessageBox.Show("Reinstall LANTAVIA's 488.2 v3 GPIB Driver", "GPIBDIR variable missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
            Exit Sub 'there is no GPIBDIR env variable so exit
        End If
        result = TestGpibLib()     ' test if GPIB-32.DLL exists and path is ok
        If (result And 1) <> 1 Then
            Dim popup = MessageBox.Show("Uninstall all GPIB drivers and reinstall LANTAVIA's 488.2V3 GPIB Driver", "Wrong or mising GPIB-32.DLL", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If
        Ibload()                ' Open GPIB-32 driver
        ' Bit &H8000 of the status word is the error bit. Every failed driver call in this
        ' constructor ends the program with End after its message.
        If (AccessFuncs.Ibsta And &H8000) Then
            If AccessFuncs.Iberr = 1000 Then
                Dim popup = MessageBox.Show("Reinstall the GPIB Driver", "Unable to find GPIBDIR variable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            ElseIf AccessFuncs.Iberr = 1001 Then
                ' This is reached when Ibload reports error 1001. The file is created and then
                ' filled with the controllers found below.
                Ibcreate()   'create GPIB.INI if needed
                If (AccessFuncs.Ibsta And &H8000) Then
                    Dim popup = MessageBox.Show("Reinstall the GPIB Driver", "Unable to create GPIB Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End
                Else
                    'If No Controller found dialog the fact GPIB Driver only supports LANTAVIA' 488-USB, 488-USB2 and 488-LPCI
                    'BD = 0 Initially and keep looking for USB then LPCI Controllers till BD = 15
                    BD = 0
                    FoundCtlrFlg = False
                    ' On first creation, slots are handed out in the order USB1, USB2, then LPCI.
                    ' BD, and with it each GPIBn name, depends on this order.
                    For y As Integer = 0 To 15
                        Sn = "      "   'Blank out the Serial number array
                        result = USB1FindDev32(y, Sn)
                        ' A device counts only when the call returns 1 and Sn no longer equals the
                        ' blank it was set to. The blank compared must stay the same as the one
                        ' assigned just above.
                        If (result = 1) And (Sn <> "      ") And (BD <= 15) Then
                            GPIBCtlrArr(BD, 0) = "488-USB1"
                            GPIBCtlrArr(BD, 1) = Sn
                            GPIBCtlrArr(BD, 2) = 1 ' USB Controllers can be found automatically
                            FoundCtlrFlg = 1
                            model = "488-USB1"
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check file permissions", "Unable to write defaults to Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            ' The file is saved after every controller, so a later failure still
                            ' leaves the earlier entries written.
                            Ibsave()
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check for file use conflicts", "Unable to save Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            BD = BD + 1
                            ' BD past 15 means all 16 slots are used. OK clears the slots and
                            ' restarts every check from st; Cancel carries on searching, but no
                            ' further controller is added.
                            If BD > 15 Then   'file already has 16 controllers on it. Ask user what to do to compact it
                                Dim popup = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                                If popup = DialogResult.OK Then
                                    RebuildFlg = 1
                                    ClearGPIBini()
                                    GoTo st
                                End If
                            End If
                        End If
                    Next 'End searching for USB Controllers
                    For y As Integer = 0 To 15
                        Sn = "      "
                        result = USB2FindDev32(y, Sn)
                        If (result = 1) And (Sn <> "      ") And (BD <= 15) Then
                            GPIBCtlrArr(BD, 0) = "488-USB2"
                            GPIBCtlrArr(BD, 1) = Sn
                            GPIBCtlrArr(BD, 2) = 1 ' USB Controllers can be found automatically
                            FoundCtlrFlg = 1
                            model = "488-USB2"
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check file permissions", "Unable to write defaults to Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            Ibsave()
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check for file use conflicts", "Unable to save Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            BD = BD + 1
                            If BD > 15 Then   'file already has 16 controllers on it. Ask user what to do to compact it
                                Dim popup = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                                If popup = DialogResult.OK Then
                                    RebuildFlg = 1
                                    ClearGPIBini()
                                    GoTo st
                                End If
                            End If
                        End If
                    Next 'End searching for USB2 Controllers
                    For y As Integer = 0 To 15
                        Sn = "      "
                        result = LPCIFindDev32(y, Sn)
                        If (result = 1) And (Sn <> "      ") And (BD <= 15) Then
                            GPIBCtlrArr(BD, 0) = "488-LPCI"
                            GPIBCtlrArr(BD, 1) = Sn
                            GPIBCtlrArr(BD, 2) = 1 ' LPCI Controllers can be found automatically
                            FoundCtlrFlg = 1
                            model = "488-LPCI"
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check file permissions", "Unable to write defaults to Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            Ibsave()
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Check for file use conflicts", "Unable to save Config File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If

                            BD = BD + 1
                            If BD > 15 Then   'file already has 16 controllers on it. Ask user what to do to compact it
                                Dim popup = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                                If popup = DialogResult.OK Then
                                    RebuildFlg = 1
                                    ClearGPIBini()
                                    GoTo st
                                End If
                            End If
                        End If
                    Next 'End searching for LPCI Controllers
                    If FoundCtlrFlg = False Then
                        Dim popup = MessageBox.Show("Check connections and re-run this program to create the GPIB.INI file", "No GPIB Controllers found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End
                    End If
                End If
            ElseIf AccessFuncs.Iberr = 1002 Then    'See if GPIB.INI file exists
                Dim popup = MessageBox.Show("Reinstall the GPIB Driver", "Unable to read GPIB.INI file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            Else
                Dim popup = MessageBox.Show("Reinstall the GPIB Driver", "Unable to read GPIB.INI file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If
        Else 'No Error on Ibload, so see if we can init. Controller
             ' Check to see that one exists
            RefreshGPIBArray()
            ' This saves the active flags that RefreshGPIBArray just wrote.
            Ibsave()
            If FoundCtlrFlg = False Then
                Dim popup = MessageBox.Show("Check Controller connections and re-run this program", "No GPIB Controllers found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If
        End If
        ' The file is loaded again after the writes above and before the tree is built from
        ' GPIBCtlrArr.
        Ibload()
        RefreshTree()
    End Sub
    ''' <summary>
    ''' This blanks the name and serial of all 16 slots and saves, freeing every slot for
    ''' RefreshGPIBArray. Any failed write ends the program.
    ''' </summary>
    Public Sub ClearGPIBini()
        Dim Sn2 As String = "     "
        Sn = "      "
        For I As Integer = 0 To 15
            'retrieve the controller name and update the global output array
            Ibname(1, I, 1, Sn2)
            If (AccessFuncs.Ibsta And &H8000) Then
                Dim popup = MessageBox.Show("Check for GPIB.ini file use conflicts, I=" + Str(I), "Unable to write to GPIB.ini File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If
            IbSn(I, 1, Sn)
            If (AccessFuncs.Ibsta And &H8000) Then
                Dim popup = MessageBox.Show("Check for GPIB.ini file use conflicts, I=" + Str(I), "Unable to write to GPIB.ini File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End
            End If
        Next
        Ibsave()
        If (AccessFuncs.Ibsta And &H8000) Then
            Dim popup = MessageBox.Show("Check for GPIB.ini file use conflicts", "Unable to save GPIB.ini File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End     'Stop the program.
        End If
    End Sub
    ''' <summary>
    ''' When RefreshFlg is 1, only the array is refreshed, not the tree.
    ''' </summary>
    Public Sub frm1Explore_Activate(ByVal sender As Object, ByVal e As EventArgs)
        If RefreshFlg = 1 Then
            RefreshGPIBArray()
        End If
    End Sub
    Private Sub cmdScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScan.Click

        ' Refresh GPIB Array copy any found controllers from GPIB.INI into the Array  'Dynamically Allocate Memory for the array
        RefreshGPIBArray()
        Ibsave()
        If (AccessFuncs.Ibsta And &H8000) Then
            Dim popup = MessageBox.Show("Check for file use conflicts", "Unable to save GPIB.ini File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End    'Stop the program.
        End If
        ' Here a missing controller is only reported, and the program keeps running.
        If FoundCtlrFlg = False Then
            Dim popup = MessageBox.Show("Check Controller connections and re-run this program", "No GPIB Controllers found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        RefreshTree()
    End Sub
    Private Sub RefreshGPIBArray()
        Dim FoundinList As Integer
        Dim BDName As String
Sys:
        AccessFuncs.LoadGPIBConfig() 'Re-Dim the array then poll the GPIB.ini to get all Controllers
        ' Scan thru GPIB.ini and initialize the BD array with the model #'s and Sn's
        System.Array.Clear(GPIBCtlrArr, 0, 16 * 3)  'clear the Array
        FoundCtlrFlg = False
        FoundinList = 0
        txtProperties.Text = ""
        For I As Integer = 0 To 15
            ' Every slot's active flag (key 1000) is cleared first, so only controllers found now
            ' get marked active below. This is the same &H3E8 key that SetDefaults writes and the
            ' "My Computer" view reads.
            Ibconfig(1, I, 1000, 0) 'Init Active bits to 0 to 'clear all Active controller bits
            If (AccessFuncs.Ibsta And &H8000) Then
                Dim popup = MessageBox.Show("Unable to write to Config File", "Check for file conflicts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End     'Stop the program.
            End If
        Next I
        'Found USB1 controllers Compare the serial numbers to any in the array, otherwise if not found ask to add them
        For I As Integer = 0 To 15
            Sn = "       "
            err = USB1FindDev(I, Sn)
            If (err = 1) And (Sn <> "       ") Then
                model = "488-USB1"
                CardSn = Sn
                FileSn = "       "
                ' This is set for every card that answers, whether or not it is already in the
                ' file. The callers' no-controller message therefore appears only when no card
                ' answers at all.
                FoundCtlrFlg = 1 'a controller got added to the config file.  So set flag
                FoundinList = 0  'Search file for Ctlr card Sn's set FoundinList=1 if found
                For j As Integer = 0 To 15
                    ' Each found card's serial is compared with the serial stored in every slot.
                    ' The first matching slot keeps its number and is marked active.
                    IbSn(j, 0, FileSn) 'Search thru file and look for Sn at j=0 always with port 0
                    If CardSn = FileSn Then
                        GPIBCtlrArr(j, 0) = model
                        GPIBCtlrArr(j, 1) = Sn
                        GPIBCtlrArr(j, 2) = 1
                        FoundinList = 1
                        Ibconfig(1, j, 1000, 1) 'Set Active bit = 1 to 'turn on active controller bits
                        Exit For
                    End If
                Next j
                If (FoundCtlrFlg = 1) And (FoundinList = False) Then 'Ask user if they want to add this found but not configured controller
                    If RebuildFlg = 0 Then 'If clearing the GPIB.ini don't ask to add controllers
                        Dim popup = MessageBox.Show("Do you want to add it?", "Found New USB GPIB Ctlr not in the Configuration File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
                        ' Any answer but Yes leaves this controller out and goes on with the next.
                        If popup <> DialogResult.Yes Then
                            Continue For
                        End If
                    End If
                    For j As Integer = 0 To 15
                        BDName = "      "
                        Ibname(1, j, 0, BDName)
                        ' A slot is free when its stored name does not contain "GPIB".
                        ' ClearGPIBini blanks the names, which frees every slot. A new controller
                        ' takes the lowest free slot.
                        If InStr(BDName, "GPIB") = 0 Then  'GPIB name wasn't found in location j
                            BD = j 'If GPIB Name is missing we can write the new GPIB to that file location j
                            GPIBCtlrArr(j, 0) = model
                            GPIBCtlrArr(j, 1) = Sn
                            GPIBCtlrArr(j, 2) = 1
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Unable to write defaults to Config File", "Check for file conflicts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End     'Stop the program.
                            End If
                            FoundinList = 1
                            Exit For  'Exit the FOR loop
                        End If
                    Next
                    ' All 16 slots hold a GPIB name. If the user declines, this controller stays
                    ' out of the file and the scan goes on.
                    If FoundinList = False Then  'GPIB.iniFile was 16 entries deep so need to start a new file
                        Dim popup As Integer = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                        If popup = DialogResult.OK Then
                            RebuildFlg = 1  'Set the flag to clear file and re-do it
                            GoTo Rebuild
                        Else
                            MessageBox.Show("Remove new GPIB Controller", "GPIB.INI file full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            End If
        Next
        'Found USB2 controllers Compare the serial numbers to any in the array, otherwise if not found ask to add them
        For I As Integer = 0 To 15
            Sn = "       "
            err = USB2FindDev(I, Sn)
            If (err = 1) And (Sn <> "       ") Then
                model = "488-USB2"
                CardSn = Sn
                FileSn = "       "
                FoundCtlrFlg = 1 'a controller got added to the config file.  So set flag
                FoundinList = 0  'Search file for Ctlr card Sn's set FoundinList=1 if found
                For j As Integer = 0 To 15
                    IbSn(j, 0, FileSn) 'Search thru file and look for Sn at j=0 always with port 0
                    If CardSn = FileSn Then
                        GPIBCtlrArr(j, 0) = model
                        GPIBCtlrArr(j, 1) = Sn
                        GPIBCtlrArr(j, 2) = 1
                        FoundinList = 1
                        Ibconfig(1, j, 1000, 1) 'Set Active bit = 1 to 'turn on active controller bits
                        Exit For
                    End If
                Next j
                If (FoundCtlrFlg = 1) And (FoundinList = False) Then 'Ask user if they want to add this found but not configured controller
                    If RebuildFlg = 0 Then 'If clearing the GPIB.ini don't ask to add controllers
                        Dim popup = MessageBox.Show("Do you want to add it?", "Found New USB2 GPIB Ctlr not in the Configuration File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
                        If popup <> DialogResult.Yes Then
                            Continue For
                        End If
                    End If
                    For j As Integer = 0 To 15
                        BDName = "        "
                        Ibname(1, j, 0, BDName)
                        If InStr(BDName, "GPIB") = 0 Then  'GPIB name wasn't found in location j
                            BD = j 'If GPIB Name is missing we can write the new GPIB to that file location j
                            GPIBCtlrArr(j, 0) = model
                            GPIBCtlrArr(j, 1) = Sn
                            GPIBCtlrArr(j, 2) = 1
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Unable to write defaults to Config File", "Check for file conflicts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End     'Stop the program.
                            End If
                            FoundinList = 1
                            Exit For  'Exit the FOR loop
                        End If
                    Next
                    If FoundinList = False Then  'GPIB.iniFile was 16 entries deep so need to start a new file
                        Dim popup As Integer = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                        If popup = DialogResult.OK Then
                            RebuildFlg = 1  'Set the flag to clear file and re-do it
                            GoTo Rebuild
                        Else
                            MessageBox.Show("Remove new GPIB Controller", "GPIB.INI file full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            End If
        Next
        'Found LPCI controllers Compare the serial numbers to any in the array, otherwise if not found ask to add them
        For I As Integer = 0 To 15
            Sn = "      "
            err = LPCIFindDev(I, Sn)
            If (err = 1) And (Sn <> "      ") Then
                model = "488-LPCI"
                CardSn = Sn
                FileSn = "      "
                FoundCtlrFlg = 1 'a controller got added to the config file.  So set flag
                FoundinList = 0  'Search file for Ctlr card Sn's set FoundinList=1 if found
                For J As Integer = 0 To 15
                    IbSn(J, 0, FileSn) 'Search thru file and look for Sn at J=0 always with port 0
                    If CardSn = FileSn Then
                        GPIBCtlrArr(J, 0) = model
                        GPIBCtlrArr(J, 1) = Sn
                        GPIBCtlrArr(J, 2) = 1
                        FoundinList = 1
                        Ibconfig(1, J, 1000, 1) 'Set Active bit = 1 to 'turn on active controller bits
                        Exit For
                    End If
                Next J
                If (FoundCtlrFlg = 1) And (FoundinList = False) Then 'Ask user if they want to add this found but not configured controller
                    If RebuildFlg = 0 Then 'If clearing the GPIB.ini don't ask to add controllers
                        Dim popup = MessageBox.Show("Do you want to add it?", "Found New LPCI GPIB Ctlr not in the Configuration File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
                        If popup <> DialogResult.Yes Then
                            Continue For
                        End If
                    End If
                    For J As Integer = 0 To 15
                        BDName = "      "
                        Ibname(1, J, 0, BDName)
                        If InStr(BDName, "GPIB") = 0 Then  'GPIB name wasn't found in location j
                            BD = J 'If GPIB Name is missing we can write the new GPIB to that file location j
                            GPIBCtlrArr(J, 0) = model
                            GPIBCtlrArr(J, 1) = Sn
                            GPIBCtlrArr(J, 2) = 1
                            SetDefaults(BD, model, Sn)
                            If (AccessFuncs.Ibsta And &H8000) Then
                                Dim popup = MessageBox.Show("Unable to write defaults to Config File", "Check for file conflicts", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End
                            End If
                            FoundinList = 1
                            Exit For  'Exit the FOR loop
                        End If
                    Next
                    If FoundinList = False Then  'GPIB.iniFile was 16 entries deep so need to start a new file
                        Dim popup As Integer = MessageBox.Show("GPIB.ini file is full and needs compacting.  Okay to clear and reload the file?", "GPIB.INI file full", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                        If popup = DialogResult.OK Then
                            RebuildFlg = 1  'Set the flag to clear file and re-do it
                            GoTo Rebuild
                        Else
                            MessageBox.Show("Remove new GPIB Controller", "GPIB.INI file full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            End If
        Next
        GoTo Done
' This is reached only when a new controller found no free slot and the user agreed to rebuild.
' The slots are cleared, RebuildFlg goes to 2 and the whole scan restarts at Sys. While RebuildFlg
' is not 0, nobody is asked before a controller is added.
Rebuild:
        If RebuildFlg = 1 Then
            ClearGPIBini()
            RebuildFlg = 2 'After writing Ctlr info into a cleared GPIB.INI, set the
            GoTo Sys
        End If
' A finished rebuild (2, or 1 when the constructor cleared the file) is reset to 0 so later scans
' ask again.
Done:
        If RebuildFlg <> 0 Then
            RebuildFlg = 0
        End If
    End Sub
    Private Sub RefreshTree()
        Dim Bad0 As Integer
        Dim ctr As Integer
        Dim treestr As String
        Dim i As Integer
        ' Children of "My Computer" are indexed by CtlrCtr, not by slot number, because disabled
        ' slots and failed ibfind calls add no node.
        Dim CtlrCtr As Integer : CtlrCtr = 0 'CtlrCtr counts the nodes in the tree for multiple ctlrs
        Dim InstCtr As Integer : InstCtr = 0 'InstCtr counts the number of intruments or board devices

        ' Clearing also removes the designer's "My Computer" node, so it is added again as node 0.
        treeGPIB.Nodes.Clear()        'Delete all the old
        treeGPIB.BeginUpdate()         ' turns off the repaint message and prevents flickering
        treeGPIB.Nodes.Add("My Computer") ' "My Computer" stays as node 0 always
        For i = 0 To 15
            ' Only rows marked 1 are shown. Rows cleared by RefreshGPIBArray hold Nothing and are
            ' skipped.
            If GPIBCtlrArr(i, 2) = 1 Then 'Is enabled
                Name = "GPIB" & LTrim(Str(i)) 'Build Node name from the BD Address
                bud = i
                BD = i
                ibfind(Name, bud)
                If (GPIB32Funcs.ibsta And &H8000) Then
                    Call gpiberr("ibfind error")
                    txtError.Text = RetMsg
                    txtError.Visible = True 'Turn ON error text label
                Else
                    treeGPIB.Nodes(0).Nodes.Add(Name) 'pass Name String to Node Name.  Node 0 is always "My Computer"
                    InitCtlr(Name, i)
                    ' InitCtlr reports failure only through txtError, so empty text means success.
                    If txtError.Text <> "" Then
                        MessageBox.Show("GPIB Ctlr failed initialization", "Check System and retry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End     'Stop the program.
                    End If
                    InstCtr = 0 'after initializing 'Name' Ctlr reset the instrument counter
                    cmdFindLstn(i)  'Check for Listeners on the controller
                    If FoundNum Then 'FoundNum is the Number of Devices found on this BD
                        For ctr = 0 To FoundNum - 1
                            ' The address in this text is parsed back in treeGPIB_AfterSelect_1,
                            ' which counts on exactly one comma and this ", Addr " spacing.
                            treestr = "INST" & LTrim(Str(ctr)) & ", Addr " & Str(Devpslist(ctr))
                            treeGPIB.Nodes(0).Nodes(CtlrCtr).Nodes.Add(treestr) 'initiailze node name with Dev name and address
                        Next
                    End If 'close the if "found devices branch"
                    ' This counts only controllers that got a node, so CtlrCtr stays equal to the
                    ' index of the next child added.
                    CtlrCtr = CtlrCtr + 1  'end of this Ctlr so increment the counter for the next ctlr's first node
                End If
            ElseIf i = 0 Then 'If Controller wasn't enabled and GPIB0 is not enabled have user configure something as a GPIB0
                ' Slot 0 without an enabled controller is reported once, after the tree is drawn.
                Bad0 = 1
            End If
        Next
        treeGPIB.EndUpdate() 'Turn repaint message on
        treeGPIB.ExpandAll() 'show the controller node and the instruments
        If Bad0 = 1 Then
            Beep()
            Dim popup = MessageBox.Show("GPIB0 missing.  Recommend configuring another controller as GPIB0 before running any programs", "GPIB0 missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    Private Sub InitializeTreeView()
        'Initializes the TreeView
        treeGPIB.BeginUpdate()
        treeGPIB.Nodes(0).Nodes.Add("GPIB0") 'Place X node name only in X node array
        treeGPIB.Nodes(0).Nodes.Add("GPIB1") 'Place X+1 node name only in X+1 node array
        treeGPIB.Nodes(0).Nodes(1).Nodes.Add("Inst1") 'Place lower level child branch with names
        treeGPIB.Nodes(0).Nodes(1).Nodes(0).Nodes.Add("Great Grandchild") 'Place lower level child branch with names
        treeGPIB.EndUpdate() 'Turn repaint message on

    End Sub
    Private Sub frm1Explore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts Tooltips in for buttons
        Dim ModuleTip As New System.Windows.Forms.ToolTip()
        ' The flag is set to 0 before any dialog can set it.
        RefreshFlg = 0
        ' Set up the delays for the TooTips.
        ModuleTip.AutoPopDelay = 5000
        ModuleTip.InitialDelay = 500
        ModuleTip.ReshowDelay = 500
        ModuleTip.ShowAlways = True
        ' Set up the Tips
        ModuleTip.SetToolTip(Me.cmdComm, "Launches GPIBkybd Program")
        ModuleTip.SetToolTip(Me.cmdConfig, "Opens GPIB Controller Configuration Window")
        ModuleTip.SetToolTip(Me.cmdCancel, "Closes the GPIB Explorer Program")
        ModuleTip.SetToolTip(Me.cmdScan, "Refreshes the GPIB Tree by scanning for all GPIB Controllers and Devices connected to them ")
        ModuleTip.SetToolTip(Me.treeGPIB, "Tree displays all found GPIB Controllers and the Devices connected to them.  Highlight a Controller or Device to display its properties")
        ModuleTip.SetToolTip(Me.txtProperties, "Window displays highlighted device's properties or My Computer's GPIB.INI file")

    End Sub
    ''' <summary>
    ''' This sends interface clear, asserts REN, then applies the stored value of option &amp;H3
    ''' with ibtmo. It stops at the first failure and leaves the message in txtError; callers test
    ''' txtError.Text for "" to see success.
    ''' </summary>
    Private Sub InitCtlr(ByVal Name As String, ByVal BD As Integer)
        Dim timeout As Integer
        ' The text is cleared first so an old error does not make a good initialization look
        ' failed.
        txtError.Text = ""
        txtError.Visible = False
        SendIFC(BD)
        If (GPIB32Funcs.ibsta And &H8000) Then
            Call gpiberr("SendIFC error")
            txtError.Text = RetMsg
            txtError.Visible = True
            Exit Sub
        End If
        bud = BD
        ' Assert REN line
        Dim v As Integer : v = 1
        ibsre(bud, v)
        If (GPIB32Funcs.ibsta And &H8000) Then
            Call gpiberr("ibsre Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            Exit Sub
        End If
        ' The value read back for option &H3 is passed straight to ibtmo.
        GPIB32Funcs.ibask(BD, &H3, timeout)
        ibtmo(bud, timeout)
        If (GPIB32Funcs.ibsta And &H8000) Then
            Call gpiberr("ibtmo Error")
            txtError.Text = RetMsg
            txtError.Visible = True
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' This builds the address list to poll, calls FindLstn and fills Devpslist with the display
    ''' addresses of the devices found. FoundNum takes ibcnt, and both lists end with -1 after the
    ''' last entry.
    ''' </summary>
    Private Sub cmdFindLstn(ByVal BD As Object)
        Dim pad As Integer
        ' ***** Find Listeners on GPIB ******
        txtError.Visible = False
        Dim TempStr As String : TempStr = ""
        Dim i As Short
        Dim PriAdr As Short
        Dim Sadd As Short
        Dim Padd As Short
        Dim NADDRS As Short = 32
        founddev = 0
        GPIB32Funcs.ibask(bud, &H1, pad) 'Find GPIB Address of GPIB Controller
        ' The controller's own address is left out of the list. Example: pad 0 gives 1 to 30, and
        ' pad 5 gives 0 to 4 then 6 to 30. Either way entries 0 to 29 hold 30 addresses.
        If pad = 0 Then
            For i = 0 To 29
                addrlist(i) = i + 1
            Next
        Else
            For i = 0 To pad - 1
                addrlist(i) = i
            Next
            For i = pad To 29
                addrlist(i) = i + 1
            Next
        End If
        ' -1 ends the list passed to FindLstn.
        addrlist(30) = -1
        ' Call general find listeners routine
        FindLstn(BD, addrlist, Devlist, NADDRS)
        If (GPIB32Funcs.ibsta And &H8000) Then
            ' An error status with nonzero iberr is not reported, and the count from ibcnt is
            ' still used.
            If GPIB32Funcs.iberr <> 0 Then
            Else
                Call gpiberr("FindLstn error")
                txtError.Text = RetMsg
                txtError.Visible = True 'Turn on error text label
                Exit Sub 'Didn't find device so exit
            End If
        End If
        ' Indicate how many listeners were found.
        TempStr = ""
        ' Print out the square array indexes of the found listeners.
        FoundNum = GPIB32Funcs.ibcnt 'ibcnt is GPIB counting number found for listeners
        If GPIB32Funcs.ibcnt >= 1 Then 'so if Devs are found, find what their devpad values are
            For i = 0 To (GPIB32Funcs.ibcnt - 1)
                ' Codes up to &H6000 are plain primary addresses and are stored unchanged.
                If Devlist(i) > &H6000 Then
                    ' "PAD 128-255":
                    Sadd = Int(Devlist(i) / &H100) 'Extract the MSBs
                    Padd = Devlist(i) - (Sadd * &H100)
                    ' Listener codes above &H6000 carry a secondary address. The high byte minus
                    ' 96 becomes the low two digits and the low byte becomes the hundreds.
                    ' Example: &H6405 gives Sadd 100 and Padd 5, so PriAdr = 5*100 + 4 = 504.
                    PriAdr = Padd * 100 + (Sadd - 96)
                    TempStr = TempStr & Str(PriAdr) & " "
                    Devpslist(i) = PriAdr 'put the addresses back into an array
                    If i = 0 Then 'Need to determine if the MSBs were extracted or read properly
                        founddev = Devlist(i)
                        FoundFlg = 1
                    End If
                Else
                    ' "Normal PAD 0-30":
                    TempStr = TempStr & Str(Devlist(i)) & " "
                    Devpslist(i) = Devlist(i) 'put the addresses back into an array
                    If i = 0 Then 'Need to determine if the LSBs were extracted
                        founddev = Devlist(i)
                        FoundFlg = 1
                    End If
                End If
            Next
        End If
        Select Case GPIB32Funcs.ibcnt
            ' More than &H3F listeners is reported as a fault. Zero or fewer clears founddev and
            ' FoundFlg.
            Case Is > &H3F
                Beep()
                txtError.Text = "Found " & Str(FoundNum) & " devices, check system and retry"
                txtError.Visible = True
            Case Is = 1
            Case Is < 1
                Select Case GPIB32Funcs.ibcnt
                    Case Is = 0
                        Beep()
                        FoundFlg = 0  'set Founddev flag to 0 Devfound
                        founddev = 0
                    Case Else
                        Beep()
                        FoundFlg = 0  'set Founddev flag to 0 Devfound
                        founddev = 0
                End Select
        End Select
        ' This marks the end of both lists one place past the last found device.
        Devlist(GPIB32Funcs.ibcnt) = -1 'set the next element in the list to the end up the list
        Devpslist(GPIB32Funcs.ibcnt) = -1
    End Sub
    Private Sub treeGPIB_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeGPIB.NodeMouseDoubleClick

        ' treevalue is set before the form opens so that it holds this node.
        treevalue = treeGPIB.SelectedNode
        frm3GPIBkybd.Show()
    End Sub
    ''' <summary>
    ''' The branch is chosen by node text: "My" first, then "GPIB", then "INST". The GPIB and INST
    ''' branches leave BD, addr and dev set for the selected node.
    ''' </summary>
    Private Sub treeGPIB_AfterSelect_1(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeGPIB.AfterSelect
        Dim Sp As Integer 'Sp is the location of the comma before the GPIB Address
        Dim CtlrType As String
        Dim ModelText As String
        Dim Active As String
        Dim Sn1 As String
        Dim Devname As String
        Dim BDindex As Integer : Dim BDholder As Integer
        Dim ichar As Integer : Dim Modvar As Integer : Dim Remainder As Integer
        Dim devstr As String : devstr = e.Node.Text 'Retrieve the name of the selected Node
        If InStr(devstr, "My") Then 'Is the selected node "My Computer"?  Then index to proper row in gpibctlrarr
            txtProperties.Text = "GPIB.INI File Values" & Chr(13) & Chr(10)
            txtProperties.Text = txtProperties.Text & "Device Name, Model, Serial Number/ID, and Status" & Chr(13) & Chr(10)
            For i As Integer = 0 To 15
                CtlrType = "      "
                Ibname(1, i, 0, CtlrType)
                ' Slot names GPIB0 to GPIB9 have five characters and GPIB10 to GPIB15 have six.
                If i <= 9 Then
                    CtlrType = Strings.Left(CtlrType, 5)
                Else
                    CtlrType = Strings.Left(CtlrType, 6)
                End If
                ModelText = "         "
                AccessFuncs.Ibask(1, i, &H300, ichar)
                ' These codes are the model values that SetDefaults writes at index 0 of
                ' DefaultValues: &H8 for 488-USB1, &H102 for 488-USB2 and &H103 for 488-LPCI.
                ' Any other value shows as blanks.
                Select Case ichar
                    Case Is = &H8
                        ModelText = "488-USB,  "
                    Case Is = &H102
                        ModelText = "488-USB2,"
                    Case Is = &H103
                        ModelText = "488-LPCI,  "
                End Select
                Sn1 = "       "
                IbSn(i, 0, Sn1)
                ' Key &H3E8 is the active flag that RefreshGPIBArray sets for controllers present
                ' now.
                AccessFuncs.Ibask(1, i, &H3E8, ichar)
                If ichar = 1 Then
                    Active = ", Active"
                Else
                    Active = " "
                End If
                ' Slots without a GPIB name, as ClearGPIBini leaves them, are not listed.
                If InStr(CtlrType, "GPIB") Then
                    txtProperties.Text = txtProperties.Text & "Ctlr = " & CtlrType & ", Model " & ModelText & " S/N " & Sn1 & Active & Chr(13) & Chr(10)
                End If
            Next
            cmdConfig.Enabled = False
            cmdComm.Enabled = False
        ElseIf InStr(devstr, "GPIB") Then
            GPIBCtlr = e.Node.Text
            If e.Node.Text.Length = 5 Then
                ' Node names are "GPIB" plus the slot number, so five characters hold one digit
                ' and six hold two (GPIB10 to GPIB15). Any other length leaves BD at its previous
                ' value.
                BD = Val(Mid(GPIBCtlr, 5, 1))
            ElseIf e.Node.Text.Length = 6 Then
                BD = Val(Mid(GPIBCtlr, 5, 2))
            Else
                MsgBox("Bad node name. Suggest recreating GPIB.INI file", MsgBoxStyle.OkOnly, "Node Test Error")
            End If
            addr = -1  ' A Controller device's dev address and primary address for ibrd or ibwrt = -1
            dev = -1 'Sets up the polling to determine error conditions in ibwrt & ibrd commands
            model = GPIBCtlrArr(BD, 0) ' Retrieve the model number
            Sn = GPIBCtlrArr(BD, 1) ' Retrieve the serial number
            'Adjust the serial number shown for later card revisions (uses char 3)
            BDindex = Asc(Mid(Sn, 3, 1))
            If BDindex >= 74 Then
                Sn = Mid(Sn, 1, 2) & LTrim(Str(BDindex - 64)) & Mid(Sn, 4, 3)     '** ONLY used for D and later intru LPCI cards
                Sn = Strings.Left(Sn, 7)
            ElseIf BDindex >= 65 Then
                Sn = Mid(Sn, 1, 2) & "0" & Chr(BDindex - 16) & Mid(Sn, 4, 3)
                Sn = Strings.Left(Sn, 7)
            Else
                Sn = Strings.Left(Sn, 7)
            End If
            cmdConfig.Enabled = True
            cmdComm.Enabled = True
            txtProperties.Text = "Device Name = " & e.Node.Text
            txtProperties.Text = txtProperties.Text & NL & "Model = " & model
            txtProperties.Text = txtProperties.Text & NL & "S/N = " & Sn
        ElseIf InStr(devstr, "INST") Then
            cmdConfig.Enabled = False
            cmdComm.Enabled = True 'Once the node is selected according to the ctlr,displays the correct ctlr options
            Sp = InStr(devstr, ",") 'Gets the position in the string just before the primary address
            BDindex = Len(devstr) 'Gets the length of the node name
            Devname = Strings.Left(devstr, Sp - 1) 'Extracts the name from the name string
            txtProperties.Text = "Device Name = " & Devname & NL
            ' Calculate the Pri Addr index in the Devlist array to collect and convert the MSN and LSN
            psaddr = CInt(Strings.Right(devstr, BDindex - Sp - 5))  ' This is the primary address as shown in the tree
            ' Then convert it back as needed to run the Ibwrt and Ibrd calls which use Addr.
            If psaddr > 99 Then
                ' This reverses the encoding made in cmdFindLstn, so the two must change together.
                ' Example: 504 gives Modvar 5 and Remainder 4, so addr = (4+96)*&H100 + 5 = &H6405.
                Modvar = Math.DivRem(psaddr, 100, Remainder)
                addr = (Remainder + 96) * &H100 + Modvar
            Else
                addr = psaddr
            End If
            dev = addr 'Set both addresses equal to that address for now             
            txtProperties.Text = txtProperties.Text & "GPIB Address = " & Str(psaddr) & NL

            ' If Instrument command successfully responds with "?" character offer to send it the clear and *IDN? commands.
            GPIBCtlr = treeGPIB.SelectedNode.Parent.Text 'Get an address from the parent node
            BDholder = Len(GPIBCtlr)
            ' Everything from the fifth character of the parent name is taken as the slot number.
            ' BD must be set here because cmdQuery reads the shared BD rather than a parameter.
            BD = Val(Mid(GPIBCtlr, 5, BDholder - 2)) 'Set  the BD so that it gets the right ctlr 
            InitCtlr(GPIBCtlr, BD)  'Now initialize the new Ctlr for this call
            ' The instrument is queried only when InitCtlr left no error text.
            If txtError.Text = "" Then
                ' This is the IEEE 488.2 identity query, ended with a linefeed.
                CmdStr = "*IDN?" & Chr(&HA)
                cmdQuery(dev, CmdStr) 'If no error responding to clr and *IDN commands, try reading *IDN 'dev'
                If txtError.Text = "" Then 'Check that there is a reply requesting IDN
                    txtProperties.Text = txtProperties.Text & "IDN Msg = " & Rdg
                Else
                    txtProperties.Text = txtProperties.Text & "Instrument did not reply to '*IDN?'"
                End If
            End If
        End If
    End Sub
    Private Sub cmdQuery(ByVal addr As Object, ByVal Outstring As Object)
        txtError.Visible = False
        'Send out the msg which asks for device name with the "?" and add linefeed
        Dim Ftrmout As Short : Ftrmout = 2 'End mode for Send, as in the keyboard window
        ' BD is not a parameter, so the caller must set it to the controller slot before calling.
        Send(BD, addr, Outstring, Ftrmout)
        If (GPIB32Funcs.ibsta And &H8000) Then   '&H8000 = system error
            Call gpiberr("Send error")
            txtError.Text = RetMsg
            txtError.Visible = True
        ElseIf InStr(Outstring, "?") = 0 Then 'do not query for a reply
            Exit Sub 'Quit this module and don't go on
        Else
            Dim Loc As Integer
            Ftrmout = 10   'The read stops at a linefeed
            Rdg = SPACE100S
            Receive(BD, addr, Rdg, Ftrmout)  'Read from the device with current BD and out parameters addr and Ftrmout
            If (GPIB32Funcs.ibsta And &H8000) Then
                Call gpiberr("Receive Error")
                txtError.Text = RetMsg
                txtError.Visible = True
                Exit Sub
            Else 'No errors found attempting to query the instrument
                ' Rdg starts as SPACE100S padding. The reply is cut at the first CR, or at the
                ' first LF when there is no CR. With neither, Rdg keeps its trailing padding.
                Loc = InStr(Rdg, Chr(13))
                If Loc Then 'If there is a <CR>, take whats in front of it
                    Rdg = Strings.Left(Rdg, Loc - 1)
                Else
                    Loc = InStr(Rdg, Chr(10))
                    If Loc Then 'Take whats in front of it
                        Rdg = Strings.Left(Rdg, Loc - 1)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This writes the slot name "GPIB" &amp; BD and the serial, then 20 option pairs.
    ''' DefaultFuncs(I) is the key and DefaultValues(I) its value, so both arrays must keep the
    ''' same order. An unknown model gets only the name and serial.
    ''' </summary>
    Private Sub SetDefaults(ByVal BD As Object, ByVal model As Object, ByVal Sn As Object)
        Dim I As Integer
        Name = "GPIB" & LTrim(Str(BD))
        Ibname(1, BD, 1, Name) 'Write to the file a controller name based on BD value

        IbSn(BD, 1, Sn)

        'This file extracts the default settings from the BASIC program, so any changes in Style, Style2, Term or Timeout in the basic program
        '   must be made in the Info array here in the C program in the same order and in the same type form, short or int
        DefaultFuncs(0) = &H300                '&H300 = 768 is MODEL
        DefaultFuncs(1) = 1 '&H300 = 768 is STYLE is 1
        DefaultFuncs(2) = 2                    '&H300 = 768 is STYLE2 is 1 living with LANTAVIA controller limitations
        DefaultFuncs(3) = 3                    ' &H3 = 3 is Timeout value=1E6(1mSec)   skipped 2
        DefaultFuncs(4) = &HA                  '&HA = 10 EOS byte for LF or &HA = 10 EOS DEC value
        DefaultFuncs(5) = &HB                  '&HB = 11 is EOT is one
        DefaultFuncs(6) = 4          '&H4 = 4  skipped 5
        DefaultFuncs(7) = &HF                  '&HF = 15 is EOS value for WS-USB.ini = 8
        DefaultFuncs(8) = &HC                  '&HC = 12 is Paging is 0
        DefaultFuncs(9) = &H11                 '&H11 = 17 is FAD = ON
        DefaultFuncs(10) = 7          '&H7 = 7  skipped 8
        DefaultFuncs(11) = &HD                 '&HD = 13 is EOS8 mode is 0
        DefaultFuncs(12) = &HE                 '&HE =14 is BINARY is 0
        DefaultFuncs(13) = &H12                '&H12 = 18 is COMPARE8 is 0
        DefaultFuncs(14) = &H17                '&H17 = 23 is CROSSBAR is 1
        DefaultFuncs(15) = &H13                '&H13 = 19 is REGISTER 3 is 0
        DefaultFuncs(16) = &H14                '&H14 = 20 is DAVINITY is 0
        DefaultFuncs(17) = &H18                '&H18 = 24 is STRBINWORD is 0
        DefaultFuncs(18) = &H1A                  '&H1A = 26 is HELP = 0
        ' Key &H3E8 is the active flag, and every model writes 1 for it.
        DefaultFuncs(19) = &H3E8                  '&H3E8 = 1000 is Ctlr ON/OFF = 1
        If model = "488-USB1" Then
            DefaultValues(0) = &H8 'This is the Model value for the USB1 card
            DefaultValues(1) = 0       '&H300 = 768 is STYLE is sw controlled 1 style1
            DefaultValues(2) = 0       '&H300 = 768 is STYLE2 is 0 ignores extra busy bits
            DefaultValues(3) = &HD    ' &H8 = 13 is 10 uSec  skipped 4)
            DefaultValues(4) = 1           '&HA = 10 EOS byte for LF 
            DefaultValues(5) = 1         '&HB = 11 is EOT is one
            DefaultValues(6) = 1    '&H4 = 4  skipped 5
            DefaultValues(7) = &HA    '&HF = 15 is EOS value
            DefaultValues(8) = 1         '&HC = 12 is Paging is none, 0
            DefaultValues(9) = 2         'Link bus Address mode
            DefaultValues(10) = 0   'sets the 488-USB.ini SAVE to none.  cruise control was ON which perpetually listening
            DefaultValues(11) = 1        '&HD = 13 is EOS8 mode is 1
            DefaultValues(12) = 0        '&HE =14 is BINARY is 0
            DefaultValues(13) = 0        '&H12 = 18 is COMPARE8 is 0
            DefaultValues(14) = 0        '&H17 = 23 is CROSSBAR is 0
            DefaultValues(15) = 0        '&H13 = 19 is REGISTER 3 is 0
            DefaultValues(16) = 0        '&H14 = 20 is DAVINITY is 0
            DefaultValues(17) = &HB        '&H18 = 24 is STRBINWORD is 0
            DefaultValues(18) = 1        '&H1A = 26 is HELP = 1
            DefaultValues(19) = 1         '&H3E8 = 1000 is Ctlr ON/OFF = 1
            ' The first failed write stops the loop and leaves the later keys unwritten. The
            ' callers check Ibsta after return.
            For I = 0 To 19
                Ibconfig(1, BD, DefaultFuncs(I), DefaultValues(I))
                If (AccessFuncs.Ibsta And &H8000) Then
                    txtError.Text = "GPIB.INI write failed.  Restart Explorer"
                    txtError.Visible = True 'Turn on error text label
                    Exit For 'Didn't find device so exit
                End If
            Next
        ElseIf model = "488-USB2" Then ' This is the Model value for the AMCC card
            ' Only index 0, the model value, differs between the three branches.
            DefaultValues(0) = &H102 'This is the Model value for the AMCC card
            DefaultValues(1) = 0       '&H300 = 768 is STYLE is sw controlled 1 style1
            DefaultValues(2) = 0       '&H300 = 768 is STYLE2 is 0 ignores extra busy bits
            DefaultValues(3) = &HD    ' &H8 = 13 is 10 uSec  skipped 4)
            DefaultValues(4) = 1           '&HA = 10 EOS byte for LF 
            DefaultValues(5) = 1         '&HB = 11 is EOT is one
            DefaultValues(6) = 1    '&H4 = 4  skipped 5
            DefaultValues(7) = &HA    '&HF = 15 is EOS value
            DefaultValues(8) = 1         '&HC = 12 is Paging is none, 0
            DefaultValues(9) = 2         'Link bus Address mode
            DefaultValues(10) = 0   'sets the 488-USB.ini SAVE to none.  cruise control was ON which perpetually listening
            DefaultValues(11) = 1        '&HD = 13 is EOS8 mode is 1
            DefaultValues(12) = 0        '&HE =14 is BINARY is 0
            DefaultValues(13) = 0        '&H12 = 18 is COMPARE8 is 0
            DefaultValues(14) = 0        '&H17 = 23 is CROSSBAR is 0
            DefaultValues(15) = 0        '&H13 = 19 is REGISTER 3 is 0
            DefaultValues(16) = 0        '&H14 = 20 is DAVINITY is 0
            DefaultValues(17) = &HB        '&H18 = 24 is STRBINWORD is 0
            DefaultValues(18) = 1        '&H1A = 26 is HELP = 1
            DefaultValues(19) = 1         '&H3E8 = 1000 is Ctlr ON/OFF = 1

            For I = 0 To 19
                Ibconfig(1, BD, DefaultFuncs(I), DefaultValues(I))
                If (AccessFuncs.Ibsta And &H8000) Then
                    txtError.Text = "GPIB.INI write failed.  Restart Explorer"
                    txtError.Visible = True 'Turn on error text label
                    Exit For 'Didn't find device so exit
                End If
            Next
        ElseIf model = "488-LPCI" Then 'Whatever the LANTAVIA 488-LPCI card is identified as
            DefaultValues(0) = &H103 'This is the Model value for the LPCI card
            DefaultValues(1) = 0       '&H300 = 768 is STYLE is sw controlled 1 style1
            DefaultValues(2) = 0       '&H300 = 768 is STYLE2 is 0 ignores extra busy bits
            DefaultValues(3) = &HD    ' &H8 = 13 is 10 uSec  skipped 4)
            DefaultValues(4) = 1           '&HA = 10 EOS byte for LF 
            DefaultValues(5) = 1         '&HB = 11 is EOT is one
            DefaultValues(6) = 1    '&H4 = 4  skipped 5
            DefaultValues(7) = &HA    '&HF = 15 is EOS value
            DefaultValues(8) = 1         '&HC = 12 is Paging is none, 0
            DefaultValues(9) = 2         'Link bus Address mode
            DefaultValues(10) = 0   'sets the 488-USB.ini SAVE to none.  cruise control was ON which perpetually listening
            DefaultValues(11) = 1        '&HD = 13 is EOS8 mode is 1
            DefaultValues(12) = 0        '&HE =14 is BINARY is 0
            DefaultValues(13) = 0        '&H12 = 18 is COMPARE8 is 0
            DefaultValues(14) = 0        '&H17 = 23 is CROSSBAR is 0
            DefaultValues(15) = 0        '&H13 = 19 is REGISTER 3 is 0
            DefaultValues(16) = 0        '&H14 = 20 is DAVINITY is 0
            DefaultValues(17) = &HB        '&H18 = 24 is STRBINWORD is 0
            DefaultValues(18) = 1        '&H1A = 26 is HELP = 1
            DefaultValues(19) = 1         '&H3E8 = 1000 is Ctlr ON/OFF = 1

            For I = 0 To 19
                Ibconfig(1, BD, DefaultFuncs(I), DefaultValues(I))
                If (AccessFuncs.Ibsta And &H8000) Then
                    txtError.Text = "GPIB.INI write failed.  Restart Explorer"
                    txtError.Visible = True 'Turn on error text label
                    Exit For 'Didn't find device so exit
                End If
            Next
        End If
    End Sub
    Private Sub cmdConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfig.Click
        treevalue = treeGPIB.SelectedNode
        frm2Ctlr.ShowDialog()  'causes HW config to run as a modal window
        ' frm2Ctlr is modal, so the flag is tested after it closes. It is reset so the next dialog
        ' starts from 0.
        If RefreshFlg = 1 Then 'refresh the GPIBCtlr array, and then the tree by firing the scan button click
            cmdScan_Click(sender, e)
            RefreshFlg = 0
        End If
    End Sub
    Private Sub cmdComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComm.Click
        treevalue = treeGPIB.SelectedNode
        frm3GPIBkybd.Show()
    End Sub
    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerify.Click
        frm4Verify.Show()
    End Sub
End Class
