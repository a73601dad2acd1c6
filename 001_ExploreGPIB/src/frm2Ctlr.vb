Public Class frm2Ctlr
    Dim NL As String = vbNewLine

    ''' <summary>
    ''' The settings are read each time the dialog is shown, for the controller in BD that the
    ''' Explorer's tree selected.
    ''' </summary>
    Private Sub frm2Ctlr_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        Dim value As Integer
        lblCtlr.Text = "Device Name = GPIB" & LTrim(Str(BD)) & NL & "Model = " & frm1Explore.model & NL & "S/N = " & frm1Explore.Sn
        AccessFuncs.Ibask(1, BD, 1, value)
        txtPad.Text = value
        AccessFuncs.Ibask(1, BD, 3, value)
        txtTmo.Text = value
        lblMsg.Text = ""
    End Sub

    ''' <summary>
    ''' Writes the primary address (key 1) and timeout code (key 3) to GPIB.INI and asks the
    ''' Explorer to rebuild its tree.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim pad As Integer = Val(txtPad.Text)
        Dim tmo As Integer = Val(txtTmo.Text)
        If pad < 0 Or pad > 30 Then
            lblMsg.Text = "Primary address outside of 0 to 30, please reenter"
            Exit Sub
        End If
        If tmo < 0 Or tmo > 17 Then
            lblMsg.Text = "Timeout code outside of 0 to 17, please reenter"
            Exit Sub
        End If
        Ibconfig(1, BD, 1, pad)
        Ibconfig(1, BD, 3, tmo)
        Ibsave()
        frm1Explore.RefreshFlg = 1
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
