''' <summary>
''' Validates and normalizes one DataRow bound for the users shadow table, returning a single
''' integer code from stUserShadowResult (0 when every check passes). fnCheckUsersShadowTableRecord
''' runs the field checks in a fixed order and stops at the first non-OK code, so a row with several
''' problems reports only the earliest one. Every check receives the same row plus a flag telling a
''' new record from an edit: for new rows, missing values are either filled with defaults or
''' rejected, while for edits a null field mostly passes unchecked. The checks write into the row in
''' place, so after a failure the defaults set by earlier checks stay in the row and later checks
''' have not run. The Department, AccessLevel and Workgroup checks look values up by primary key in
''' gdtDepartments, gdtAL and gdtWorkgroups, so those tables must be loaded with keys before
''' validation.
''' </summary>
Module modUsersShadow
    Public Structure stUserShadowResult
        ''' <summary>
        ''' A Visual Basic Structure must declare at least one instance field, and this private
        ''' field meets that rule so the structure can hold the result codes as constants.
        ''' </summary>
        Private intReserved As Integer

        '''<summary>Nesto ekstremno los</summary>
        Public Const ErrorGlobal As Integer = 999999999

        '''<summary> OK</summary>
        Public Const OK As Integer = 0

        '''<summary>FCard, EventTime, LastArea se vraka kako int (0=Added, 1=Error)</summary>
        Public Const UserAdding As Integer = 100

        '''<summary>FCard, EventTime, LastArea se vraka kako int (2=Edited, 0=User missing)</summary>
        Public Const UserEditing As Integer = 200


        ''' <summary>
        ''' Codes 100, 200 and 300 sit apart from the validation codes 1 to 25 and 99, so callers
        ''' can tell an operation code from a field error code by its value.
        ''' </summary>
        Public Const UserDeleting As Integer = 300

        '''<summary>User with same Name already exists</summary>
        Public Const DuplicateName As Integer = 1


        '''<summary>User with same ID already exists</summary>
        Public Const DuplicateID As Integer = 2

        Public Const UserMissing As Integer = 3

        ''' <summary>
        ''' Each Invalid_ code is returned by the check for the field it is named after, and only
        ''' when that check rejects the value or throws while reading or converting it.
        ''' </summary>
        Public Const Invalid_Name As Integer = 4
        Public Const Invalid_AccessLevel As Integer = 5
        Public Const Invalid_Start As Integer = 6
        Public Const Invalid_Stop As Integer = 7
        Public Const Invalid_APB As Integer = 8
        Public Const Invalid_Foto As Integer = 9

        Public Const Invalid_Department As Integer = 10
        Public Const Invalid_Workgroup As Integer = 11

        Public Const Invalid_FCard As Integer = 12
        Public Const Invalid_LastArea As Integer = 13
        Public Const Invalid_EventTime As Integer = 14

        Public Const Invalid_ID As Integer = 15
        Public Const Invalid_KeyCode As Integer = 16
        Public Const Invalid_Details As Integer = 17
        Public Const Invalid_Fingers As Integer = 18
        Public Const Invalid_FO As Integer = 19

        Public Const Invalid_ID1 As Integer = 20
        Public Const Invalid_ID2 As Integer = 21
        Public Const Invalid_ID3 As Integer = 22

        ''' <summary>
        ''' These duplicate codes are not returned by the checks in this module.
        ''' </summary>
        Public Const DuplicateID1 As Integer = 23
        Public Const DuplicateID2 As Integer = 24
        Public Const DuplicateID3 As Integer = 25


        Public Const Error99 As Integer = 99


    End Structure


    ''' <summary>
    ''' Runs the checks in this order: Name, ID, Key_Code, Department, AccessLevel, Workgroup,
    ''' Start, Stop, Fingers, Details, APB, FO, FCard, EventTime, LastArea. Example: a new row with
    ''' a null Name and an unknown Department returns Invalid_Name (4), and Department is never
    ''' examined. Because DataRow is a reference type, the defaults and cleared fields are visible
    ''' to the caller through rowU whether or not validation succeeds.
    ''' </summary>
    Friend Function fnCheckUsersShadowTableRecord(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Dim intResult As Integer


        'Name
        intResult = fnCHECK_Name(rowU, blnNew)
        ' Each check is followed by this same short-circuit pattern, which returns the first
        ' non-OK code unchanged.
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'ID
        intResult = fnCHECK_ID(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'Key_Code
        intResult = fnCHECK_KeyCode(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'Department
        intResult = fnCHECK_Department(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'AccessLevel
        intResult = fnCHECK_AccessLevel(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function


        'Workgroup
        intResult = fnCHECK_Workgroup(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function


        'ValidFrom
        intResult = fnCHECK_ValidFrom(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function


        'ValidUntil
        intResult = fnCHECK_ValidUntil(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'Fingers
        intResult = fnCHECK_Fingers(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'UserDetails
        intResult = fnCHECK_UserDetails(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'APB
        intResult = fnCHECK_APB(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'FO
        intResult = fnCHECK_FO(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'FCard
        intResult = fnCHECK_FCard(rowU, blnNew)
        ' The last three checks rewrite FCard, EventTime and LastArea unconditionally, so the row
        ' is altered this way only once every earlier field has passed.
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        'EventTime
        intResult = fnCHECK_EventTime(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function


        'LastArea
        intResult = fnCHECK_LastArea(rowU, blnNew)
        If intResult <> modUsersShadow.stUserShadowResult.OK Then fnCheckUsersShadowTableRecord = intResult : Exit Function

        '---------------------------------------------------------
        fnCheckUsersShadowTableRecord = modUsersShadow.stUserShadowResult.OK
    End Function

    Private Function fnCHECK_Name(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            ' A null Name is rejected only for a new record; for an edit it passes without further
            ' checks.
            If IsDBNull(rowU("Name")) = True Then

                If blnNew = True Then

                    fnCHECK_Name = modUsersShadow.stUserShadowResult.Invalid_Name

                    Exit Function

                End If

            Else

                ' The name is compared with a copy in which quotes are replaced by spaces and
                ' trailing spaces are trimmed, so the two are equal only when the name has no
                ' double quote, no single quote and no trailing space. Example: "O'Neil" becomes
                ' "O Neil" and is rejected, and "Ana " trims to "Ana" and is rejected.
                If rowU("Name").ToString = rowU("Name").ToString.Replace("""", " ").Replace("'", " ").TrimEnd(" "c) Then
                Else
                    fnCHECK_Name = modUsersShadow.stUserShadowResult.Invalid_Name
                    Exit Function
                End If

                ' A name of exactly 40 characters is accepted, while 41 characters is rejected.
                If rowU("Name").ToString.Length > 40 Then

                    fnCHECK_Name = modUsersShadow.stUserShadowResult.Invalid_Name

                    Exit Function

                End If

            End If

            fnCHECK_Name = modUsersShadow.stUserShadowResult.OK

        Catch

            ' Any exception, such as a missing Name column, is reported as an invalid name.
            fnCHECK_Name = modUsersShadow.stUserShadowResult.Invalid_Name

        End Try

    End Function

    ''' <summary>
    ''' For new rows the primary ID is required and must lie between 1 and 4294967295 (the unsigned
    ''' 32-bit range). The secondary IDs ID1 to ID3 may be 0, and nulls in them and in every ID_type
    ''' column are replaced by 0. For edits, nulls are left in place and only present values are
    ''' range-checked.
    ''' </summary>
    Private Function fnCHECK_ID(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try


            If blnNew = True Then

                If IsDBNull(rowU("ID")) = True Then

                    fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID

                    Exit Function

                Else

                    ' The implicit conversion to Long throws on a non-numeric value. The Catch
                    ' then returns Invalid_ID, and this also happens when the bad value is in ID1,
                    ' ID2 or ID3, not only in ID.
                    Dim lngID As Long = rowU("ID")

                    ' The lower bound here is 1, whereas the secondary IDs below allow 0. That is
                    ' why 0 can serve as their default but never as a primary ID.
                    If lngID < 1 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID

                        Exit Function

                    End If

                End If

                If IsDBNull(rowU("ID_type")) = True Then

                    rowU("ID_type") = 0

                End If


                '---------------------------------------------------------
                '2007.05.24
                If IsDBNull(rowU("ID1")) = True Then

                    ' The secondary IDs are checked in the order ID1, ID2, ID3. Nulls earlier in
                    ' this sequence are already written as 0 by the time a later ID fails.
                    rowU("ID1") = 0

                Else

                    Dim lngID As Long = rowU("ID1")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID1

                        Exit Function

                    End If

                End If

                If IsDBNull(rowU("ID_type1")) = True Then

                    rowU("ID_type1") = 0

                End If

                If IsDBNull(rowU("ID2")) = True Then

                    rowU("ID2") = 0

                Else

                    Dim lngID As Long = rowU("ID2")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID2

                        Exit Function

                    End If

                End If

                If IsDBNull(rowU("ID_type2")) = True Then

                    rowU("ID_type2") = 0

                End If

                If IsDBNull(rowU("ID3")) = True Then

                    rowU("ID3") = 0

                Else

                    Dim lngID As Long = rowU("ID3")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID3

                        Exit Function

                    End If

                End If

                If IsDBNull(rowU("ID_type3")) = True Then

                    rowU("ID_type3") = 0

                End If


            Else

                ' On an edit a null ID is accepted as it stands, and only a present value must
                ' fall in the 1 to 4294967295 range.
                If IsDBNull(rowU("ID")) = True Then
                Else

                    Dim lngID As Long = rowU("ID")

                    If lngID < 1 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID

                        Exit Function

                    End If

                End If


                '---------------------------------------------------------
                '2007.05.24
                If IsDBNull(rowU("ID1")) = True Then
                Else

                    Dim lngID As Long = rowU("ID1")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID1

                        Exit Function

                    End If

                End If


                If IsDBNull(rowU("ID2")) = True Then
                Else

                    Dim lngID As Long = rowU("ID2")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID2

                        Exit Function

                    End If

                End If

                If IsDBNull(rowU("ID3")) = True Then
                Else

                    Dim lngID As Long = rowU("ID3")
                    If lngID < 0 OrElse lngID > 4294967295 Then

                        fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID3

                        Exit Function

                    End If

                End If

            End If

            fnCHECK_ID = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_ID = modUsersShadow.stUserShadowResult.Invalid_ID

        End Try

    End Function

    ''' <summary>
    ''' For a new row a null Key_Code becomes 0. Any present value, whether new or edited, must lie
    ''' between 0 and 99999999, which is at most eight decimal digits.
    ''' </summary>
    Private Function fnCHECK_KeyCode(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("Key_Code")) = True Then

                If blnNew = True Then

                    rowU("Key_Code") = 0

                End If

            Else

                ' A value outside the Integer range or a non-numeric value throws here, and the
                ' Catch turns it into Invalid_KeyCode, the same code an out-of-range value gets.
                Dim intKC As Integer = rowU("Key_Code")

                If intKC < 0 OrElse intKC > 99999999 Then

                    fnCHECK_KeyCode = modUsersShadow.stUserShadowResult.Invalid_KeyCode

                    Exit Function

                End If


            End If

            fnCHECK_KeyCode = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_KeyCode = modUsersShadow.stUserShadowResult.Invalid_KeyCode

        End Try


    End Function

    ''' <summary>
    ''' A new row needs a Department. Any present value must match a primary key in gdtDepartments,
    ''' and a null on an edit passes.
    ''' </summary>
    Private Function fnCHECK_Department(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("Department")) = True Then

                If blnNew = True Then

                    fnCHECK_Department = modUsersShadow.stUserShadowResult.Invalid_Department

                    Exit Function

                End If

            Else

                ' Rows.Find throws if the table has no primary key or is Nothing, and the Catch
                ' reports that as Invalid_Department, so a table that has not been loaded makes
                ' every present department fail.
                Dim rowDep As DataRow = gdtDepartments.Rows.Find(rowU("Department"))

                If IsNothing(rowDep) = True Then

                    fnCHECK_Department = modUsersShadow.stUserShadowResult.Invalid_Department

                    Exit Function

                End If

            End If

            fnCHECK_Department = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_Department = modUsersShadow.stUserShadowResult.Invalid_Department

        End Try


    End Function

    ''' <summary>
    ''' Follows the same rule as the department check, but looks the value up in gdtAL: required for
    ''' new rows, and must exist by primary key when present.
    ''' </summary>
    Private Function fnCHECK_AccessLevel(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("AccessLevel")) = True Then

                If blnNew = True Then

                    fnCHECK_AccessLevel = modUsersShadow.stUserShadowResult.Invalid_AccessLevel

                    Exit Function

                End If

            Else

                Dim rowAL As DataRow = gdtAL.Rows.Find(rowU("AccessLevel"))

                If IsNothing(rowAL) = True Then

                    fnCHECK_AccessLevel = modUsersShadow.stUserShadowResult.Invalid_AccessLevel

                    Exit Function

                End If

            End If

            fnCHECK_AccessLevel = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_AccessLevel = modUsersShadow.stUserShadowResult.Invalid_AccessLevel

        End Try

    End Function

    ''' <summary>
    ''' A new row needs a Workgroup. A present value of 0 is accepted without any lookup, and any
    ''' other value must be a primary key in gdtWorkgroups.
    ''' </summary>
    Private Function fnCHECK_Workgroup(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("Workgroup")) = True Then

                If blnNew = True Then

                    fnCHECK_Workgroup = modUsersShadow.stUserShadowResult.Invalid_Workgroup

                    Exit Function

                End If

            Else
                ' CInt throws on a non-numeric value, and the Catch reports that as
                ' Invalid_Workgroup.
                If CInt(rowU("Workgroup")) = 0 Then
                    'Vo workgroup list sme go dodavame samo 1. I so toa ne ostanuvame takvi ba go stavame na 0
                Else
                    Dim rowAL As DataRow = gdtWorkgroups.Rows.Find(rowU("Workgroup"))

                    If IsNothing(rowAL) = True Then

                        fnCHECK_Workgroup = modUsersShadow.stUserShadowResult.Invalid_Workgroup

                        Exit Function

                    End If
                End If
            End If

            fnCHECK_Workgroup = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_Workgroup = modUsersShadow.stUserShadowResult.Invalid_Workgroup

        End Try

    End Function


    ''' <summary>
    ''' Never rejects a present Start value. For a new row a null Start is set to the local time at
    ''' validation, and Invalid_Start is returned only if reading or writing the column throws.
    ''' </summary>
    Private Function fnCHECK_ValidFrom(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("Start")) = True Then

                If blnNew = True Then

                    rowU("Start") = Now

                End If

            End If

            fnCHECK_ValidFrom = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_ValidFrom = modUsersShadow.stUserShadowResult.Invalid_Start

        End Try


    End Function

    ''' <summary>
    ''' For a new row a null Stop becomes 31 December 2099. Present values are accepted without
    ''' comparing them to Start.
    ''' </summary>
    Private Function fnCHECK_ValidUntil(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("Stop")) = True Then

                If blnNew = True Then

                    rowU("Stop") = DateSerial(2099, 12, 31)

                End If

            End If

            fnCHECK_ValidUntil = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_ValidUntil = modUsersShadow.stUserShadowResult.Invalid_Stop

        End Try

    End Function

    ''' <summary>
    ''' Performs no check and always returns OK.
    ''' </summary>
    Private Function fnCHECK_Fingers(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            '---------------------------------------------------------
            'Fingers
            '2007.05.30
            'Fingers se presmetuvaat - primarno vo fnCheckUsersTableRecord, a sekundarno na vraka

            fnCHECK_Fingers = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_Fingers = modUsersShadow.stUserShadowResult.Invalid_Fingers

        End Try

    End Function

    ''' <summary>
    ''' For a new row, Detail1 to Detail18 are all set to empty strings, which overwrites any values
    ''' the caller put there. Edited rows are left untouched.
    ''' </summary>
    Private Function fnCHECK_UserDetails(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try
            '2007.03.02
            If blnNew Then
                ' If one of the eighteen columns is missing, the exception yields Invalid_Details,
                ' and the Detail columns before it stay blanked.
                For j As Integer = 1 To 18
                    rowU("Detail" + j.ToString) = ""
                Next
            End If

            fnCHECK_UserDetails = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_UserDetails = modUsersShadow.stUserShadowResult.Invalid_Details

        End Try

    End Function

    ''' <summary>
    ''' For a new row a null APB defaults to True. Present values are never examined.
    ''' </summary>
    Private Function fnCHECK_APB(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("APB")) = True Then

                If blnNew = True Then

                    rowU("APB") = True

                End If

            End If

            fnCHECK_APB = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_APB = modUsersShadow.stUserShadowResult.Invalid_APB

        End Try

    End Function

    ''' <summary>
    ''' FO holds a comma-separated list of integers. For a new row a null becomes an empty string,
    ''' and any present value must be empty or an even number of non-negative integers.
    ''' </summary>
    Private Function fnCHECK_FO(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("FO")) = True Then

                If blnNew = True Then

                    rowU("FO") = ""

                End If

            Else

                ' Splitting an empty string gives one empty element, so "" passes through Case 1
                ' as valid.
                Dim strA() As String = Split(rowU("FO").ToString, ",")

                Select Case strA.Count

                    ' A single element that is not empty, such as "5", is rejected because it has
                    ' no comma.
                    Case 1

                        If strA(0) = "" Then

                        Else

                            '2007.11.26
                            'Ako nema , a ima str vrednost vo FO e problem
                            fnCHECK_FO = modUsersShadow.stUserShadowResult.Invalid_FO
                            Exit Function

                        End If

                    Case Is > 1

                        ' The parts must come in pairs. Example: "1,2,3,4" splits into 4 parts and
                        ' passes, while "1,2,3" gives 3 parts and is rejected.
                        If strA.Count Mod 2 <> 0 Then

                            fnCHECK_FO = modUsersShadow.stUserShadowResult.Invalid_FO
                            Exit Function

                        End If

                        Dim intI As Integer

                        For Each it As String In strA

                            ' An empty part, as in "1,,2,3", fails parsing. TryParse's default
                            ' style allows surrounding whitespace and a sign, so "1, 2" passes.
                            If Integer.TryParse(it, intI) = False Then

                                fnCHECK_FO = modUsersShadow.stUserShadowResult.Invalid_FO
                                Exit Function

                            End If

                            ' Negative numbers are rejected, so "-1,2" fails even though it
                            ' parses.
                            If intI < 0 Then

                                fnCHECK_FO = modUsersShadow.stUserShadowResult.Invalid_FO
                                Exit Function

                            End If

                        Next

                End Select

            End If

            fnCHECK_FO = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_FO = modUsersShadow.stUserShadowResult.Invalid_FO

        End Try


    End Function


    ''' <summary>
    ''' Overwrites FCard no matter what the caller supplied: new rows get 0 and edited rows get
    ''' DBNull.
    ''' </summary>
    Private Function fnCHECK_FCard(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If blnNew = True Then

                rowU("FCard") = 0

            Else

                rowU("FCard") = DBNull.Value

            End If

            fnCHECK_FCard = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_FCard = modUsersShadow.stUserShadowResult.Invalid_FCard

        End Try

    End Function

    ''' <summary>
    ''' EventTime always ends up as DBNull, for new rows and edits alike, so any incoming value is
    ''' discarded.
    ''' </summary>
    Private Function fnCHECK_EventTime(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("EventTime")) = False Then

                rowU("EventTime") = DBNull.Value

            End If

            fnCHECK_EventTime = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_EventTime = modUsersShadow.stUserShadowResult.Invalid_EventTime

        End Try


    End Function

    ''' <summary>
    ''' LastArea is cleared to DBNull in the same way as EventTime, whatever the flag is.
    ''' </summary>
    Private Function fnCHECK_LastArea(ByRef rowU As DataRow, ByVal blnNew As Boolean) As Integer

        Try

            If IsDBNull(rowU("LastArea")) = False Then

                rowU("LastArea") = DBNull.Value

            End If

            fnCHECK_LastArea = modUsersShadow.stUserShadowResult.OK

        Catch

            fnCHECK_LastArea = modUsersShadow.stUserShadowResult.Invalid_LastArea

        End Try


    End Function


End Module
