''' <summary>
''' Rewrites Chinese text by swapping randomly chosen characters for the output of HZToPY.HZConvert.
''' TitleRndPY_Detail keeps 1–3 leading characters as they are, cuts the rest into 3-character
''' pieces and converts 1, 2 or all 3 characters in randomly indexed pieces. ContentRndPY_Detail
''' cuts a longer text into 15-character sentences and passes randomly indexed ones through
''' TitleRndPY_Detail. Both rely on Commen.GetRndNum for the indices.
''' </summary>
Module HzToPyMain

    '标题伪原创
    Public Function TitleRndPY_Detail(ByVal strin As String) As String
        ' Any runtime error skips to the next statement, so a failed step leaves that piece as it
        ' was rather than aborting.
        On Error Resume Next
        Dim i As Integer, arrTmp() As String, oldone As Integer, oldtwo As Integer
        Dim s As String, a As String, c() As String
        Dim sRight As String, k As Integer, m As Integer
        Dim st As New Collection, d As Collection
        Dim iChangeNum As Integer  '影响因素个数
        Dim jiantmp As Integer, Tmp As String, Tmp2 As String
        Dim Tmp3 As String
        Randomize()
        ' Ranges from 1 to CInt(length*0.3); a 10-character input gives 1 to 3.
        iChangeNum = Int(CInt(strin.Length * 0.3) * Rnd() + 1)
        k = 0
        ' Draws counts of 1–3, keeping only those no larger than iChangeNum, until their sum
        ' reaches it; each kept count picks the case used for one piece.
        Do
            Randomize()
            m = Int(3 * Rnd() + 1)
            If m <= iChangeNum Then
                k = k + m
                st.Add(m)
                If k >= iChangeNum Then Exit Do
            End If
        Loop
        Randomize()
        oldone = Int(3 * Rnd() + 1)
        ' A 10-character input with oldone=2 keeps 2 characters and leaves 8, which split into
        ' pieces of 3, 3 and 2.
        sRight = Mid(strin, 1, oldone)
        s = Mid(strin, oldone + 1, strin.Length - oldone)
        d = New Collection
        For i = 0 To s.Length - 1 Step 3
            d.Add(Mid(s, 1 + i, 3))
        Next
        arrTmp = New String(d.Count - 1) {}
        For i = 0 To d.Count - 1
            arrTmp(i) = d.Item(i + 1)
        Next
        c = Commen.GetRndNum(d.Count)
        ' Caps the loop at the smaller of the piece count and the st count.
        If UBound(arrTmp) + 1 < st.Count Then '如果数组里面的句子总数小于如因素个数
            oldtwo = UBound(arrTmp)
        Else
            oldtwo = st.Count - 1
        End If
        For i = 0 To oldtwo
            Select Case Int(st.Item(i + 1))
                Case 1
                    Randomize()
                    jiantmp = Int(3 * Rnd() + 1)
                    Tmp = arrTmp(c(i))
                    Tmp2 = ""
                    For k = 1 To 3
                        If k = jiantmp Then
                            Tmp2 = Tmp2 & HZToPY.HZConvert(Mid(Tmp, jiantmp, 1))
                        Else
                            Tmp2 = Tmp2 & Mid(Tmp, k, 1)
                        End If
                    Next
                    arrTmp(c(i)) = Tmp2
                Case 2
                    Randomize()
                    ' With jiantmp=1 characters 2–3 are converted; with 2, only character 3.
                    jiantmp = Int(2 * Rnd() + 1)
                    Tmp3 = arrTmp(c(i))
                    arrTmp(c(i)) = Left(Tmp3, jiantmp) & HZToPY.HZConvert(Mid(Tmp3, jiantmp + 1, 2))
                Case 3
                    arrTmp(c(i)) = HZToPY.HZConvert(arrTmp(c(i)))
            End Select
        Next
        a = ""
        For i = 0 To UBound(arrTmp)
            a = a & arrTmp(i)
        Next
        TitleRndPY_Detail = sRight & a
    End Function

    '内容伪原创
    Public Function ContentRndPY_Detail(ByVal strin As String) As String
        On Error Resume Next
        Dim oldpro As Collection, l As Integer
        Dim j As Integer, jj As Integer, sContent As String, arrTmp() As String
        Dim c() As String
        oldpro = New Collection

        For j = 0 To strin.Length - 1 Step 15 '以句子分割
            oldpro.Add(Mid(strin, 1 + j, 15))
        Next
        arrTmp = New String(oldpro.Count - 1) {}
        For j = 0 To oldpro.Count - 1 '把句子抛入数组
            arrTmp(j) = oldpro.Item(j + 1)
        Next
        ' 100 characters give 7 sentences.
        c = Commen.GetRndNum(oldpro.Count)
        Randomize()
        ' CInt(2.52)=3, so l is 1–3.
        l = Int(CInt(0.36 * oldpro.Count) * Rnd() + 1)     '影响因素个数
        ' The loop runs l+1 times, so 2–4 sentences are rewritten.
        For j = 0 To l  '执行因素次数
            '开始处理
            arrTmp(c(j)) = TitleRndPY_Detail(arrTmp(c(j)))
        Next
        sContent = ""
        For jj = 0 To UBound(arrTmp)
            sContent = sContent & arrTmp(jj)
        Next
        ContentRndPY_Detail = sContent
    End Function

End Module
