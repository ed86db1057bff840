' Pairs a name with a RedBr value and shows only the name as its text.
Imports System
Class ControlerItem

    Public Property Name As String
    Public Property RedBr As String

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
