' Stand-in for the INSTEON modules on the powerline, shared by the EZBridge and SDM3 server stand-ins.
' The modules are the IDs listed in modules.txt beside the stand-in, one a line; each has 64 KiB of
' memory, zero at start. A module answers a direct message with an ACK that echoes cmd1; a message to
' an ID that is not listed gets no answer.
Imports System.Collections.Generic

Public Class InsteonModules
    Private Shared ReadOnly memory As New Dictionary(Of String, Byte())
    Private Shared ReadOnly page As New Dictionary(Of String, Integer)
    Private Shared ReadOnly lastLsb As New Dictionary(Of String, Integer)
    ' Bytes a module keeps apart from its memory, by cmd1 that writes them: outputs (48h) and the
    ' configuration byte (4Dh, read back with 4Eh).
    Private Shared ReadOnly registers As New Dictionary(Of String, Integer)

    Shared Sub New()
        Dim list As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(InsteonModules).Assembly.Location), "modules.txt")
        For Each line As String In IO.File.ReadAllLines(list)
            If line.Trim().Length = 8 Then memory(line.Trim().ToUpper()) = New Byte(65535) {}
        Next
    End Sub

    ''' <summary>
    ''' The cmd2 of the module's ACK to cmd1/cmd2, or -1 when no such module answers.
    ''' </summary>
    Public Shared Function Answer(ByVal id As String, ByVal cmd1 As Integer, ByVal cmd2 As Integer) As Integer
        id = id.ToUpper()
        SyncLock memory
            If Not memory.ContainsKey(id) Then Return -1
            Dim mem As Byte() = memory(id)
            Select Case cmd1
                Case &H28
                    page(id) = cmd2
                Case &H2B
                    lastLsb(id) = cmd2
                    Return mem(Stored(page, id) * 256 + cmd2)
                Case &H29
                    mem(Stored(page, id) * 256 + Stored(lastLsb, id)) = CByte(cmd2 And &HFF)
                Case &H48, &H4D
                    registers(id & cmd1) = cmd2
                Case &H4E
                    Return Stored(registers, id & &H4D)
            End Select
            Return cmd2
        End SyncLock
    End Function

    Private Shared Function Stored(ByVal table As Dictionary(Of String, Integer), ByVal key As String) As Integer
        Dim value As Integer = 0
        table.TryGetValue(key, value)
        Return value
    End Function

    ''' <summary>
    ''' Sends the module's answer to reply after a short delay, like a powerline hop, off the caller's thread.
    ''' </summary>
    Public Shared Sub Send(ByVal id As String, ByVal cmd1 As Integer, ByVal cmd2 As Integer, ByVal reply As Action(Of String, Integer, Integer))
        Dim ack As Integer = Answer(id, cmd1, cmd2)
        If ack < 0 Then Return
        Threading.Tasks.Task.Delay(30).ContinueWith(Sub(t) reply(id.ToUpper(), cmd1, ack))
    End Sub
End Class
