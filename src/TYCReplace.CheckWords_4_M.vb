' Looks up a string in one of several lists of delimited entries and, on a hit, hands back a
' replacement text. The fourth character of the input goes to GetPY_Word, and the value it returns
' is matched by Select Case against gConstant members to choose which Word_4_M_* list is scanned.
' Each entry is split on a gConstant separator. Its first piece is compared with the whole input,
' and on equality the piece after another separator is written to the ByRef StrTo and the function
' returns True. The lists are only read here, so their contents must be loaded elsewhere before a
' call can succeed.
Option Explicit On
Imports ADODB
Partial Module TYCReplace
    ''' <summary>
    ''' StrIn is taken as Object. It is turned into text with CStr for the character pick and the
    ''' splits, but each key piece is compared with StrIn itself. StrTo is written only when a match
    ''' is found. On a miss it keeps whatever the caller passed in, or the empty string when
    ''' omitted, so callers should test the Boolean result rather than StrTo.
    ''' </summary>
    Public Function CheckWords_4_M(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' There is one loop counter per lettered list. The Case Else arm reuses Xi, which causes
        ' no clash because only one arm of the Select Case runs per call.
        Dim Ai As Integer, Bi As Integer, Ci As Integer, Di As Integer, Ei As Integer, Fi As Integer, Gi As Integer, Hi As Integer, Ii As Integer, Ji As Integer, Ki As Integer, Li As Integer, Mi As Integer, Ni As Integer, Oi As Integer, Pi As Integer, Qi As Integer, Ri As Integer, Si As Integer, Ti As Integer, Ui As Integer, Vi As Integer, Wi As Integer, Xi As Integer
        ' The result stays False unless some arm finds an exact key match. An input whose chosen
        ' list is empty or holds no matching entry therefore returns False.
        CheckWords_4_M = False
        Dim PYInitial As String
        ' Only the fourth character decides the list; for "ABCD" it is "D". When the text is
        ' shorter than four characters, Mid returns an empty string, and that is what GetPY_Word
        ' then receives.
        PYInitial = GetPY_Word(Mid(CStr(StrIn), 4, 1))
        ' Each Case compares the GetPY_Word result with one gConstant member. When none match, the
        ' Case Else arm scans Word_4_M_0 instead.
        Select Case PYInitial
            Case gConstant.___9
                ' The loop runs from 1 to Count. A list with Count 0 skips the body and leaves the
                ' result False.
                For Ai = 1 To Word_4_M_A.Count
                    ' With limit -1, Split returns every piece, and element 0 is the text before
                    ' the first separator, so the whole key must equal StrIn; a key that is only a
                    ' prefix of it does not match. CompareMethod.Binary makes the separator search
                    ' case-sensitive.
                    If Split(CStr(Word_4_M_A(Ai)), gConstant.___13, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        ' The value is cut with a different gConstant member than the key. Element
                        ' 1 is the text between the first and second occurrence of that separator,
                        ' so for an entry cut into three pieces only the middle one is returned.
                        ' An entry lacking this separator has no element 1, and the index raises
                        ' an exception.
                        StrTo = Split(CStr(Word_4_M_A(Ai)), gConstant.___15, -1, CompareMethod.Binary)(1)
                        ' Leaving at the first hit means an earlier entry wins over any later
                        ' entry with the same key.
                        Exit For
                    End If
                Next Ai
            Case gConstant.___12
                ' This is the same scan as the first arm, applied to Word_4_M_B with its own pair
                ' of key and value separators.
                For Bi = 1 To Word_4_M_B.Count
                    If Split(CStr(Word_4_M_B(Bi)), gConstant.___4, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_B(Bi)), gConstant.___8, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Bi
            Case gConstant.___11
                For Ci = 1 To Word_4_M_C.Count
                    If Split(CStr(Word_4_M_C(Ci)), gConstant.___6, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_C(Ci)), gConstant.___18, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ci
            Case gConstant.___0
                For Di = 1 To Word_4_M_D.Count
                    If Split(CStr(Word_4_M_D(Di)), gConstant.___14, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_D(Di)), gConstant.___2, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Di
            ' Each arm pairs one list with its own key separator and value separator. Adding a
            ' bucket therefore means adding a Case that names all three consistently.
            Case gConstant.___2
                For Ei = 1 To Word_4_M_E.Count
                    If Split(CStr(Word_4_M_E(Ei)), gConstant.___16, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_E(Ei)), gConstant.___1, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ei
            Case gConstant.___8
                For Fi = 1 To Word_4_M_F.Count
                    If Split(CStr(Word_4_M_F(Fi)), gConstant.___7, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_F(Fi)), gConstant.___17, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Fi
            Case gConstant.___3
                For Gi = 1 To Word_4_M_G.Count
                    If Split(CStr(Word_4_M_G(Gi)), gConstant.___5, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_G(Gi)), gConstant.___20, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Gi
            Case gConstant.___1
                For Hi = 1 To Word_4_M_H.Count
                    If Split(CStr(Word_4_M_H(Hi)), gConstant.___19, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_H(Hi)), gConstant.___3, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Hi
            Case gConstant.___13
                For Ii = 1 To Word_4_M_I.Count
                    If Split(CStr(Word_4_M_I(Ii)), gConstant.___21, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_I(Ii)), gConstant.___25, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ii
            Case gConstant.___5
                For Ji = 1 To Word_4_M_J.Count
                    If Split(CStr(Word_4_M_J(Ji)), gConstant.___10, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_J(Ji)), gConstant.___24, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ji
            Case gConstant.___6
                For Ki = 1 To Word_4_M_K.Count
                    If Split(CStr(Word_4_M_K(Ki)), gConstant.___22, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_K(Ki)), gConstant.___30, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ki
            Case gConstant.___4
                For Li = 1 To Word_4_M_L.Count
                    If Split(CStr(Word_4_M_L(Li)), gConstant.___23, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_L(Li)), gConstant.___29, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Li
            Case gConstant.___18
                For Mi = 1 To Word_4_M_M.Count
                    If Split(CStr(Word_4_M_M(Mi)), gConstant.___28, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_M(Mi)), gConstant.___31, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Mi
            Case gConstant.___7
                For Ni = 1 To Word_4_M_N.Count
                    If Split(CStr(Word_4_M_N(Ni)), gConstant.___32, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_N(Ni)), gConstant.___27, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ni
            Case gConstant.___26
                For Oi = 1 To Word_4_M_O.Count
                    If Split(CStr(Word_4_M_O(Oi)), gConstant.___34, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_O(Oi)), gConstant.___38, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Oi
            Case gConstant.___9
                For Pi = 1 To Word_4_M_P.Count
                    If Split(CStr(Word_4_M_P(Pi)), gConstant.___13, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_P(Pi)), gConstant.___15, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Pi
            Case gConstant.___10
                For Qi = 1 To Word_4_M_Q.Count
                    If Split(CStr(Word_4_M_Q(Qi)), gConstant.___36, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_Q(Qi)), gConstant.___37, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Qi
            Case gConstant.___15
                ' Nothing in this function adds, removes or reorders entries, so repeated calls
                ' with the same input and unchanged lists give the same result.
                For Ri = 1 To Word_4_M_R.Count
                    If Split(CStr(Word_4_M_R(Ri)), gConstant.___33, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_R(Ri)), gConstant.___39, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ri
            Case gConstant.___22
                For Si = 1 To Word_4_M_S.Count
                    If Split(CStr(Word_4_M_S(Si)), gConstant.___9, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_S(Si)), gConstant.___12, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Si
            Case gConstant.___20
                For Ti = 1 To Word_4_M_T.Count
                    If Split(CStr(Word_4_M_T(Ti)), gConstant.___11, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_T(Ti)), gConstant.___0, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ti
            Case gConstant.___12
                ' This arm reads Word_4_M_W with the counter Ui. The list letter and the counter
                ' letter do not have to agree, since each counter is used only inside its own
                ' loop.
                For Ui = 1 To Word_4_M_W.Count
                    If Split(CStr(Word_4_M_W(Ui)), gConstant.___4, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_W(Ui)), gConstant.___8, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Ui
            Case gConstant.___14
                For Vi = 1 To Word_4_M_X.Count
                    If Split(CStr(Word_4_M_X(Vi)), gConstant.___6, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_X(Vi)), gConstant.___18, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Vi
            Case gConstant.___16
                For Wi = 1 To Word_4_M_Y.Count
                    ' As in every arm, the comparison is against the original StrIn object rather
                    ' than its CStr text.
                    If Split(CStr(Word_4_M_Y(Wi)), gConstant.___14, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_Y(Wi)), gConstant.___2, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Wi
            Case gConstant.___6
                For Xi = 1 To Word_4_M_Z.Count
                    If Split(CStr(Word_4_M_Z(Xi)), gConstant.___16, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        StrTo = Split(CStr(Word_4_M_Z(Xi)), gConstant.___1, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Xi
            Case Else
                ' This is the fallback for any bucket value not listed in the arms above. Xi is
                ' shared with the Word_4_M_Z arm.
                For Xi = 1 To Word_4_M_0.Count
                    If Split(CStr(Word_4_M_0(Xi)), gConstant.___17, -1, CompareMethod.Binary)(0) = StrIn Then
                        CheckWords_4_M = True
                        ' Value extraction works as in the other arms, here with gConstant.___35
                        ' as the value separator and gConstant.___17 for the key.
                        StrTo = Split(CStr(Word_4_M_0(Xi)), gConstant.___35, -1, CompareMethod.Binary)(1)
                        Exit For
                    End If
                Next Xi
        End Select
    End Function

End Module
