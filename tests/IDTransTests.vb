Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports InTheHand.Net.Handsfree
Imports Xunit

' Each test runs IDTrans.Main on its own thread and makes calls ring with the phone stand-in's file.
Public Class IDTransTests
    Implements IDisposable
    Private ReadOnly Ring As String = Path.Combine(Path.GetTempPath(), "IDTransfer.ring")
    Private Form As IDTrans
    Private Main As Thread

    Private Sub Start()
        ' A ring file or routing left by an earlier test is cleared, so the new window starts with
        ' no call and audio unrouted.
        File.Delete(Ring)
        AudioGateway.RouteAudioToHandsfree = False
        Main = New Thread(AddressOf IDTrans.Main) With {.IsBackground = True}
        Main.Start()
        ' Until gives the window up to about five seconds to open before the test fails.
        Assert.True(Until(Function() Application.OpenForms.Count = 1))
        Form = Application.OpenForms(0)
    End Sub

    ' Ends what a failed test left ringing or open, so that the next test starts alone.
    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Ring)
        If Main.IsAlive Then Form.BeginInvoke(Sub() Form.Close())
        Main.Join(5000)
    End Sub

    ''' <summary>
    ''' Tries the condition up to 100 times, 50 ms apart, and returns True at the first success or
    ''' False after about five seconds.
    ''' </summary>
    Private Function Until(ByVal condition As Func(Of Boolean)) As Boolean
        For i = 1 To 100
            If condition() Then Return True
            Thread.Sleep(50)
        Next
        Return False
    End Function

    Private Sub Tick(ByVal box As CheckBox)
        ' Invoke runs the change on the form's thread and waits, so whatever it triggers finishes
        ' before the test goes on.
        Form.Invoke(Sub() box.CheckState = CheckState.Checked)
    End Sub

    ' A ring routes audio to the headset, or not; once it stops, the window answers again and closes.
    Private Sub RingRoutes(ByVal routed As Boolean)
        File.WriteAllText(Ring, "")
        ' When routed is False, Until only returns after its full five seconds, so each such check
        ' costs that wait.
        Assert.Equal(routed, Until(Function() AudioGateway.RouteAudioToHandsfree))
        File.Delete(Ring)
        Form.BeginInvoke(Sub() Form.Close())
        Assert.True(Main.Join(5000))
    End Sub

    <Fact> Public Sub StartOpensTheWindowAndExitEndsMain()
        Start()
        Assert.Equal("IDTransfer", Form.Text)
        Assert.True(Form.Visible)
        Form.Invoke(Sub() Form.Button2.PerformClick())
        Assert.True(Main.Join(5000))
    End Sub

    <Fact> Public Sub EnableUnticksDisableAndARingRoutes()
        Start()
        Tick(Form.CheckBox2)
        Tick(Form.CheckBox1)
        Assert.False(Form.CheckBox2.Checked)
        RingRoutes(True)
    End Sub

    <Fact> Public Sub UntickingEnableRoutesNothing()
        Start()
        Tick(Form.CheckBox1)
        ' Enable is ticked and then unticked, so the ring that follows must find routing still
        ' off.
        Form.Invoke(Sub() Form.CheckBox1.CheckState = CheckState.Unchecked)
        RingRoutes(False)
    End Sub

    <Fact> Public Sub DisableUnticksEnableRoutesOffAndARingRoutesNothing()
        Start()
        Tick(Form.CheckBox1)
        ' Routing is switched on directly so that the test can see Disable switch it off.
        AudioGateway.RouteAudioToHandsfree = True
        Tick(Form.CheckBox2)
        Assert.False(Form.CheckBox1.Checked)
        Assert.False(AudioGateway.RouteAudioToHandsfree)
        RingRoutes(False)
    End Sub

    <Fact> Public Sub HideKeepsRoutingCalls()
        Start()
        Tick(Form.CheckBox1)
        ' Button1 hides the window, and the ring that follows must still route.
        Form.Invoke(Sub() Form.Button1.PerformClick())
        Assert.False(Form.Visible)
        RingRoutes(True)
    End Sub
End Class
