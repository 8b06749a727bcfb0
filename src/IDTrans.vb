' Keeps phone audio routed to a Bluetooth handsfree device while a call is ringing, when the user
' has turned that on. The constructor subscribes to the incoming-call system state, and each
' change runs CheckCallStatus. The two check boxes act as an on/off pair through the shared enable
' field, which CheckCallStatus reads.
Imports InTheHand.Net.Handsfree
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.WindowsMobile.Telephony

Public Class IDTrans

    Public Shared Sub Main()
        Application.Run(New IDTrans())
    End Sub
    ''' <summary>
    ''' Assigning this WithEvents field in the constructor is what connects the Changed event to
    ''' CheckCallStatus.
    ''' </summary>
    Friend WithEvents IncomingCall As SystemState

    Public Sub New()
        MyBase.New()

        IncomingCall = New SystemState(SystemProperty.PhoneIncomingCall)
        InitializeComponent()
    End Sub

    Friend BTaudio As AudioGateway
    ''' <summary>
    ''' Set to 1 only by checking CheckBox1, and cleared by unchecking it or by checking CheckBox2.
    ''' </summary>
    Dim enable As Integer
    Dim disable As Integer

#Region " Incoming Call "
    Public Sub CheckCallStatus(ByVal Sender As Object, ByVal Args As ChangeEventArgs) Handles IncomingCall.Changed
        On Error Resume Next
        Dim x As Integer = 0
        If SystemState.PhoneIncomingCall = True Then x = -1 Else x = 0
        If enable = 1 Then
            ' x is -1 while a call is incoming, so routing is set again on every pass until the
            ' ringing state clears.
            Do Until x = 0
                AudioGateway.RouteAudioToHandsfree = True
                If SystemState.PhoneIncomingCall = True Then x = -1 Else x = 0
            Loop
        End If
    End Sub
#End Region

#Region " Hide and Exit "
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
#End Region

#Region " Set Enable and Disable "
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        If CheckBox1.Checked Then
            enable = 1
            ' Unchecking the other box keeps the two options exclusive.
            CheckBox2.Checked = False
        Else
            enable = 0
        End If
    End Sub

    Private Sub CheckBox2_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckStateChanged
        If CheckBox2.Checked Then
            CheckBox1.Checked = False
            ' Routing is turned off right away rather than waiting for the next call.
            AudioGateway.RouteAudioToHandsfree = False
            enable = 0
        End If
    End Sub
#End Region

End Class
