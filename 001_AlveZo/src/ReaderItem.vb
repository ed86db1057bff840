''' <summary>
''' Holds a name, RedBr and Controler strings, and shows only the name as its text.
''' </summary>
Class ReaderItem

    Public Property Name As String

    Public Property RedBr As String
    Public Property Controler As String


    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
