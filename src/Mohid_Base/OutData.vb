''' <summary>
''' Writes a text file line by line, data lines in the "keyword : value" form that the models read.
''' </summary>
Public Class OutData
    Private Writer As System.IO.StreamWriter

    'Creates the file, or overwrites it if it exists
    Public Sub New(ByVal FileName As String)
        Writer = New System.IO.StreamWriter(FileName, False)
    End Sub

    Public Sub WriteDataLine(ByVal Line As String)
        Writer.WriteLine(Line)
    End Sub

    Public Sub WriteDataLine(ByVal KeyWord As String, ByVal Value As String)
        Writer.WriteLine(KeyWord & " : " & Value)
    End Sub

    Public Sub Finish()
        Writer.Close()
    End Sub
End Class
