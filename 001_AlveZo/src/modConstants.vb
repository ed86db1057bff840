''' <summary>
''' Constants the client screens share: the card types of the USB desk reader (system parameters,
''' users, card details) and the hardware events a scenario can be started by.
''' </summary>
Module modConstants

    ''' <summary>
    ''' Card types read by the USB desk reader: the shown name and the read-ID card type byte
    ''' (DesktopReader ConstantsUSB.CardTypes). DesFire custom encoding reads the UID as MIFARE, then
    ''' the ID from the card's file; it formats like MIFARE.
    ''' </summary>
    Friend ReadOnly CardTypesKV As New List(Of KeyValuePair(Of String, Byte)) From {
        New KeyValuePair(Of String, Byte)("EM4100", DesktopReader.ConstantsUSB.CardTypes.EM4100),
        New KeyValuePair(Of String, Byte)("MIFARE", DesktopReader.ConstantsUSB.CardTypes.MIFARE),
        New KeyValuePair(Of String, Byte)("HID", DesktopReader.ConstantsUSB.CardTypes.HID),
        New KeyValuePair(Of String, Byte)("AWID", DesktopReader.ConstantsUSB.CardTypes.AWID),
        New KeyValuePair(Of String, Byte)(My.Resources.DesfireCustomEncoding, 16)}

    ''' <summary>
    ''' Events that start a scenario: every event code that frmScenarios.fnGetEventDevice (and the
    ''' server's own) ties to a device and that has its EventX&lt;n&gt; text in the resources.
    ''' </summary>
    Friend Enum ActionHardwareEvents
        EventX3 = 3
        EventX4 = 4
        EventX5 = 5
        EventX30 = 30
        EventX40 = 40
        EventX41 = 41
        EventX42 = 42
        EventX43 = 43
        EventX45 = 45
        EventX46 = 46
        EventX47 = 47
        EventX48 = 48
        EventX49 = 49
        EventX50 = 50
        EventX51 = 51
        EventX52 = 52
        EventX53 = 53
        EventX54 = 54
        EventX55 = 55
        EventX56 = 56
        EventX57 = 57
        EventX58 = 58
        EventX59 = 59
        EventX60 = 60
        EventX61 = 61
        EventX62 = 62
        EventX63 = 63
        EventX64 = 64
        EventX128 = 128
        EventX129 = 129
        EventX130 = 130
        EventX131 = 131
        EventX132 = 132
        EventX133 = 133
        EventX134 = 134
        EventX135 = 135
        EventX136 = 136
        EventX137 = 137
        EventX138 = 138
        EventX139 = 139
        EventX140 = 140
        EventX141 = 141
        EventX142 = 142
        EventX143 = 143
        EventX144 = 144
        EventX145 = 145
        EventX146 = 146
        EventX148 = 148
        EventX149 = 149
        EventX150 = 150
        EventX151 = 151
        EventX152 = 152
        EventX153 = 153
        EventX154 = 154
        EventX155 = 155
        EventX156 = 156
        EventX157 = 157
        EventX158 = 158
        EventX175 = 175
        EventX176 = 176
        EventX177 = 177
        EventX178 = 178
        EventX179 = 179
        EventX180 = 180
        EventX181 = 181
        EventX182 = 182
        EventX183 = 183
        EventX184 = 184
        EventX185 = 185
        EventX210 = 210
    End Enum

End Module
