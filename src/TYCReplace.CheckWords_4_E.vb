Partial Module TYCReplace
    '汉到中英文替换
    Public Function CheckWords_4_E(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' flag is the only result state and starts False, so every path that finds no match
        ' returns False at the end, including an empty list. i is reused as the counter of
        ' whichever single loop runs.
        Dim flag As Boolean = False, i As Integer
        ' Mid is 1-based, so this picks the fourth character. An entry is only searched for in the
        ' list for that character's initial, so an entry stored under another letter is never
        ' found.
        Dim PYInitial As String = GetPY_Word(Mid(StrIn, 4, 1))
        ' varr is overwritten on every pass, so after Exit For it still holds the pieces of the
        ' matching entry; on a miss it holds the last entry examined, which nothing reads
        ' afterwards.
        Dim varr() As String
        ' The ElseIf chain tests the letters in order and runs only the first branch whose letter
        ' equals PYInitial, so one call scans exactly one list. Each initial has its own
        ' collection, and Word_4_E_0 takes the rest.
        If PYInitial = "A" Then
            ' VB Collection indexes start at 1, so the loop runs from 1 to Count. An empty list
            ' skips the loop and returns False.
            For i = 1 To Word_4_E_A.Count
                ' Split with no delimiter splits on spaces. Each entry must be the phrase, a
                ' space, then the replacement. Only the text before the second space is returned.
                varr = Split(Word_4_E_A(i))
                ' The first matching entry wins, so a later duplicate of the same phrase is never
                ' used.
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "B" Then
            For i = 1 To Word_4_E_B.Count
                ' Worked example: an entry "abcd xyz note" splits into "abcd", "xyz" and "note",
                ' so a call with StrIn "abcd" sets StrTo to "xyz" and the third piece is dropped.
                varr = Split(Word_4_E_B(i))
                ' Two spaces in a row give an empty piece, so "abcd  xyz" makes varr(1) empty and
                ' the call returns True with StrTo set to an empty string. A leading space makes
                ' varr(0) empty, so that entry matches no non-empty StrIn.
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "C" Then
            For i = 1 To Word_4_E_C.Count
                varr = Split(Word_4_E_C(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "D" Then
            For i = 1 To Word_4_E_D.Count
                varr = Split(Word_4_E_D(i))
                ' An entry that equals StrIn but holds no space splits into one piece, so varr(1)
                ' does not exist and this line throws instead of returning.
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "E" Then
            For i = 1 To Word_4_E_E.Count
                varr = Split(Word_4_E_E(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "F" Then
            For i = 1 To Word_4_E_F.Count
                varr = Split(Word_4_E_F(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "G" Then
            For i = 1 To Word_4_E_G.Count
                varr = Split(Word_4_E_G(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "H" Then
            For i = 1 To Word_4_E_H.Count
                varr = Split(Word_4_E_H(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "I" Then
            For i = 1 To Word_4_E_I.Count
                varr = Split(Word_4_E_I(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "J" Then
            For i = 1 To Word_4_E_J.Count
                varr = Split(Word_4_E_J(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "K" Then
            For i = 1 To Word_4_E_K.Count
                varr = Split(Word_4_E_K(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "L" Then
            For i = 1 To Word_4_E_L.Count
                varr = Split(Word_4_E_L(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "M" Then
            For i = 1 To Word_4_E_M.Count
                varr = Split(Word_4_E_M(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "N" Then
            For i = 1 To Word_4_E_N.Count
                varr = Split(Word_4_E_N(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "O" Then
            For i = 1 To Word_4_E_O.Count
                varr = Split(Word_4_E_O(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "P" Then
            For i = 1 To Word_4_E_P.Count
                varr = Split(Word_4_E_P(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "Q" Then
            For i = 1 To Word_4_E_Q.Count
                varr = Split(Word_4_E_Q(i))
                ' As in every branch, whole strings are compared, so a phrase that is only a
                ' prefix or suffix of an entry's first piece does not match.
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "R" Then
            For i = 1 To Word_4_E_R.Count
                varr = Split(Word_4_E_R(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "S" Then
            For i = 1 To Word_4_E_S.Count
                varr = Split(Word_4_E_S(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "T" Then
            For i = 1 To Word_4_E_T.Count
                varr = Split(Word_4_E_T(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "W" Then
            For i = 1 To Word_4_E_W.Count
                varr = Split(Word_4_E_W(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "X" Then
            For i = 1 To Word_4_E_X.Count
                varr = Split(Word_4_E_X(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "Y" Then
            For i = 1 To Word_4_E_Y.Count
                varr = Split(Word_4_E_Y(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        ElseIf PYInitial = "Z" Then
            For i = 1 To Word_4_E_Z.Count
                varr = Split(Word_4_E_Z(i))
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        Else
            ' PYInitial values other than the listed letters, including U and V, fall through to this
            ' catch-all list.
            For i = 1 To Word_4_E_0.Count
                ' Word_4_E_0 is split and read exactly like the lettered lists, so its entries use
                ' the same phrase, space, replacement layout.
                varr = Split(Word_4_E_0(i))
                ' A phrase placed in this list is reached only when the initial of its fourth
                ' character falls outside the lettered branches above.
                If varr(0) = StrIn Then flag = True : StrTo = varr(1) : Exit For
            Next
        End If
        ' Callers must test this return value rather than StrTo, because a miss leaves StrTo as it
        ' was passed in and a match may set it to an empty string.
        Return flag
    End Function
End Module
