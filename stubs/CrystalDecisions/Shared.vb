' Stands in for CrystalDecisions.Shared: the export formats and the open method the callers name.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport
        RichText
        WordForWindows
        Excel
        PortableDocFormat
        HTML32
        HTML40
        ExcelRecord
        Text
        CharacterSeparatedValues
        TabSeperatedText
        EditableRTF
        Xml
        RPTR
        ExcelWorkbook
    End Enum

    Public Enum OpenReportMethod
        OpenReportByDefault = 0
        OpenReportByTempCopy
    End Enum

End Namespace
