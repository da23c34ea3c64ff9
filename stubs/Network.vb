' Stand-in for My.Computer.Network, compiled into Zero only when not building on Windows: under Mono the
' run-time's DownloadFile with showUI:=True throws NullReferenceException, as its progress dialog is never built.
' This one downloads through the run-time's own DownloadFile, without the dialog.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly MonoNetwork As New Network

        Public Shadows ReadOnly Property Network As Network
            Get
                Return MonoNetwork
            End Get
        End Property
    End Class

    Friend Class Network
        Inherits Global.Microsoft.VisualBasic.Devices.Network

        Public Shadows Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String, showUI As Boolean, connectionTimeout As Integer, overwrite As Boolean)
            MyBase.DownloadFile(address, destinationFileName, userName, password, False, connectionTimeout, overwrite)
        End Sub
    End Class

End Namespace
