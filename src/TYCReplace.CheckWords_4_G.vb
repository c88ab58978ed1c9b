Partial Module TYCReplace

    ''' <summary>
    ''' Returns True only when an entry's first part equals StrIn, and then writes that entry's
    ''' second part to StrTo. With no match the result is False and StrTo keeps whatever the caller
    ''' passed in.
    ''' </summary>
    Public Function CheckWords_4_G(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Found is set only inside a matching branch, just before StrTo is written, and is
        ' returned unchanged at the end, so the result is True only after a key has compared
        ' equal.
        Dim Found As Boolean = False
        ' Each list gets its own Integer counter, and in a Dim list every name before As Integer
        ' takes that type. iF, iN and iS are bracketed because VB names ignore case, so without
        ' brackets they would read as the keywords If, In and Is.
        Dim iA, iB, iC, iD, iE, [iF], iG, iH, iI, iJ, iK, iL, iM, [iN], iO, iP, iQ, iR, [iS], iT, iW, iX, iY, iZ, i0 As Integer
        ' The list is chosen by the fourth character alone, so words that differ earlier but share
        ' that character are searched in the same list. Mid yields no character for input shorter
        ' than four, and the chain below still picks exactly one list.
        Dim PYInitial As String = GetPY_Word(Mid(CStr(StrIn), 4, 1))
        ' ElseIf stops at the first branch that holds, so one call searches at most one list.
        If PYInitial = "" Then
            ' Collection indexes start at 1, hence 1 To Count; an empty list skips the loop and
            ' leaves Found False.
            For iA = 1 To Word_4_G_A.Count
                ' StrIn is an Object, so this comparison is resolved at run time against the
                ' entry's first part after CStr.
                If Split(CStr(Word_4_G_A(iA)), "")(0) = StrIn Then
                    ' Found is set before element 1 is read. An entry whose split yields a single
                    ' element throws on the next line, and the exception leaves the function, so
                    ' this True is never returned for it.
                    Found = True
                    ' The matching entry is converted and split again here rather than reusing the
                    ' pieces from the test, so each hit costs two splits while each miss costs
                    ' one.
                    StrTo = Split(CStr(Word_4_G_A(iA)), "")(1)
                    ' The first matching entry wins; a duplicate key later in the same list is
                    ' never reached.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            ' This branch repeats the A branch step for step with its own list and counter, so a
            ' change to the lookup rules has to be made in every branch, Else included, to keep
            ' them alike.
            For iB = 1 To Word_4_G_B.Count
                ' CStr turns the collection's item, an Object, into the String that Split needs.
                ' An item that cannot convert to a String throws here and stops the whole lookup.
                If Split(CStr(Word_4_G_B(iB)), "")(0) = StrIn Then
                    Found = True
                    ' StrTo is ByRef Object, so the caller's own variable receives the String
                    ' piece. If the caller omitted StrTo, VB passes a temporary holding the
                    ' default, the write lands there, and only the return value reports the hit.
                    StrTo = Split(CStr(Word_4_G_B(iB)), "")(1)
                    ' Exit For leaves only this loop. The If chain has no statements after its
                    ' branches, so control goes straight to Return Found.
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iC = 1 To Word_4_G_C.Count
                If Split(CStr(Word_4_G_C(iC)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_C(iC)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iD = 1 To Word_4_G_D.Count
                If Split(CStr(Word_4_G_D(iD)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_D(iD)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iE = 1 To Word_4_G_E.Count
                If Split(CStr(Word_4_G_E(iE)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_E(iE)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            ' The brackets belong to how the name is written, not to the name itself, so [iF] here
            ' is the same variable declared above.
            For [iF] = 1 To Word_4_G_F.Count
                If Split(CStr(Word_4_G_F([iF])), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_F([iF])), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iG = 1 To Word_4_G_G.Count
                If Split(CStr(Word_4_G_G(iG)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_G(iG)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iH = 1 To Word_4_G_H.Count
                If Split(CStr(Word_4_G_H(iH)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_H(iH)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iI = 1 To Word_4_G_I.Count
                If Split(CStr(Word_4_G_I(iI)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_I(iI)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iJ = 1 To Word_4_G_J.Count
                If Split(CStr(Word_4_G_J(iJ)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_J(iJ)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iK = 1 To Word_4_G_K.Count
                If Split(CStr(Word_4_G_K(iK)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_K(iK)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iL = 1 To Word_4_G_L.Count
                If Split(CStr(Word_4_G_L(iL)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_L(iL)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iM = 1 To Word_4_G_M.Count
                If Split(CStr(Word_4_G_M(iM)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_M(iM)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For [iN] = 1 To Word_4_G_N.Count
                If Split(CStr(Word_4_G_N([iN])), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_N([iN])), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iO = 1 To Word_4_G_O.Count
                If Split(CStr(Word_4_G_O(iO)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_O(iO)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            ' A counter keeps its last value after its loop ends, but no branch reads another
            ' branch's counter and all of them are local, so nothing carries over between calls.
            For iP = 1 To Word_4_G_P.Count
                If Split(CStr(Word_4_G_P(iP)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_P(iP)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iQ = 1 To Word_4_G_Q.Count
                If Split(CStr(Word_4_G_Q(iQ)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_Q(iQ)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iR = 1 To Word_4_G_R.Count
                If Split(CStr(Word_4_G_R(iR)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_R(iR)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For [iS] = 1 To Word_4_G_S.Count
                If Split(CStr(Word_4_G_S([iS])), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_S([iS])), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            ' Whole-string equality is required, so an entry key that differs from StrIn only by a
            ' trailing space or one extra character is passed over.
            For iT = 1 To Word_4_G_T.Count
                If Split(CStr(Word_4_G_T(iT)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_T(iT)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iW = 1 To Word_4_G_W.Count
                If Split(CStr(Word_4_G_W(iW)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_W(iW)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iX = 1 To Word_4_G_X.Count
                If Split(CStr(Word_4_G_X(iX)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_X(iX)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iY = 1 To Word_4_G_Y.Count
                If Split(CStr(Word_4_G_Y(iY)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_Y(iY)), "")(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = "" Then
            For iZ = 1 To Word_4_G_Z.Count
                If Split(CStr(Word_4_G_Z(iZ)), "")(0) = StrIn Then
                    Found = True
                    StrTo = Split(CStr(Word_4_G_Z(iZ)), "")(1)
                    Exit For
                End If
            Next
        Else
            ' A word that matches no lettered branch is searched here, in Word_4_G_0.
            For i0 = 1 To Word_4_G_0.Count
                ' Word_4_G_0 is read with the same split and indexes as the lettered lists, so its
                ' entries must use the same two-part layout, with the key first and the
                ' replacement second.
                If Split(CStr(Word_4_G_0(i0)), "")(0) = StrIn Then
                    Found = True
                    ' A hit changes nothing but Found and StrTo, so calling again with the same
                    ' StrIn gives the same replacement as long as the list is unchanged.
                    StrTo = Split(CStr(Word_4_G_0(i0)), "")(1)
                    Exit For
                End If
            Next
        End If
        ' Return Found hands back False for any input whose chosen list is empty or lacks the key.
        Return Found
    End Function
End Module
