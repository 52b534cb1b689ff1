' Contains delegates for X10 Monitoring
Namespace BelroVik
''' <summary>
''' Callback signatures for X10 monitoring; received data arrives as one string.
''' </summary>
Friend Delegate Sub SetReceiveData(ByVal [text] As String)
Friend Delegate Sub SetX10Filter_CallBack(ByVal value As Short, ByVal MSB As Short)
End Namespace
