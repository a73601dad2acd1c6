''' <summary>
''' Checks a GPIB driver installation in stages and writes a line-by-line report into txtResults
''' when the test button is pressed. The checks, all done by AccessFuncs, run in a fixed order: the
''' GPIBDIR environment variable, then the GPIB.INI file, then the GPIB-32 DLL. A stage runs only if
''' the one before it passed. A failed stage adds a reinstall message and stops.
''' </summary>
Public Class frm4Verify
    ''' <summary>
    ''' Separates report lines in txtResults.
    ''' </summary>
    Dim NL As String = vbNewLine

    Private Sub frm4Verify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim retval As Integer     'local return value
        ' Clears the previous report so each press starts fresh.
        txtResults.Text = ""
        retval = AccessFuncs.TestGpibDirEnvVar
        ' Zero means the variable was not found; any other value counts as found.
        If (retval = 0) Then
            txtResults.Text = "GPIBDIR not found" + NL + _
            "Uninstall all GPIB drivers and re-install LANTAVIA 488.2V3 Driver"
        Else
            txtResults.Text = "GPIBDIR found"
            retval = AccessFuncs.TestGpibIniFile()
            If (retval = 0) Then
                txtResults.Text = txtResults.Text + NL + _
                "GPIB.INI file not in GPIBDIR folder"
                txtResults.Text = txtResults.Text + NL + _
                "Uninstall all GPIB drivers and re-install LANTAVIA 488.2V3 Driver"
            Else
                txtResults.Text = txtResults.Text + NL + _
                "GPIB.INI file found in GPIBDIR folder"
                retval = AccessFuncs.TestGpibLib()
                ' retval is a bit set, and bit 1 must be set for any location to be reported. The
                ' location bits are tested in the order 16, 32, 64, 128, and only the first one
                ' set is reported. For example, 97 (1+32+64) reports System32 only. If bit 1 is
                ' set but no location bit is, nothing is added.
                If (retval And 1) <> 1 Then
                    txtResults.Text = txtResults.Text + NL + _
                    "GPIB-32.DLL missing or wrong DLL"
                    txtResults.Text = txtResults.Text + NL + _
                    "Uninstall all GPIB drivers and re-install LANTAVIA 488.2V3 Driver"
                ElseIf (retval And 16) = 16 Then
                    txtResults.Text = txtResults.Text + NL + _
"GPIB-32 DLL found in current directory"
                    txtResults.Text = txtResults.Text + NL + _
"Warning - This location may not be available to other programs"
                    txtResults.Text = txtResults.Text + NL + _
"Suggest moving the GPIB-32.DLL to the Windows System32 Directory"
                ElseIf (retval And 32) = 32 Then
                    txtResults.Text = txtResults.Text + NL + _
"GPIB-32 DLL found in Windows System32 Directory"
                ElseIf (retval And 64) = 64 Then
                    txtResults.Text = txtResults.Text + NL + _
"GPIB-32 DLL found in Windows Directory"
                ElseIf (retval And 128) = 128 Then
                    txtResults.Text = txtResults.Text + NL + _
"GPIB-32 DLL found in Path Directory"
                    txtResults.Text = txtResults.Text + NL + _
"Warning - This location may not be available to other programs"
                    txtResults.Text = txtResults.Text + NL + _
"Suggest moving the GPIB-32.DLL to the Windows System32 Directory"
                End If
            End If
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Hides the form instead of closing it, so the instance and its last report remain.
        Me.Hide()
    End Sub
End Class
