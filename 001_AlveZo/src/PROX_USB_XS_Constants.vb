''' <summary>
''' Holds fixed lookup lists that pair display text with a byte value for PROX_USB_XS reader
''' settings. Each entry is a KeyValuePair, so callers go from a chosen text to its byte, or back,
''' by searching the list. Both lists start with an entry whose byte is zero and keep their order,
''' so the first entry is the default or unchanged choice. ReadOnly fixes only the list reference,
''' and code holding the list can still add, remove or reorder entries, which would shift any
''' index-based choice.
''' </summary>
Module PROX_USB_XS_Constants

    ''' <summary>
    ''' Four choices. "None" maps to zero, and the three key names map to nonzero bytes. Keys are
    ''' unique, so a search by name finds at most one entry. Values are also distinct, so turning a
    ''' byte read back from a device into its name is unambiguous.
    ''' </summary>
    Friend ReadOnly KeyboardCodes As List(Of KeyValuePair(Of String, Byte)) = New List(Of KeyValuePair(Of String, Byte)) From {
                                                                                               New KeyValuePair(Of String, Byte)("None", &H0),
                                                                                               New KeyValuePair(Of String, Byte)("ENTER", &H28),
                                                                                               New KeyValuePair(Of String, Byte)("TAB", &H2B),
                                                                                               New KeyValuePair(Of String, Byte)("Backspace", &H2A)}

    ''' <summary>
    ''' Twenty-two choices. "Original" maps to zero and the rest are lengths from 5 through 25. Each
    ''' of these maps to a byte equal to its own number: "10" gives &amp;HA and "25" gives &amp;H19.
    ''' Values 1 to 4 appear nowhere, so a byte in that range, or above 25, has no matching entry. A
    ''' lookup by value then finds nothing.
    ''' </summary>
    Friend ReadOnly IDTextLength As List(Of KeyValuePair(Of String, Byte)) = New List(Of KeyValuePair(Of String, Byte)) From {
                                                                                               New KeyValuePair(Of String, Byte)("Original", &H0),
                                                                                               New KeyValuePair(Of String, Byte)("5", &H5),
                                                                                               New KeyValuePair(Of String, Byte)("6", &H6),
                                                                                               New KeyValuePair(Of String, Byte)("7", &H7),
                                                                                               New KeyValuePair(Of String, Byte)("8", &H8),
                                                                                               New KeyValuePair(Of String, Byte)("9", &H9),
                                                                                               New KeyValuePair(Of String, Byte)("10", &HA),
                                                                                               New KeyValuePair(Of String, Byte)("11", &HB),
                                                                                               New KeyValuePair(Of String, Byte)("12", &HC),
                                                                                               New KeyValuePair(Of String, Byte)("13", &HD),
                                                                                               New KeyValuePair(Of String, Byte)("14", &HE),
                                                                                               New KeyValuePair(Of String, Byte)("15", &HF),
                                                                                               New KeyValuePair(Of String, Byte)("16", &H10),
                                                                                               New KeyValuePair(Of String, Byte)("17", &H11),
                                                                                               New KeyValuePair(Of String, Byte)("18", &H12),
                                                                                               New KeyValuePair(Of String, Byte)("19", &H13),
                                                                                               New KeyValuePair(Of String, Byte)("20", &H14),
                                                                                               New KeyValuePair(Of String, Byte)("21", &H15),
                                                                                               New KeyValuePair(Of String, Byte)("22", &H16),
                                                                                               New KeyValuePair(Of String, Byte)("23", &H17),
                                                                                               New KeyValuePair(Of String, Byte)("24", &H18),
                                                                                               New KeyValuePair(Of String, Byte)("25", &H19)}


End Module
