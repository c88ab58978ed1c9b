Partial Module TYCReplace
    ''' <summary>
    ''' Returns True only when an entry's key equals StrIn exactly as compared by "=". StrTo is
    ''' written only on a match; on a miss it keeps the caller's value. The first matching entry
    ''' wins, so later duplicates of a key are ignored.
    ''' </summary>
    Public Function CheckWords_4_F(ByVal StrIn, Optional ByRef StrTo = "") As Boolean
        ' Flag collects the outcome and is copied to the function result at the end. It starts
        ' False, so a miss or an empty list returns False.
        Dim Flag As Boolean = False
        ' Only the fourth character picks the list, so an entry filed under another initial is
        ' never found. A phrase shorter than four characters makes Mid hand GetPY_Word an empty
        ' string.
        Dim PYInitial As String = GetPY_Word(Mid(StrIn, 4, 1))
        ' Select Case compares PYInitial with each Case string from the top and runs only the
        ' first equal one. One call therefore scans a single collection: Word_4_F_ followed by
        ' that letter, or Word_4_F_0 otherwise.
        Select Case PYInitial
            Case "A"
                ' Collection items are 1-based, so the loop runs from 1 to Count; an empty list
                ' skips the loop and leaves Flag False.
                For jk = 1 To Word_4_F_A.Count
                    ' Split treats the whole three-character string "{|}" as one separator, so
                    ' "abcd{|}xyz{|}note" gives "abcd", "xyz" and "note", and only "abcd" is
                    ' compared with StrIn. A lone "|" inside a piece does not split it.
                    If Split(Word_4_F_A(jk), "{|}")(0) = StrIn Then
                        ' The replacement is the text between the first and second "{|}"; anything
                        ' after a second separator is dropped. An entry equal to the phrase but
                        ' lacking the separator fails here on index 1.
                        Flag = True : StrTo = Split(Word_4_F_A(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "B"
                For jk = 1 To Word_4_F_B.Count
                    ' Each entry tested is split once here, and the matching entry is split again
                    ' on the next line to read its replacement. Both splits work on the same
                    ' string, so the pieces agree.
                    If Split(Word_4_F_B(jk), "{|}")(0) = StrIn Then
                        ' An entry "abcd{|}" or "abcd{|}{|}" yields an empty element 1, so the
                        ' call returns True with StrTo empty. The return value, not StrTo, tells a
                        ' hit from a miss.
                        Flag = True : StrTo = Split(Word_4_F_B(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "C"
                For jk = 1 To Word_4_F_C.Count
                    ' The comparison is between whole strings, so a key with a trailing space, as
                    ' in "abcd {|}xyz", never equals "abcd".
                    If Split(Word_4_F_C(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_C(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "D"
                For jk = 1 To Word_4_F_D.Count
                    If Split(Word_4_F_D(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_D(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "E"
                For jk = 1 To Word_4_F_E.Count
                    If Split(Word_4_F_E(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_E(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "F"
                For jk = 1 To Word_4_F_F.Count
                    If Split(Word_4_F_F(jk), "{|}")(0) = StrIn Then
                        ' Exit For leaves only this loop. Control then drops past End Select
                        ' straight to the result assignment, because no other Case runs once one
                        ' has been entered.
                        Flag = True : StrTo = Split(Word_4_F_F(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "G"
                For jk = 1 To Word_4_F_G.Count
                    If Split(Word_4_F_G(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_G(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "H"
                For jk = 1 To Word_4_F_H.Count
                    If Split(Word_4_F_H(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_H(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "I"
                For jk = 1 To Word_4_F_I.Count
                    If Split(Word_4_F_I(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_I(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "J"
                For jk = 1 To Word_4_F_J.Count
                    If Split(Word_4_F_J(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_J(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "K"
                For jk = 1 To Word_4_F_K.Count
                    If Split(Word_4_F_K(jk), "{|}")(0) = StrIn Then
                        ' jk is not declared inside this procedure, so every Case shares it. Each
                        ' For statement resets it, so a leftover value never changes which entries
                        ' a later search reads.
                        Flag = True : StrTo = Split(Word_4_F_K(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "L"
                For jk = 1 To Word_4_F_L.Count
                    If Split(Word_4_F_L(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_L(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "M"
                For jk = 1 To Word_4_F_M.Count
                    If Split(Word_4_F_M(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_M(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "N"
                For jk = 1 To Word_4_F_N.Count
                    If Split(Word_4_F_N(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_N(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "O"
                For jk = 1 To Word_4_F_O.Count
                    If Split(Word_4_F_O(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_O(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "P"
                For jk = 1 To Word_4_F_P.Count
                    If Split(Word_4_F_P(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_P(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "Q"
                For jk = 1 To Word_4_F_Q.Count
                    If Split(Word_4_F_Q(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_Q(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "R"
                For jk = 1 To Word_4_F_R.Count
                    If Split(Word_4_F_R(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_R(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "S"
                For jk = 1 To Word_4_F_S.Count
                    If Split(Word_4_F_S(jk), "{|}")(0) = StrIn Then
                        ' Worked trace: StrIn "abcd" against a list holding "abce{|}p", then
                        ' "abcd{|}q", then "abcd{|}r" makes two comparisons, stops at the second
                        ' entry and sets StrTo to "q". The third entry is never read.
                        Flag = True : StrTo = Split(Word_4_F_S(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "T"
                For jk = 1 To Word_4_F_T.Count
                    If Split(Word_4_F_T(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_T(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "W"
                For jk = 1 To Word_4_F_W.Count
                    If Split(Word_4_F_W(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_W(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "X"
                For jk = 1 To Word_4_F_X.Count
                    If Split(Word_4_F_X(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_X(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "Y"
                For jk = 1 To Word_4_F_Y.Count
                    If Split(Word_4_F_Y(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_Y(jk), "{|}")(1) : Exit For
                    End If
                Next
            Case "Z"
                For jk = 1 To Word_4_F_Z.Count
                    If Split(Word_4_F_Z(jk), "{|}")(0) = StrIn Then
                        Flag = True : StrTo = Split(Word_4_F_Z(jk), "{|}")(1) : Exit For
                    End If
                Next
            ' "U", "V" and any other key not matched above are searched in Word_4_F_0.
            Case Else
                ' Word_4_F_0 is split and read exactly like the lettered lists, so its entries use
                ' the same key, "{|}", replacement layout.
                For jk = 1 To Word_4_F_0.Count
                    If Split(Word_4_F_0(jk), "{|}")(0) = StrIn Then
                        ' StrTo is ByRef. When the caller omits it, VB passes a temporary holding
                        ' the default empty string, so the replacement is written there and lost
                        ' while the return value still reports the match.
                        Flag = True : StrTo = Split(Word_4_F_0(jk), "{|}")(1) : Exit For
                    End If
                Next
        End Select
        ' Assigning to the function name sets the value returned when End Function is reached, and
        ' nothing runs after it.
        CheckWords_4_F = Flag
    End Function
End Module
