' Looks up StrIn in one of several shared word lists and reports whether it is a known key. The
' list is chosen by what GetPY_Word returns for the second character of StrIn: Word_2_W_A through
' Word_2_W_Z, or Word_2_W_0 for anything else. Each list is scanned from index 1 to its Count, and
' an entry's key is the text before its first "$$". On the first match, the text after the entry's
' first "||" is written back through StrTo. The lists are only read here, so they must already be
' filled before the call, or nothing can match.
Partial Module TYCReplace
    ''' <summary>
    ''' Returns True only when a matching entry is found. With no match the function keeps its
    ''' default False and leaves StrTo exactly as the caller passed it, so callers should read StrTo
    ''' only after a True result.
    ''' </summary>
    Public Function CheckWords_2_W(ByVal StrIn, Optional ByRef StrTo = "") As Boolean '检查W2开头的词库
        Dim i, J, K, l, m, N, O, P, Q, R, S, T, U, V, W, X, Y, Z As Integer
        ' Mid takes just the one character at position 2. All keys whose second character gives
        ' the same GetPY_Word result therefore share one list, and the first character plays its
        ' part only in the full key comparison inside the loop.
        Select Case GetPY_Word(Mid(StrIn, 2, 1))
            Case "A"
                ' The index runs from 1 to Count, so the list is read as 1-based. An empty list
                ' skips the loop entirely and the result stays False.
                For i = 1 To Word_2_W_A.Count
                    ' The whole of StrIn must equal the key exactly, so a prefix or partial match
                    ' does not count. Example: the entry "ab$$x||y" has key "ab", so StrIn "ab"
                    ' matches while "a" or "abc" does not.
                    If Split(Word_2_W_A(i), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        ' The value comes from a separate split on "||", independent of the "$$"
                        ' split. For "ab$$x||y" element 1 is "y", and for "ab$$x||y||z" it is
                        ' still "y". An entry with no "||" has no element 1, so indexing it raises
                        ' an exception instead of returning.
                        StrTo = Split(Word_2_W_A(i), "||")(1) '返货后的一项的值
                        ' Leaving at the first match means that when a key appears twice in one
                        ' list, the earlier entry's value wins.
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "B"
                ' Same scan as case A, but against the B list. Every branch below repeats it with
                ' only the list changed, so any change to the entry format or the matching rule
                ' must be made in every branch.
                For J = 1 To Word_2_W_B.Count
                    If Split(Word_2_W_B(J), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_B(J), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "C"
                For K = 1 To Word_2_W_C.Count
                    If Split(Word_2_W_C(K), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_C(K), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "D"
                For l = 1 To Word_2_W_D.Count
                    If Split(Word_2_W_D(l), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_D(l), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "E"
                For m = 1 To Word_2_W_E.Count
                    If Split(Word_2_W_E(m), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_E(m), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "F"
                For N = 1 To Word_2_W_F.Count
                    If Split(Word_2_W_F(N), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_F(N), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "G"
                For O = 1 To Word_2_W_G.Count
                    If Split(Word_2_W_G(O), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_G(O), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "H"
                For P = 1 To Word_2_W_H.Count
                    If Split(Word_2_W_H(P), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_H(P), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "I"
                For Q = 1 To Word_2_W_I.Count
                    If Split(Word_2_W_I(Q), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_I(Q), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "J"
                For R = 1 To Word_2_W_J.Count
                    If Split(Word_2_W_J(R), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_J(R), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "K"
                For S = 1 To Word_2_W_K.Count
                    If Split(Word_2_W_K(S), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_K(S), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "L"
                For T = 1 To Word_2_W_L.Count
                    If Split(Word_2_W_L(T), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_L(T), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "M"
                For U = 1 To Word_2_W_M.Count
                    If Split(Word_2_W_M(U), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_M(U), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "N"
                For V = 1 To Word_2_W_N.Count
                    If Split(Word_2_W_N(V), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_N(V), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "O"
                For W = 1 To Word_2_W_O.Count
                    If Split(Word_2_W_O(W), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_O(W), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "P"
                For X = 1 To Word_2_W_P.Count
                    If Split(Word_2_W_P(X), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_P(X), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "Q"
                For Y = 1 To Word_2_W_Q.Count
                    If Split(Word_2_W_Q(Y), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_Q(Y), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "R"
                For Z = 1 To Word_2_W_R.Count
                    If Split(Word_2_W_R(Z), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_R(Z), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "S"
                Dim vv As Integer
                ' From here on, each branch declares its own loop counter inside the case, but the
                ' search works the same way as in the earlier branches.
                For vv = 1 To Word_2_W_S.Count
                    If Split(Word_2_W_S(vv), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_S(vv), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "T"
                Dim ww As Integer
                For ww = 1 To Word_2_W_T.Count
                    If Split(Word_2_W_T(ww), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_T(ww), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            ' There is no case for "U" or "V". Those results drop through to Case Else and are
            ' searched in Word_2_W_0.
            Case "W"
                Dim xx As Integer
                For xx = 1 To Word_2_W_W.Count
                    If Split(Word_2_W_W(xx), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_W(xx), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "X"
                Dim yy As Integer
                For yy = 1 To Word_2_W_X.Count
                    If Split(Word_2_W_X(yy), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_X(yy), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "Y"
                Dim zz As Integer
                For zz = 1 To Word_2_W_Y.Count
                    If Split(Word_2_W_Y(zz), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_Y(zz), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            Case "Z"
                Dim aa As Integer
                For aa = 1 To Word_2_W_Z.Count
                    If Split(Word_2_W_Z(aa), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        StrTo = Split(Word_2_W_Z(aa), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
            ' Any result not listed above, including "U" and "V", is looked up in Word_2_W_0, so
            ' that list holds the keys for every remaining result.
            Case Else
                Dim bb As Integer
                For bb = 1 To Word_2_W_0.Count
                    If Split(Word_2_W_0(bb), "$$")(0) = StrIn Then '将词库中的关键词和指定内容分离，进行对比
                        CheckWords_2_W = True '找到匹配词，设置“找到匹配项标记”为真
                        ' As in the other branches, StrTo is written only here, on a match. When
                        ' this list has no match the function simply ends, with no fallback search
                        ' of any other list.
                        StrTo = Split(Word_2_W_0(bb), "||")(1) '返货后的一项的值
                        Exit For '找到后跳出循环
                    End If
                Next
        End Select
    End Function
End Module
