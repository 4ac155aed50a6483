' Stand-in for the outside AppMessage2 messaging library, which no registry serves. Programs on
' this machine register under an application name. A message sent to a name is written as one file
' into that name's folder under the temp folder, and the messager registered there picks the files
' up in the order sent and raises NewMessage on the thread that registered it.

''' <summary>
''' Where NewMessage is raised. CreatingThread raises it on the thread that called Register, which
''' must run a message loop.
''' </summary>
Public Enum eThreadMode
    CreatingThread
End Enum

Public Class cAppMessager
    Public Event NewMessage(ByRef FromApplication As String, ByRef MessageText As String)

    Private Shared ReadOnly strRoot As String = Path.Combine(Path.GetTempPath(), "AppMessage2")
    Private Shared ReadOnly objStampLock As New Object
    Private Shared lngLastStamp As Long
    Private strName As String = ""
    Private strMailbox As String
    Private WithEvents tmrPoll As System.Windows.Forms.Timer

    ''' <summary>
    ''' Takes the messages sent to ApplicationName from now on. Older ones left in its mailbox are
    ''' dropped.
    ''' </summary>
    Public Sub Register(ByVal ApplicationName As String, ByVal ThreadMode As eThreadMode)
        strName = ApplicationName
        strMailbox = Path.Combine(strRoot, ApplicationName)
        Directory.CreateDirectory(strMailbox)
        For Each strFile As String In Directory.GetFiles(strMailbox, "*.msg")
            File.Delete(strFile)
        Next
        tmrPoll = New System.Windows.Forms.Timer With {.Interval = 50}
        tmrPoll.Start()
    End Sub

    Public Sub SendAppMessage(ByVal ToApplication As String, ByVal MessageText As String)
        Dim strFolder As String = Path.Combine(strRoot, ToApplication)
        Directory.CreateDirectory(strFolder)
        ' File names sort in the order sent: a stamp that never repeats in this process, then the
        ' process id so that two senders never write the same name.
        Dim lngStamp As Long
        SyncLock objStampLock
            lngLastStamp = Math.Max(lngLastStamp + 1, DateTime.UtcNow.Ticks)
            lngStamp = lngLastStamp
        End SyncLock
        Dim strFile As String = Path.Combine(strFolder, lngStamp.ToString("D19") & "-" & Process.GetCurrentProcess().Id)
        ' The file is written under another name first, so the receiver never reads half of it.
        File.WriteAllText(strFile & ".tmp", strName & vbLf & MessageText)
        File.Move(strFile & ".tmp", strFile & ".msg")
    End Sub

    Private Sub tmrPoll_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPoll.Tick
        tmrPoll.Stop()
        Dim strFiles() As String = Directory.GetFiles(strMailbox, "*.msg")
        Array.Sort(strFiles, StringComparer.Ordinal)
        For Each strFile As String In strFiles
            Dim strText As String = File.ReadAllText(strFile)
            File.Delete(strFile)
            Dim intBreak As Integer = strText.IndexOf(vbLf)
            RaiseEvent NewMessage(strText.Substring(0, intBreak), strText.Substring(intBreak + 1))
        Next
        tmrPoll.Start()
    End Sub
End Class
