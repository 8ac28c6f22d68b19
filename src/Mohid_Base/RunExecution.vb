''' <summary>
''' A run to execute and the command that copies its Nomfich file to the exe folder.
''' </summary>
Public Class RunExecution
    Public SimID As Integer
    Public RunID As Integer
    Public CopyCommand As String
    Public RunName As String

    Public Sub New(ByVal lSimID As Integer, ByVal lRunID As Integer, ByVal lCopyCommand As String, ByVal lRunName As String)
        SimID = lSimID
        RunID = lRunID
        CopyCommand = lCopyCommand
        RunName = lRunName
    End Sub
End Class
