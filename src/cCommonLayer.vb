Public Class cCommonLayer
    ' Reads and writes the whole text of a file, such as AutomobileNumber.INI.
    Public Function ReadFromFile(ByVal FilePath As String) As String
        Return IO.File.ReadAllText(FilePath)
    End Function
    Public Sub WriteToFile(ByVal FilePath As String, ByVal Text As String)
        IO.File.WriteAllText(FilePath, Text)
    End Sub
End Class
