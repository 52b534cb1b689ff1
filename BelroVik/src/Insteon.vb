' Contains delegates for Insteon Monitoring
Namespace BelroVik
''' <summary>
''' Both monitoring callbacks take a single String holding the received or sent text.
''' </summary>
Friend Delegate Sub SetReceivedInsteon_Callback(ByVal [text] As String)
Friend Delegate Sub SetSentInsteon_Callback(ByVal [text] As String)
Friend Delegate Sub ConnectButtonCallBack(ByVal text As String)
End Namespace
