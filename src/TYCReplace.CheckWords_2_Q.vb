' Translates a two-character input by table lookup. GetPY_Word turns the input's second character
' into an initial letter, and that letter picks one of the module-level Collections to scan for an
' entry whose key equals the input. Each entry is one string holding a key and a replacement,
' separated by CHR_COMMA. On a match the function returns True and passes the replacement back
' through StrTo; otherwise it returns False and leaves StrTo as the caller passed it. Every
' collection is shared state and must be created and filled before the first call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module TYCReplace

''' <summary>
''' Word_2_Q_0 is the fallback collection. It is searched whenever GetPY_Word returns a value that
''' none of the lettered branches handles.
''' </summary>
Public Word_2_Q_0 As Collection
''' <summary>
''' Each call scans just one collection. An entry is found only if it sits in the collection whose
''' letter GetPY_Word returns for that key's second character.
''' </summary>
Public Word_2_Q_A As Collection
Public Word_2_Q_B As Collection
Public Word_2_Q_C As Collection
Public Word_2_Q_D As Collection
Public Word_2_Q_E As Collection
Public Word_2_Q_F As Collection
Public Word_2_Q_G As Collection
Public Word_2_Q_H As Collection
Public Word_2_Q_I As Collection
Public Word_2_Q_J As Collection
Public Word_2_Q_K As Collection
Public Word_2_Q_L As Collection
Public Word_2_Q_M As Collection
Public Word_2_Q_N As Collection
Public Word_2_Q_O As Collection
Public Word_2_Q_P As Collection
Public Word_2_Q_Q As Collection
Public Word_2_Q_R As Collection
Public Word_2_Q_S As Collection
Public Word_2_Q_T As Collection
''' <summary>
''' W follows T directly, so a U or V result from GetPY_Word goes to the Else branch and searches
''' Word_2_Q_0.
''' </summary>
Public Word_2_Q_W As Collection
Public Word_2_Q_X As Collection
Public Word_2_Q_Y As Collection
Public Word_2_Q_Z As Collection

''' <summary>
''' StrIn is an Object that is compared late-bound, which Option Strict Off allows. StrTo is ByRef
''' so the replacement reaches the caller, and callers that only need the True/False answer can
''' leave it out.
''' </summary>
Public Function CheckWords_2_Q(ByVal StrIn As Object, Optional ByRef StrTo As Object = "") As Boolean
	Dim iii As Integer
    Dim PYInitial As String
	
	' False is the default, so any path without a match returns failure. This includes an empty
	' collection, where the loop body never runs.
	CheckWords_2_Q = False
    ' Mid is 1-based, so for the input "ab" it yields "b", and only that character's initial
    ' chooses where to search.
    PYInitial = GetPY_Word(Mid(StrIn, 2, 1))
    If PYInitial = "A" Then

        ' Collection indexes start at 1, so the loop runs from 1 to Count and runs zero times when
        ' Count is 0. The scan is linear and Exit For keeps the first equal key, so a later
        ' duplicate key in the same collection is never reached.
        For iii = 1 To Word_2_Q_A.Count
            ' Index 0 of the split is the key, and it must equal StrIn as a whole; a partial match
            ' does not count. For example, the item "ab" & CHR_COMMA & "cd" splits to {"ab", "cd"}
            ' and matches the StrIn "ab".
            If Split(Word_2_Q_A.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                ' Only index 1 is returned, so for the item above StrTo becomes "cd" and any text
                ' after a second CHR_COMMA is dropped. A matching item needs at least one
                ' CHR_COMMA for index 1 to exist.
                StrTo = Split(Word_2_Q_A.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "B" Then

        For iii = 1 To Word_2_Q_B.Count
            If Split(Word_2_Q_B.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_B.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "C" Then

        For iii = 1 To Word_2_Q_C.Count
            If Split(Word_2_Q_C.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_C.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "D" Then

        For iii = 1 To Word_2_Q_D.Count
            If Split(Word_2_Q_D.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_D.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "E" Then

        For iii = 1 To Word_2_Q_E.Count
            If Split(Word_2_Q_E.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_E.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "F" Then

        For iii = 1 To Word_2_Q_F.Count
            If Split(Word_2_Q_F.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_F.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "G" Then

        For iii = 1 To Word_2_Q_G.Count
            If Split(Word_2_Q_G.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_G.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "H" Then

        For iii = 1 To Word_2_Q_H.Count
            If Split(Word_2_Q_H.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_H.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "I" Then

        For iii = 1 To Word_2_Q_I.Count
            If Split(Word_2_Q_I.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_I.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "J" Then

        For iii = 1 To Word_2_Q_J.Count
            If Split(Word_2_Q_J.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_J.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "K" Then

        For iii = 1 To Word_2_Q_K.Count
            If Split(Word_2_Q_K.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_K.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "L" Then

        For iii = 1 To Word_2_Q_L.Count
            If Split(Word_2_Q_L.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_L.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "M" Then

        For iii = 1 To Word_2_Q_M.Count
            If Split(Word_2_Q_M.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_M.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "N" Then

        For iii = 1 To Word_2_Q_N.Count
            If Split(Word_2_Q_N.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_N.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "O" Then

        For iii = 1 To Word_2_Q_O.Count
            If Split(Word_2_Q_O.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_O.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "P" Then

        For iii = 1 To Word_2_Q_P.Count
            If Split(Word_2_Q_P.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_P.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "Q" Then

        For iii = 1 To Word_2_Q_Q.Count
            If Split(Word_2_Q_Q.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_Q.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "R" Then

        For iii = 1 To Word_2_Q_R.Count
            If Split(Word_2_Q_R.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_R.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "S" Then

        For iii = 1 To Word_2_Q_S.Count
            If Split(Word_2_Q_S.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_S.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "T" Then

        For iii = 1 To Word_2_Q_T.Count
            If Split(Word_2_Q_T.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_T.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "W" Then

        For iii = 1 To Word_2_Q_W.Count
            If Split(Word_2_Q_W.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_W.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "X" Then

        For iii = 1 To Word_2_Q_X.Count
            If Split(Word_2_Q_X.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_X.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "Y" Then

        For iii = 1 To Word_2_Q_Y.Count
            If Split(Word_2_Q_Y.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_Y.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    ElseIf PYInitial = "Z" Then

        ' Z is the last lettered collection. Every branch repeats the same scan-and-split steps
        ' against its own collection, so a change to the entry format has to be made in each
        ' branch in the same way.
        For iii = 1 To Word_2_Q_Z.Count
            If Split(Word_2_Q_Z.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_Z.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    Else

        ' Any GetPY_Word result not matched above ends up here and uses the same key comparison
        ' and split against Word_2_Q_0.
        For iii = 1 To Word_2_Q_0.Count
            If Split(Word_2_Q_0.Item(iii), CHR_COMMA)(0) = StrIn Then
                CheckWords_2_Q = True
                StrTo = Split(Word_2_Q_0.Item(iii), CHR_COMMA)(1)
                Exit For
            End If
        Next
    End If

End Function

End Module
