' Looks up a string in a lookup table chosen by the letter GetPY_Word returns for the string's
' fourth character; each table entry reads "source->target", and a match returns True and hands
' the target back through StrTo.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module TYCReplace

    Function CheckWords_4_C(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
        Dim i As Integer
        Dim Clct As Collection
        Dim Flag_v As Boolean
        Dim PYInitial As String
        Flag_v = False
        ' Only the fourth character picks the bucket, so every string sharing that character is
        ' searched in the same collection.
        PYInitial = GetPY_Word(Mid(StrIn, 4, 1))
        Select Case PYInitial
            Case ("A")
                Clct = Word_4_C_A
            Case ("B")
                Clct = Word_4_C_B
            Case ("C")
                Clct = Word_4_C_C
            Case ("D")
                Clct = Word_4_C_D
            Case ("E")
                Clct = Word_4_C_E
            Case ("F")
                Clct = Word_4_C_F
            Case ("G")
                Clct = Word_4_C_G
            Case ("H")
                Clct = Word_4_C_H
            Case ("I")
                Clct = Word_4_C_I
            Case ("J")
                Clct = Word_4_C_J
            Case ("K")
                Clct = Word_4_C_K
            Case ("L")
                Clct = Word_4_C_L
            Case ("M")
                Clct = Word_4_C_M
            Case ("N")
                Clct = Word_4_C_N
            Case ("O")
                Clct = Word_4_C_O
            Case ("P")
                Clct = Word_4_C_P
            Case ("Q")
                Clct = Word_4_C_Q
            Case ("R")
                Clct = Word_4_C_R
            Case ("S")
                Clct = Word_4_C_S
            Case ("T")
                Clct = Word_4_C_T
            Case ("W")
                Clct = Word_4_C_W
            Case ("X")
                Clct = Word_4_C_X
            Case ("Y")
                Clct = Word_4_C_Y
            Case ("Z")
                Clct = Word_4_C_Z
            ' Letters with no bucket of their own, such as U and V, and any other result, fall
            ' back to Word_4_C_0.
            Case Else
                Clct = Word_4_C_0
        End Select

        For i = 1 To Clct.Count
            ' The scan stops at the first entry whose text before "->" equals StrIn exactly.
            If Split(Clct.Item(i), "->")(0) = StrIn Then
                Flag_v = True
                ' For entry "ABCD->EF" and StrIn "ABCD", StrTo becomes "EF".
                StrTo = Split(Clct.Item(i), "->")(1)
                Exit For
            End If
        Next i

        ' On no match StrTo keeps whatever value the caller passed in.
        CheckWords_4_C = Flag_v
    End Function

End Module
