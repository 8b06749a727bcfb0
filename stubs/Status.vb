' Stand-in for the phone's Microsoft.WindowsMobile.Status, which this machine lacks:
' a call rings while the file IDTransfer.ring exists in the temp folder.
Namespace Global.Microsoft.WindowsMobile.Status

    Public Enum SystemProperty
        PhoneIncomingCall
    End Enum

    Public Class ChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class SystemState
        Public Event Changed(ByVal sender As Object, ByVal args As ChangeEventArgs)
        ' Polls on the UI thread, which raises Changed there, as the phone does.
        Private WithEvents Poll As New Timer With {.Interval = 200, .Enabled = True}
        Private Ringing As Boolean = PhoneIncomingCall

        Public Sub New(ByVal [property] As SystemProperty)
        End Sub

        Public Shared ReadOnly Property PhoneIncomingCall() As Boolean
            Get
                Return IO.File.Exists(IO.Path.Combine(IO.Path.GetTempPath(), "IDTransfer.ring"))
            End Get
        End Property

        Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Poll.Tick
            If PhoneIncomingCall <> Ringing Then
                Ringing = Not Ringing
                RaiseEvent Changed(Me, New ChangeEventArgs())
            End If
        End Sub
    End Class

End Namespace
