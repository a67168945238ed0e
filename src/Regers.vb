Imports Microsoft.Win32

''' <summary>
''' Builds and checks a 40-character code made of twenty two-character pairs drawn from twenty
''' lookup tables, stores such a code under the current user's registry hive, and reads a file
''' association from the classes root. The three fields below carry state between calls to doit and
''' the methods that read them afterwards.
''' </summary>
Public Class Regers
    ''' <summary>
    ''' Holds the table index that doit last chose or found, from 0 to 19. When CreateCode calls
    ''' doit again, this same value becomes the selector for the next table, so each pair's position
    ''' decides which table the following pair comes from.
    ''' </summary>
    Dim intarraynum As Integer = 0
    ''' <summary>
    ''' Holds the pair that doit most recently picked in generate mode. CreateCode reads it right
    ''' after each call. A lookup mode empties it when it finds a match.
    ''' </summary>
    Dim strNum As String = ""
    ''' <summary>
    ''' Holds the result of the most recent lookup in mode 1 or 2. It is a field, so it keeps its
    ''' value between calls. CheckCode reads it after each pair and returns it at the end through
    ''' GetCheck.
    ''' </summary>
    Dim bCheck As Boolean = False

    ''' <summary>
    ''' Writes a freshly generated code as a REG_SZ value. CreateSubKey opens each level that exists
    ''' and creates any that is missing. Because CreateCode is random, each call overwrites any
    ''' earlier value with a new code.
    ''' </summary>
    Sub createRegKey()
        My.Computer.Registry.CurrentUser.CreateSubKey("VC").CreateSubKey("Shell").CreateSubKey("Open").SetValue("Vc Code", CreateCode, RegistryValueKind.String)
    End Sub

    Public Function checkregnts() As Boolean
        Dim bIsReg As Boolean = False
        Dim strRegValue As String

        ' An unregistered extension has no key, and gives False.
        Dim key As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey(".nts")
        ' GetValue("") reads the key's default value. GetValue returns Object, and the assignment
        ' relies on implicit conversion to String.
        If key IsNot Nothing Then strRegValue = key.GetValue("")
        ' When the key is missing, strRegValue stays Nothing. VB's string equality treats Nothing
        ' like an empty string, so the comparison is simply False and no exception occurs.
        If strRegValue = "nts_auto_file" Then
            bIsReg = True
        End If
        Return bIsReg
    End Function

    ''' <summary>
    ''' Reads a stored code back from the current user's hive and validates it with CheckCode. It
    ''' returns True only when every pair of that code passes the lookup.
    ''' </summary>
    Public Function checkregkey() As Boolean
        Dim bIsCheck As Boolean = False
        Dim strRegValue As String

        ' Each level in the chain must exist. OpenSubKey returns Nothing for a missing key, and
        ' the next call in the chain would then throw a NullReferenceException, which this method
        ' does not catch. If the value itself is absent, GetValue returns Nothing.
        strRegValue = My.Computer.Registry.CurrentUser.OpenSubKey("VOC").OpenSubKey("Shell").OpenSubKey("Open").GetValue("Voc Code")
        bIsCheck = CheckCode(strRegValue)
        Return bIsCheck
    End Function


    ''' <summary>
    ''' Generates the code one pair at a time. Each of the 20 iterations appends one two-character
    ''' pair, so the result is always 40 characters long, provided every call to doit lands on a
    ''' selector from 1 to 20.
    ''' </summary>
    Protected Friend Function CreateCode() As String
        Dim strCode As String = ""
        Dim count As Integer

        For count = 1 To 20
            ' Only the first pair starts from a random table. Worked example: returnnum gives 5,
            ' so doit uses table 5 (strNumber4). Inside doit, a second returnnum gives 12, so the
            ' first pair is strNumber4(12) and intarraynum becomes 12.
            If count = 1 Then
                doit(returnnum, "", 0)
                ' The first pair replaces strCode rather than appending to it, so the string
                ' starts from exactly one pair.
                strCode = strNum
            Else
                ' Continuing the example, the previous index 12 now selects table 12
                ' (strNumber3_8), and doit draws a new random index within it. If that index is 0,
                ' no selector case matches on the next call, and strNum keeps the previous pair,
                ' which is appended again.
                doit(intarraynum, "", 0)
                strCode &= strNum
            End If
        Next
        Return strCode
    End Function

    ''' <summary>
    ''' Walks the code two characters at a time and asks doit in mode 1 whether each pair exists in
    ''' any table. It stops at the first pair that fails. Mode 1 ignores the chain of indexes that
    ''' CreateCode followed, so only membership of each pair is tested.
    ''' </summary>
    Protected Friend Function CheckCode(ByVal strCode As String) As Boolean
        Dim count As Integer

        ' count takes the values 1, 3, 5 … 39, which is 20 start positions covering characters 1
        ' to 40. Any characters after the 40th are never examined.
        For count = 1 To 39 Step 2
            ' Mid(strCode, count, 2) with a 1-based start. For example, Mid("ABCD", 3, 2) gives
            ' "CD". If the code is shorter than 40 characters, the last calls get a one-character
            ' or empty string. Every table entry has two characters, so such a piece never matches
            ' and the check fails.
            doit(0, Mid(strCode, count, 2), 1)
            ' doit reports through the bCheck field rather than a return value, so the field has
            ' to be read right after each call, before the next call overwrites it.
            If bCheck = False Then
                Exit For
            End If
        Next

        ' GetCheck returns bCheck as Object, and the function's Boolean return type converts it
        ' back. After a full loop this is True. After an early exit it is False.
        Return GetCheck

    End Function

    ''' <summary>
    ''' Picks a random integer for use both as a table selector and as an index into a 20-entry
    ''' table.
    ''' </summary>
    Private Function returnnum() As Integer
        ' Randomize with no argument reseeds Rnd from the system timer on every call.
        Randomize()
        ' Rnd returns a value in [0, 1), so Rnd() * 19 lies in [0, 19) and Ceiling gives 0 to 19.
        ' The value 0 occurs only when Rnd returns exactly 0. Example: Rnd = 0.5 gives 9.5, which
        ' rounds up to 10. Math.Ceiling returns a Double, which is implicitly converted to the
        ' Integer result.
        returnnum = Math.Ceiling(Rnd() * 19)
    End Function

    ''' <summary>
    ''' Single worker for all three operations, selected by iscreate. Mode 0 picks a random pair
    ''' from the table named by intArrayValue. Mode 1 searches tables 1 to 19 in order for
    ''' theString. Mode 2 searches only the table named by intArrayValue. Results come back only
    ''' through the intarraynum, strNum and bCheck fields.
    ''' </summary>
    Private Sub doit(ByVal intArrayValue As Integer, ByVal theString As String, ByVal iscreate As Integer)
        Dim bCheckOK As Boolean = False
        ' Loop counters for the table searches, one per table, except that the last table reuses
        ' number2. They are local, so each call starts them fresh.
        Dim number1, number2, number3, number5, number4, number6, number7, number8, number9, number10, number11, number12, number13, number14, number15, number16, number17, number18, number19, number20 As New Integer
        ' Each table has exactly 20 entries, indexes 0 to 19, so any index from returnnum is in
        ' range. Some pairs appear in more than one table, and strNumber10_8 lists one pair twice.
        ' In mode 1 the first table searched that holds a pair decides intarraynum, and within a
        ' table the lowest index wins.
        Dim strNumber() As String = {"8Z", "2O", "P@", "B!", "#8", "CU", "%@", "S)", "^D", "(S", "Z!", "D3", "WP", "45", "MO", "$$", "2_", "*K", "7_", "LZ"}
        Dim strNumber1() As String = {"F_", "6B", "2F", "F#", "OD", "PS", "P(", "_T", "OI", "I5", "UU", "8Q", "4K", "J2", "EW", "&M", "@S", "O*", "44", "UF"}
        Dim strNumber2() As String = {"17", "*$", "BZ", "*U", "6Y", "YW", "RT", "MD", "L_", "DT", "SX", "HW", "M4", "ZH", "(5", "YT", "F@", "W!", "3$", "BK"}
        Dim strNumber3() As String = {"EF", "QG", "BZ", "5Z", "$E", "J6", "VR", "H7", "*Z", "E!", "TW", "XK", "QF", "2I", "*F", "VO", "^!", "O6", "ME", "CQ"}
        Dim strNumber4() As String = {"@P", "LX", "MQ", "CX", "K^", "2!", "*Q", "ZE", "4U", ")G", "*4", "RH", "XK", "_G", "CR", "1*", "ZT", "%$", "68", "_Q"}
        Dim strNumber13() As String = {"XU", "7I", "UZ", "#Z", "UY", "L4", "X6", "&S", "PO", "HZ", "K2", "R^", "XJ", "79", "4@", "I#", "J)", "DD", "@S", "WG"}
        Dim strNumber11() As String = {"GI", "D8", "Z1", "KW", "9!", "T&", "9E", "48", "BU", "TO", "_#", "7U", "9O", "RV", "(G", "5R", "FJ", "EV", ")Z", "X)"}
        Dim strNumber10() As String = {"KS", "TO", "YH", "Y)", "1*", "5V", "7D", "!7", "XH", "KQ", "@D", "Y!", "#Q", ")#", "6&", "^U", "G(", "#7", "TB", "II"}
        Dim strNumber9() As String = {"YT", "FO", "5%", "XJ", "&S", "Q!", "KV", "L^", "3S", "T%", "2*", "YQ", "^M", "MI", "RB", "9$", "O7", "T#", "9V", "EU"}
        Dim strNumber12() As String = {"Q8", "P#", "H3", ")L", "(G", "_4", "3&", "2L", "%E", "V!", "LS", "TZ", "M2", "KE", "&F", "5&", "L(", "%V", "X!", "$S"}
        Dim strNumber2_8() As String = {"JQ", "UH", "4F", "K7", "YJ", "_W", "BU", "O!", "&$", "IF", "BH", "SJ", "_^", "29", "HM", "C$", "@@", "QV", "1#", "1J"}
        Dim strNumber3_8() As String = {"KS", "2R", "ZU", "2D", "1K", ")(", "_$", "U#", "_M", "I7", "BQ", "7F", "FO", "T1", "PP", "#P", "ST", "%U", "85", "T("}
        Dim strNumber4_8() As String = {"5Y", "K2", "9W", "&O", "6&", "OS", "BO", "_!", "23", "MY", "@%", "FZ", "UE", "V7", "XT", "(_", "3Z", "4E", "JO", "BH"}
        Dim strNumber5_8() As String = {"U1", "1@", "CT", "DP", "3Y", "3Q", "*!", "2U", "9I", "DL", "!(", "R7", "@C", "@X", "K3", "&(", "5B", "6)", "B(", "EO"}
        Dim strNumber6_8() As String = {"2#", "CD", "1P", "UY", "9V", "QE", "T2", "!2", "5#", "U#", "87", "9J", "@E", "L(", "$K", "JL", "*M", "M8", "6@", "!P"}
        Dim strNumber7_8() As String = {"$8", "&K", "R1", "RJ", "24", "HD", "4$", "5U", "JX", ")!", "SX", "16", "C5", "&Q", "GU", "!R", "U9", "V8", "YI", "OE"}
        Dim strNumber8_8() As String = {"_O", "4P", "%Q", "@I", "PE", "XV", "3C", "QG", "Q!", "4)", "$1", "3J", "&Q", "33", "!8", "7!", "M1", "Y1", "OU", "R)"}
        Dim strNumber9_8() As String = {"Y2", "WC", "SH", "5H", "JS", "F4", "7V", "UQ", "7K", "C^", "CW", "9!", "$K", "W^", "$U", "WR", "L#", "ZZ", "4E", "8M"}
        Dim strNumber10_8() As String = {"DO", ")Q", "5R", "SQ", "KK", "U4", "L7", "23", "EC", "HL", "T2", "O$", "&Z", "TB", "MI", "5_", "PL", "^G", "23", "37"}
        Dim strNumber11_8() As String = {"%F", "T$", "M6", "T$", "V$", "K9", "&K", "_)", "^Z", "5W", "H5", "3%", "SD", "YD", "SV", "P)", "B5", "4Z", "C8", "P_"}

        ' If iscreate is not 0, 1 or 2, nothing runs and all three fields keep their earlier
        ' values.
        Select Case iscreate
            Case 0  '第一次剩取值，不檢查
                ' Selectors map to tables in this order: 1 to 5 use strNumber through strNumber4,
                ' 6 uses strNumber13, 7 uses strNumber11, 8 uses strNumber10, 9 uses strNumber9,
                ' 10 uses strNumber12, and 11 to 20 use strNumber2_8 through strNumber11_8. A
                ' selector outside 1 to 20 matches no case, so strNum and intarraynum are left
                ' unchanged.
                Select Case intArrayValue
                    Case 1
                        ' The random index is stored before it is used. This order matters because
                        ' CreateCode passes the stored index back in as the next selector.
                        intarraynum = returnnum()
                        strNum = strNumber(intarraynum)
                    Case 2
                        intarraynum = returnnum()
                        strNum = strNumber1(intarraynum)
                    Case 3
                        intarraynum = returnnum()
                        strNum = strNumber2(intarraynum)
                    Case 4
                        intarraynum = returnnum()
                        strNum = strNumber3(intarraynum)
                    Case 5
                        intarraynum = returnnum()
                        strNum = strNumber4(intarraynum)
                    Case 6
                        intarraynum = returnnum()
                        strNum = strNumber13(intarraynum)
                    Case 7
                        intarraynum = returnnum()
                        strNum = strNumber11(intarraynum)
                    Case 8
                        intarraynum = returnnum()
                        strNum = strNumber10(intarraynum)
                    Case 9
                        intarraynum = returnnum()
                        strNum = strNumber9(intarraynum)
                    Case 10
                        intarraynum = returnnum()
                        strNum = strNumber12(intarraynum)
                    Case 11
                        intarraynum = returnnum()
                        strNum = strNumber2_8(intarraynum)
                    Case 12
                        intarraynum = returnnum()
                        strNum = strNumber3_8(intarraynum)
                    Case 13
                        intarraynum = returnnum()
                        strNum = strNumber4_8(intarraynum)
                    Case 14
                        intarraynum = returnnum()
                        strNum = strNumber5_8(intarraynum)
                    Case 15
                        intarraynum = returnnum()
                        strNum = strNumber6_8(intarraynum)
                    Case 16
                        intarraynum = returnnum()
                        strNum = strNumber7_8(intarraynum)
                    Case 17
                        intarraynum = returnnum()
                        strNum = strNumber8_8(intarraynum)
                    Case 18
                        intarraynum = returnnum()
                        strNum = strNumber9_8(intarraynum)
                    Case 19
                        intarraynum = returnnum()
                        strNum = strNumber10_8(intarraynum)
                    Case 20
                        intarraynum = returnnum()
                        strNum = strNumber11_8(intarraynum)
                End Select
            Case 1  '比對字串真假，檢查
                ' The outer loop tries tables in selector order and stops after the first table
                ' that contains theString, using the check at the end of each pass. intArrayValue
                ' plays no part in this mode.
                For number1 = 1 To 19
                    Select Case number1
                        Case 1
                            ' Each inner search compares theString with all 20 entries and leaves
                            ' the loop at the first equal one. The comparison uses VB's default
                            ' binary option, so it is case-sensitive.
                            For number2 = 0 To 19
                                If theString = strNumber(number2) Then
                                    intarraynum = number2
                                    ' On a match the found index replaces intarraynum and strNum
                                    ' is emptied, so a later reader cannot mistake a leftover
                                    ' generated pair for the result of this lookup.
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 2
                            For number3 = 0 To 19
                                If theString = strNumber1(number3) Then
                                    intarraynum = number3
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 3
                            For number4 = 0 To 19
                                If theString = strNumber2(number4) Then
                                    intarraynum = number4
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 4
                            For number5 = 0 To 19
                                If theString = strNumber3(number5) Then
                                    intarraynum = number5
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 5
                            For number6 = 0 To 19
                                If theString = strNumber4(number6) Then
                                    intarraynum = number6
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 6
                            For number7 = 0 To 19
                                If theString = strNumber13(number7) Then
                                    intarraynum = number7
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 7
                            For number8 = 0 To 19
                                If theString = strNumber11(number8) Then
                                    intarraynum = number8
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 8
                            For number9 = 0 To 19
                                If theString = strNumber10(number9) Then
                                    intarraynum = number9
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 9
                            For number10 = 0 To 19
                                If theString = strNumber9(number10) Then
                                    intarraynum = number10
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 10
                            For number11 = 0 To 19
                                If theString = strNumber12(number11) Then
                                    intarraynum = number11
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 11
                            For number12 = 0 To 19
                                If theString = strNumber2_8(number12) Then
                                    intarraynum = number12
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 12
                            For number13 = 0 To 19
                                If theString = strNumber3_8(number13) Then
                                    intarraynum = number13
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 13
                            For number14 = 0 To 19
                                If theString = strNumber4_8(number14) Then
                                    intarraynum = number14
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 14
                            For number15 = 0 To 19
                                If theString = strNumber5_8(number15) Then
                                    intarraynum = number15
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 15
                            For number16 = 0 To 19
                                If theString = strNumber6_8(number16) Then
                                    intarraynum = number16
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 16
                            For number17 = 0 To 19
                                If theString = strNumber7_8(number17) Then
                                    intarraynum = number17
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 17
                            For number18 = 0 To 19
                                If theString = strNumber8_8(number18) Then
                                    intarraynum = number18
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 18
                            For number19 = 0 To 19
                                If theString = strNumber9_8(number19) Then
                                    intarraynum = number19
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 19
                            For number20 = 0 To 19
                                If theString = strNumber10_8(number20) Then
                                    intarraynum = number20
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                        Case 20
                            For number2 = 0 To 19
                                If theString = strNumber11_8(number2) Then
                                    intarraynum = number2
                                    strNum = ""
                                    bCheckOK = True
                                    Exit For
                                End If
                            Next
                    End Select
                    If bCheckOK = True Then     '檢查是否比對到，是 EXIT並將值回傳
                        Exit For
                    End If
                Next
                ' bCheckOK starts False on every call, so a pair found in none of the tables,
                ' including an empty or one-character piece, sets bCheck to False here.
                bCheck = bCheckOK
            Case 2  '已知存於string中的值，檢查字串是否有這些組數值，是set，否reset
                ' Unlike mode 1, this mode looks only in the single table that intArrayValue
                ' names. A selector outside 1 to 20 leaves bCheck with whatever value the previous
                ' call set.
                Select Case intArrayValue
                    Case 1
                        ' bCheck is rewritten on every comparison: False for each miss, then True
                        ' on the first hit, which exits the loop. The last value written is
                        ' therefore True only when some entry in the table matched.
                        For number2 = 0 To 19
                            If theString = strNumber(number2) Then
                                intarraynum = number2
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                ' If all 20 comparisons miss, the final pass leaves bCheck False.
                                ' intarraynum and strNum are not touched, so they still hold
                                ' values from earlier calls.
                                bCheck = False
                            End If
                        Next
                    Case 2
                        For number3 = 0 To 19
                            If theString = strNumber1(number3) Then
                                intarraynum = number3
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 3
                        For number4 = 0 To 19
                            If theString = strNumber2(number4) Then
                                intarraynum = number4
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 4
                        For number5 = 0 To 19
                            If theString = strNumber3(number5) Then
                                intarraynum = number5
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 5
                        For number6 = 0 To 19
                            If theString = strNumber4(number6) Then
                                intarraynum = number6
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 6
                        For number7 = 0 To 19
                            If theString = strNumber13(number7) Then
                                intarraynum = number7
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 7
                        For number8 = 0 To 19
                            If theString = strNumber11(number8) Then
                                intarraynum = number8
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 8
                        For number9 = 0 To 19
                            If theString = strNumber10(number9) Then
                                intarraynum = number9
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 9
                        For number10 = 0 To 19
                            If theString = strNumber9(number10) Then
                                intarraynum = number10
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 10
                        For number11 = 0 To 19
                            If theString = strNumber12(number11) Then
                                intarraynum = number11
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 11
                        For number12 = 0 To 19
                            If theString = strNumber2_8(number12) Then
                                intarraynum = number12
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 12
                        For number13 = 0 To 19
                            If theString = strNumber3_8(number13) Then
                                intarraynum = number13
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 13
                        For number14 = 0 To 19
                            If theString = strNumber4_8(number14) Then
                                intarraynum = number14
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 14
                        For number15 = 0 To 19
                            If theString = strNumber5_8(number15) Then
                                intarraynum = number15
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 15
                        For number16 = 0 To 19
                            If theString = strNumber6_8(number16) Then
                                intarraynum = number16
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 16
                        For number17 = 0 To 19
                            If theString = strNumber7_8(number17) Then
                                intarraynum = number17
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 17
                        For number18 = 0 To 19
                            If theString = strNumber8_8(number18) Then
                                intarraynum = number18
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 18
                        For number19 = 0 To 19
                            If theString = strNumber9_8(number19) Then
                                intarraynum = number19
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 19
                        For number20 = 0 To 19
                            If theString = strNumber10_8(number20) Then
                                intarraynum = number20
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                    Case 20
                        For number2 = 0 To 19
                            If theString = strNumber11_8(number2) Then
                                intarraynum = number2
                                strNum = ""
                                bCheck = True
                                Exit For
                            Else
                                bCheck = False
                            End If
                        Next
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exposes strNum boxed as Object.
    ''' </summary>
    Private ReadOnly Property GetString() As Object
        Get
            Return strNum
        End Get
    End Property

    ''' <summary>
    ''' Exposes intarraynum boxed as Object. Callers must convert it back to Integer.
    ''' </summary>
    Private ReadOnly Property GetNumber() As Object
        Get
            Return intarraynum
        End Get
    End Property

    ''' <summary>
    ''' Exposes bCheck boxed as Object. CheckCode relies on implicit conversion to turn it back into
    ''' its Boolean result.
    ''' </summary>
    Private ReadOnly Property GetCheck() As Object
        Get
            Return bCheck
        End Get
    End Property

End Class
