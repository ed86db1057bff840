' Fixed lookup tables that pair a display label (Key) with the byte value stored for it (Value).
' The card type list takes its bytes from CardTypesEnum, so the labels and enum values stay in
' step. The other lists are literal byte codes.
Option Strict On
Option Explicit On

Imports System.Collections.Generic

Friend Module ReaderConstants

    ''' <summary>
    ''' Values are not contiguous: 0 to 2, then 16 and 17. A card type's byte is never its list
    ''' position; EM4100 is at index 3 but carries 16.
    ''' </summary>
    Public Enum CardTypesEnum As Byte
        Mifare = 0
        ISO15693 = 1
        iClass = 2
        EM4100 = 16
        HID125 = 17
    End Enum

    ''' <summary>
    ''' List order is display order. Code that maps a chosen entry back to a card type must read
    ''' Value, not the index.
    ''' </summary>
    Friend ReadOnly PROX_USB_XS_CardTypes As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("ISO 14443-A (Mifare)", CType(CardTypesEnum.Mifare, Byte)),
         New KeyValuePair(Of String, Byte)("ISO15693", CType(CardTypesEnum.ISO15693, Byte)),
         New KeyValuePair(Of String, Byte)("HID iClass CSN", CType(CardTypesEnum.iClass, Byte)),
         New KeyValuePair(Of String, Byte)("EM4100", CType(CardTypesEnum.EM4100, Byte)),
         New KeyValuePair(Of String, Byte)("HID 125 KHz", CType(CardTypesEnum.HID125, Byte))
         }

    ''' <summary>
    ''' Here the values 0, 1 and 2 happen to equal the list positions.
    ''' </summary>
    Friend ReadOnly MifareModes As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("CSN, no encryption", CType(0, Byte)),
         New KeyValuePair(Of String, Byte)("XSecure", CType(1, Byte)),
         New KeyValuePair(Of String, Byte)("Custom encryption (Desfire only)", CType(2, Byte))}

    ''' <summary>
    ''' Only one entry, value 0, exists in this list.
    ''' </summary>
    Friend ReadOnly IDSizes As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("From card", CType(0, Byte))}

    Friend ReadOnly IDTextFormats As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("Decimal", CType(0, Byte)),
         New KeyValuePair(Of String, Byte)("HEX, UPPER CASE", CType(1, Byte)),
         New KeyValuePair(Of String, Byte)("Hex, lower case", CType(2, Byte))}

    Friend ReadOnly DataEncryptionDesfire As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("Encyphered (AES)", CType(0, Byte))}

    Friend ReadOnly KeyTypeDesfire As New List(Of KeyValuePair(Of String, Byte)) From {
         New KeyValuePair(Of String, Byte)("AES", CType(0, Byte))}


End Module
