' PrbScript run-time. cprb puts this file before the user's script and "RUN" after it.
' Each robot statement appends one 4-byte instruction word to the current part of the program:
' words 1-63 run once (robot memory 4-255), words 64-127 repeat (256-511). Repeat switches from
' the first part to the second. RUN writes both parts, padded with FFFFFFFF, to the file named by
' the first argument, beside this script, one word a line as 8 hex digits.

Dim prbPart, prbWords(1), prbCount(1)
prbPart = 0
prbWords(0) = ""
prbWords(1) = ""
prbCount(0) = 0
prbCount(1) = 0

Function prbHex(value)
    prbHex = Right("0" & Hex(value And 255), 2)
End Function

Sub prbAdd(code, first, second)
    prbWords(prbPart) = prbWords(prbPart) & prbHex(code) & prbHex(first) & prbHex(second) & "00" & vbCrLf
    prbCount(prbPart) = prbCount(prbPart) + 1
End Sub

' Motor leftSpeed, rightSpeed : 01 LL RR 00, each speed a signed byte
Sub Motor(leftSpeed, rightSpeed)
    prbAdd 1, leftSpeed, rightSpeed
End Sub

' Wait ms : 02 HH LL 00, the time in milliseconds as 16 bits, high byte first
Sub Wait(ms)
    prbAdd 2, ms \ 256, ms
End Sub

Sub Repeat()
    prbPart = 1
End Sub

Sub RUN()
    Dim fso, file, sizes, i
    sizes = Array(63, 64)
    For i = 0 To 1
        If prbCount(i) > sizes(i) Then
            WScript.Echo "PrbScript: part " & (i + 1) & " has " & prbCount(i) & " words; it holds " & sizes(i) & "."
            WScript.Quit 1
        End If
    Next
    Set fso = CreateObject("Scripting.FileSystemObject")
    Set file = fso.CreateTextFile(fso.GetParentFolderName(WScript.ScriptFullName) & "\" & WScript.Arguments(0), True)
    For i = 0 To 1
        file.Write prbWords(i) & Replace(Space(sizes(i) - prbCount(i)), " ", "FFFFFFFF" & vbCrLf)
    Next
    file.Close
End Sub
