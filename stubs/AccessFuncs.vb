' Stand-in for the driver's GPIB.INI access module (AccessFuncs) and its installation checks.
' GPIB.INI is a plain text file in the GPIBDIR folder: 16 slots, each with a name, a serial and
' integer keys.

''' <summary>
''' GPIB.INI as the access calls and the driver read it.
''' </summary>
Friend Class GpibIniFile
    Public ReadOnly Names(15) As String
    Public ReadOnly Serials(15) As String
    Public ReadOnly Keys(15) As Dictionary(Of Integer, Integer)

    Public Sub New()
        For slot As Integer = 0 To 15
            Names(slot) = ""
            Serials(slot) = ""
            Keys(slot) = New Dictionary(Of Integer, Integer)
        Next
    End Sub

    ''' <summary>GPIBDIR\GPIB.INI, or Nothing when GPIBDIR is unset.</summary>
    Public Shared Function Location() As String
        Dim dir As String = Environment.GetEnvironmentVariable("GPIBDIR")
        Return If(dir = "", Nothing, Path.Combine(dir, "GPIB.INI"))
    End Function

    ''' <summary>A key's value; 0 for a key the slot does not hold.</summary>
    Public Function Key(ByVal slot As Integer, ByVal name As Integer) As Integer
        Dim value As Integer
        Keys(slot).TryGetValue(name, value)
        Return value
    End Function

    Public Shared Function Read(ByVal file As String) As GpibIniFile
        Dim ini As New GpibIniFile()
        Dim slot As Integer = -1
        For Each line As String In IO.File.ReadAllLines(file)
            If line.StartsWith("[Slot") Then
                slot = CInt(line.Substring(5, line.Length - 6))
            ElseIf line <> "" Then
                Dim eq As Integer = line.IndexOf("="c)
                Dim name As String = line.Substring(0, eq)
                Dim value As String = line.Substring(eq + 1)
                If name = "Name" Then
                    ini.Names(slot) = value
                ElseIf name = "Sn" Then
                    ini.Serials(slot) = value
                Else
                    ini.Keys(slot)(CInt(name)) = CInt(value)
                End If
            End If
        Next
        Return ini
    End Function

    Public Sub Write(ByVal file As String)
        Dim text As New System.Text.StringBuilder()
        For slot As Integer = 0 To 15
            text.AppendLine("[Slot" & slot & "]")
            text.AppendLine("Name=" & Names(slot))
            text.AppendLine("Sn=" & Serials(slot))
            For Each pair As KeyValuePair(Of Integer, Integer) In Keys(slot)
                text.AppendLine(pair.Key & "=" & pair.Value)
            Next
        Next
        IO.File.WriteAllText(file, text.ToString())
    End Sub
End Class

Namespace GpibIni
    ''' <summary>
    ''' Ibsta and Iberr hold the status of the last access call: &amp;H8000 on failure, with Iberr
    ''' 1000 (GPIBDIR unset), 1001 (GPIB.INI missing) or 1002 (GPIB.INI unreadable or unwritable).
    ''' The first argument of Ibname, Ibask and Ibconfig names the file; 1 is GPIB.INI.
    ''' </summary>
    Public Module AccessFuncs
        Public Ibsta As Integer
        Public Iberr As Integer
        Private Config As New GpibIniFile()

        Private Sub Finish(ByVal code As Integer)
            Iberr = code
            Ibsta = If(code = 0, 0, &H8000)
        End Sub

        ''' <summary>Runs a file action on GPIB.INI, failing with the access error codes.</summary>
        Private Sub OnFile(ByVal action As Action(Of String), ByVal mustExist As Boolean)
            Dim file As String = GpibIniFile.Location()
            If file Is Nothing Then
                Finish(1000)
            ElseIf mustExist AndAlso Not IO.File.Exists(file) Then
                Finish(1001)
            Else
                Try
                    action(file)
                    Finish(0)
                Catch ex As Exception
                    Finish(1002)
                End Try
            End If
        End Sub

        Public Sub Ibload()
            OnFile(Sub(file) Config = GpibIniFile.Read(file), True)
        End Sub

        ''' <summary>Loads GPIB.INI again, as Ibload does.</summary>
        Public Sub LoadGPIBConfig()
            Ibload()
        End Sub

        Public Sub Ibcreate()
            OnFile(Sub(file)
                       Config = New GpibIniFile()
                       Config.Write(file)
                   End Sub, False)
        End Sub

        Public Sub Ibsave()
            OnFile(Sub(file) Config.Write(file), False)
        End Sub

        ''' <summary>write 1 stores name in the slot; 0 reads it into name.</summary>
        Public Sub Ibname(ByVal file As Integer, ByVal slot As Integer, ByVal write As Integer, ByRef name As String)
            If write <> 0 Then Config.Names(slot) = name Else name = Config.Names(slot)
            Finish(0)
        End Sub

        Public Sub IbSn(ByVal slot As Integer, ByVal write As Integer, ByRef sn As String)
            If write <> 0 Then Config.Serials(slot) = sn Else sn = Config.Serials(slot)
            Finish(0)
        End Sub

        Public Sub Ibask(ByVal file As Integer, ByVal slot As Integer, ByVal key As Integer, ByRef value As Integer)
            value = Config.Key(slot, key)
            Finish(0)
        End Sub

        Public Sub Ibconfig(ByVal file As Integer, ByVal slot As Integer, ByVal key As Integer, ByVal value As Integer)
            Config.Keys(slot)(key) = value
            Finish(0)
        End Sub

        Public Function TestGpibDirEnvVar() As Integer
            Return If(GpibIniFile.Location() Is Nothing, 0, 1)
        End Function

        Public Function TestGpibIniFile() As Integer
            Dim file As String = GpibIniFile.Location()
            Return If(file IsNot Nothing AndAlso IO.File.Exists(file), 1, 0)
        End Function

        ''' <summary>
        ''' Bit 1 when this library's file is found, plus 16 (current directory), 32 (system
        ''' directory), 64 (Windows directory) and 128 (PATH) for where.
        ''' </summary>
        Public Function TestGpibLib() As Integer
            Dim library As String = Path.GetFileName(GetType(AccessFuncs).Assembly.Location)
            Dim places() As String = {Environment.CurrentDirectory, Environment.SystemDirectory, Environment.GetFolderPath(Environment.SpecialFolder.Windows)}
            Dim found As Integer = 0
            For i As Integer = 0 To 2
                If places(i) <> "" AndAlso IO.File.Exists(Path.Combine(places(i), library)) Then found = found Or (16 << i)
            Next
            For Each dir As String In (Environment.GetEnvironmentVariable("PATH") & "").Split(Path.PathSeparator)
                If dir <> "" AndAlso IO.File.Exists(Path.Combine(dir, library)) Then found = found Or 128
            Next
            Return If(found = 0, 0, found Or 1)
        End Function

        ''' <summary>The *FindDev calls return 1 and the serial of the attached card of that model and index.</summary>
        Private Function FindDev(ByVal model As String, ByVal index As Integer, ByRef sn As String) As Integer
            Hardware.Attach()
            Dim card As Controller = Hardware.Cards.Find(Function(c) c.Model = model AndAlso c.Index = index)
            If card Is Nothing Then Return 0
            sn = card.Serial
            Return 1
        End Function

        Public Function USB1FindDev32(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-USB1", index, sn)
        End Function

        Public Function USB2FindDev32(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-USB2", index, sn)
        End Function

        Public Function LPCIFindDev32(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-LPCI", index, sn)
        End Function

        Public Function USB1FindDev(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-USB1", index, sn)
        End Function

        Public Function USB2FindDev(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-USB2", index, sn)
        End Function

        Public Function LPCIFindDev(ByVal index As Integer, ByRef sn As String) As Integer
            Return FindDev("488-LPCI", index, sn)
        End Function
    End Module
End Namespace
