' Stand-in for the Bluetooth headset's InTheHand.Net.Handsfree, which this machine lacks:
' it keeps the routing and writes each change of it to standard output.
Namespace Global.InTheHand.Net.Handsfree

    Public Class AudioGateway
        Private Shared Routed As Boolean

        Public Shared Property RouteAudioToHandsfree() As Boolean
            Get
                Return Routed
            End Get
            Set(ByVal value As Boolean)
                If value <> Routed Then Console.WriteLine("RouteAudioToHandsfree: " & value)
                Routed = value
            End Set
        End Property
    End Class

End Namespace
