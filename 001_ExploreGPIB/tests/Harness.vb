Imports ExploreGPIB

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the Explorer as the program starts it: the default instance of frm1Explore, on a fresh
''' GPIBDIR that holds the sample hardware file (GPIB0: 5, 502, 9 srq; GPIB1: 7, 14; GPIB2: 12).
''' </summary>
Public MustInherit Class Harness
    Implements IDisposable

    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "gpibdir" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hardware.txt"), Path.Combine(Dir, "hardware.txt"))
        Environment.SetEnvironmentVariable("GPIBDIR", Dir)
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    Private ReadOnly Boxes As New Timer With {.Interval = 100}

    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
        With Global.ExploreGPIB.My.MyProject.Forms
            .frm2Ctlr = Nothing
            .frm3GPIBkybd = Nothing
            .frm4Verify = Nothing
            .frm1Explore = Nothing
        End With
        Directory.Delete(Dir, True)
    End Sub

    Friend Shared Function Explorer() As frm1Explore
        Dim form As frm1Explore = Global.ExploreGPIB.My.MyProject.Forms.frm1Explore
        form.Show()
        Return form
    End Function

    Friend Shared Function Texts(ByVal nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Friend Shared Function Node(ByVal form As frm1Explore, ByVal ParamArray path() As String) As TreeNode
        Dim found As TreeNode = form.treeGPIB.Nodes(0)
        For Each name As String In path
            found = found.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)
        Next
        Return found
    End Function

    ''' <summary>Selects a node and opens the keyboard window with Communicate with Instrument.</summary>
    Friend Shared Function Keyboard(ByVal ParamArray path() As String) As frm3GPIBkybd
        Dim form As frm1Explore = Explorer()
        form.treeGPIB.SelectedNode = Node(form, path)
        form.cmdComm.PerformClick()
        Return Global.ExploreGPIB.My.MyProject.Forms.frm3GPIBkybd
    End Function

    Friend Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Answers each message box that opens with the next button text in replies and keeps its
    ''' caption; a box past the last reply, or without that button, is closed.
    ''' </summary>
    Friend Function Answer(ByVal ParamArray replies() As String) As List(Of String)
        Dim captions As New List(Of String)
        AddHandler Boxes.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                                       captions.Add(box.Text)
                                       Dim reply As Button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) captions.Count <= replies.Length AndAlso b.Text = replies(captions.Count - 1))
                                       If reply Is Nothing Then box.Close() Else reply.PerformClick()
                                   Next
                               End Sub
        Boxes.Start()
        Return captions
    End Function

    ''' <summary>Runs answer once the modal dialog that click opens is up.</summary>
    Friend Shared Sub WhileModal(ByVal click As Button, ByVal answer As Action(Of frm2Ctlr))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   answer(Global.ExploreGPIB.My.MyProject.Forms.frm2Ctlr)
                               End Sub
        timer.Start()
        click.PerformClick()
        timer.Dispose()
    End Sub
End Class
