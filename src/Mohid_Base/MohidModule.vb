''' <summary>
''' A model module of a run and its files. A keyword left Nothing means its line is not written.
''' File paths are relative to the root folder.
''' </summary>
Public Class MohidModule
    Public InUse As Boolean
    Public BaseName As String
    Public DataKeyWord As String
    Public DataFile As String
    Public TransientKeyWord As String
    Public TransientFile As String
    Public FinalKeyWord As String
    Public FinalFile As String
    'Keyword of the previous run's final file, read as this module's starting input
    Public PreviousKeyword As String
End Class
