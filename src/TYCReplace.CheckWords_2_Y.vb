' Looks up replacement text for an input word. CheckWords_2_Y passes the input's second character
' to GetPY_Word and uses the result to pick one of the Word_2_Y_ collections to scan. Each
' collection item holds a lookup word and its replacement in one string, split apart by delimiters
' fetched at run time. A hit returns True and hands the replacement back through StrTo. The
' collections are public module state filled elsewhere, and every branch reads .Count directly, so
' the collections must be assigned before the first call.
Partial Module TYCReplace
#Region "未文件化的词汇"
    ''' <summary>
    ''' The lettered collections are buckets chosen by the key GetPY_Word returns. Each item is one
    ''' string holding a lookup word, a delimiter and a replacement. An entry must sit in the bucket
    ''' its own second character leads to, or no call will ever scan it.
    ''' </summary>
    Public Word_2_Y_A As Collection
    Public Word_2_Y_B As Collection
    Public Word_2_Y_C As Collection
    Public Word_2_Y_D As Collection
    Public Word_2_Y_E As Collection
    Public Word_2_Y_F As Collection
    Public Word_2_Y_G As Collection
    Public Word_2_Y_H As Collection
    Public Word_2_Y_I As Collection
    Public Word_2_Y_J As Collection
    Public Word_2_Y_K As Collection
    Public Word_2_Y_L As Collection
    Public Word_2_Y_M As Collection
    Public Word_2_Y_N As Collection
    Public Word_2_Y_O As Collection
    Public Word_2_Y_P As Collection
    Public Word_2_Y_Q As Collection
    Public Word_2_Y_R As Collection
    Public Word_2_Y_S As Collection
    Public Word_2_Y_T As Collection
    Public Word_2_Y_W As Collection
    Public Word_2_Y_X As Collection
    Public Word_2_Y_Y As Collection
    Public Word_2_Y_Z As Collection
    ''' <summary>
    ''' This is the catch-all list. It is searched when PYInitial matches none of the lettered
    ''' branches, including the U and V initials, which have no list of their own.
    ''' </summary>
    Public Word_2_Y_0 As Collection
    ''' <summary>
    ''' Returns True when StrIn exactly matches the key part of an entry in the selected bucket, and
    ''' writes that entry's replacement into StrTo. On a miss it returns False and leaves StrTo
    ''' untouched, so the caller keeps its own value or the empty default. Because StrTo is ByRef
    ''' Object, the caller's variable receives a String on a hit.
    ''' </summary>
    Public Function CheckWords_2_Y(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        ' Starts False so that an empty bucket, or a scan that finds no match, yields False. With
        ' Count 0 the For body never runs.
        Dim Bolg_ As Boolean = False
        Dim PYInitial As String
        Dim Num_ As Integer
        ' Only the second character selects the bucket. For a three-character input, the first and
        ' third characters play no part in choosing the collection, though the whole string must
        ' still equal the entry key. For a one-character input, Mid returns an empty string, and
        ' the bucket then depends on what GetPY_Word returns for it.
        PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
        ' The ElseIf chain compares the key against one run-time string per branch, in order, and
        ' exactly one collection is scanned. If two branch strings were equal, only the earlier
        ' branch could ever be taken.
        If PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137340) Then
            ' Collection indices start at 1, so the loop runs from 1 to Count. The scan is linear,
            ' so the cost grows with the bucket size.
            For Num_ = 1 To Word_2_Y_A.Count
                ' The item is split and element 0, the text before the first delimiter, is
                ' compared with the whole of StrIn. Prefix or partial matches therefore never
                ' count.
                If Split(Word_2_Y_A.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137346))(0) = StrIn Then
                    Bolg_ = True
                    ' The item is split a second time, using a separately fetched delimiter, and
                    ' element 1 is taken. That element is the text between the first and second
                    ' delimiters, so anything after a second delimiter is dropped. Element 1
                    ' exists only if the item contains this delimiter. A matching item without it
                    ' throws IndexOutOfRangeException instead of returning False.
                    StrTo = Split(Word_2_Y_A.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137352))(1)
                    ' Exit For makes the first matching item win. A duplicate key later in the
                    ' same bucket is never used.
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137358) Then
            ' Each branch repeats the same scan. The branches differ only in the collection read
            ' and the indices passed to fetch the comparison and delimiter strings.
            For Num_ = 1 To Word_2_Y_B.Count
                If Split(Word_2_Y_B.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137364))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_B.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137370))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137376) Then
            For Num_ = 1 To Word_2_Y_C.Count
                If Split(Word_2_Y_C.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137382))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_C.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137388))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137394) Then
            For Num_ = 1 To Word_2_Y_D.Count
                If Split(Word_2_Y_D.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137400))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_D.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137406))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137412) Then
            For Num_ = 1 To Word_2_Y_E.Count
                If Split(Word_2_Y_E.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137418))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_E.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137424))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137430) Then
            For Num_ = 1 To Word_2_Y_F.Count
                If Split(Word_2_Y_F.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137436))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_F.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137442))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137448) Then
            For Num_ = 1 To Word_2_Y_G.Count
                If Split(Word_2_Y_G.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137454))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_G.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137460))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137466) Then
            For Num_ = 1 To Word_2_Y_H.Count
                If Split(Word_2_Y_H.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137472))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_H.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137478))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137484) Then
            For Num_ = 1 To Word_2_Y_I.Count
                If Split(Word_2_Y_I.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137490))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_I.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137496))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137502) Then
            For Num_ = 1 To Word_2_Y_J.Count
                If Split(Word_2_Y_J.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137508))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_J.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137514))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137520) Then
            For Num_ = 1 To Word_2_Y_K.Count
                If Split(Word_2_Y_K.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137526))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_K.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137532))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137538) Then
            For Num_ = 1 To Word_2_Y_L.Count
                If Split(Word_2_Y_L.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137544))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_L.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137550))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137556) Then
            For Num_ = 1 To Word_2_Y_M.Count
                If Split(Word_2_Y_M.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137562))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_M.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137568))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137574) Then
            For Num_ = 1 To Word_2_Y_N.Count
                If Split(Word_2_Y_N.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137580))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_N.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137586))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137592) Then
            For Num_ = 1 To Word_2_Y_O.Count
                If Split(Word_2_Y_O.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137598))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_O.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137604))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137610) Then
            For Num_ = 1 To Word_2_Y_P.Count
                If Split(Word_2_Y_P.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137616))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_P.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137622))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137628) Then
            For Num_ = 1 To Word_2_Y_Q.Count
                If Split(Word_2_Y_Q.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137634))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_Q.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137640))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137646) Then
            For Num_ = 1 To Word_2_Y_R.Count
                If Split(Word_2_Y_R.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137652))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_R.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137658))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137664) Then
            For Num_ = 1 To Word_2_Y_S.Count
                If Split(Word_2_Y_S.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137670))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_S.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137676))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137682) Then
            For Num_ = 1 To Word_2_Y_T.Count
                If Split(Word_2_Y_T.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137688))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_T.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137694))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137700) Then
            ' The field list has no bucket between T and W, so only the keys tested in this chain
            ' reach a lettered collection.
            For Num_ = 1 To Word_2_Y_W.Count
                If Split(Word_2_Y_W.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137706))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_W.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137712))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137718) Then
            For Num_ = 1 To Word_2_Y_X.Count
                If Split(Word_2_Y_X.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137724))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_X.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137730))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137736) Then
            For Num_ = 1 To Word_2_Y_Y.Count
                If Split(Word_2_Y_Y.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137742))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_Y.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137748))(1)
                    Exit For
                End If
            Next
        ElseIf PYInitial = ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137754) Then
            ' This is the last lettered branch. Any key that matched none of the strings above
            ' falls through to the Else branch.
            For Num_ = 1 To Word_2_Y_Z.Count
                If Split(Word_2_Y_Z.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137760))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_Z.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137766))(1)
                    Exit For
                End If
            Next
        Else
            ' The fallback bucket is searched for every key the chain did not match. An entry
            ' whose second character yields such a key must be stored in Word_2_Y_0 to be found.
            For Num_ = 1 To Word_2_Y_0.Count
                If Split(Word_2_Y_0.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137772))(0) = StrIn Then
                    Bolg_ = True
                    StrTo = Split(Word_2_Y_0.Item(Num_), ECo8dAxFuP8Y8VDWW5.g.Ygi2Fh0hm(137778))(1)
                    Exit For
                End If
            Next
        End If
        ' Assigning to the function name sets the return value. Bolg_ is True only if the one loop
        ' that ran found a match.
        CheckWords_2_Y = Bolg_
    End Function
#End Region
End Module
