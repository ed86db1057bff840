''' <summary>
''' The two fixed access levels of the AccessLevels table (RedBr 1 and 2), shown with their own
''' texts instead of their stored names.
''' </summary>
Friend Enum stAccessLevel
    Unlimited = 1
    NoAccess = 2
End Enum
