''' <summary>
''' Toggles byte patches in a binary file, where each patch is an address plus equal-length hex
''' strings of the original and modified bytes. Patcher checks the inputs and asks IsEnabled which
''' state each address is in, unless Enable forces one. It then writes the opposite bytes, followed
''' by any wildcard values. On an error it writes every original back. IsEnabled can also read from
''' a memory stream instead of an open file, and frmMods.tmrRefresh is switched off while the file
''' is open and on again on the paths out.
''' </summary>
Module modPatcher

    Public Function Patcher(ByVal strFile As String, ByVal strAddress() As String, ByVal strOriginal() As String, ByVal strModified() As String, Optional ByVal strWildCards() As String = Nothing, Optional ByVal Enable As Integer = -1, Optional ByVal IgnoreError As Boolean = False) As Long
        On Error GoTo Handler

        ' The three arrays must share one upper bound; on a mismatch the function returns 0
        ' without opening the file.
        If UBound(strAddress) <> UBound(strOriginal) Or UBound(strOriginal) <> UBound(strModified) Then
            MsgBox("Number of given inputs must be equal!", MsgBoxStyle.Exclamation, "Patcher Error")
            Patcher = 0
            Exit Function
        End If
        Dim strInput As String
        Dim i As Integer
        For i = 0 To UBound(strAddress)
            If Len(strOriginal(i)) <> Len(strModified(i)) Then
                MsgBox("Code input length must be equal!", MsgBoxStyle.Exclamation, "Patcher Error")
                Patcher = 0
                Exit Function
            End If
            ' Blank addresses are skipped here and in both write loops, so their original and
            ' modified pairs may be equal.
            If strAddress(i) <> "" Then
                If strOriginal(i) = strModified(i) Then
                    MsgBox("Code input cannot be equal!", MsgBoxStyle.Exclamation, "Patcher Error")
                    Patcher = 0
                    Exit Function
                End If
            End If
        Next
        If Exists(strFile) = False Then
            MsgBox("Files required for modification not found!", MsgBoxStyle.Exclamation, "File Error")
            Patcher = 0
            Exit Function
        End If

        frmMods.tmrRefresh.Enabled = False
        Dim intFF As Integer
        intFF = FreeFile()
        Dim intResult As Integer
        FileOpen(intFF, CleanStr(strFile), OpenMode.Binary)

        Dim j As Integer
        Dim n As Long
        For i = 0 To UBound(strAddress)
            If strAddress(i) <> "" Then

                ' An Enable of -1 reads the current state from disk; 0 forces writing the modified
                ' bytes and 1 forces writing the originals, whatever is on disk.
                If Enable = -1 Then
                    intResult = IsEnabled(intFF, strAddress(i), strOriginal(i), strModified(i))
                Else : intResult = Enable
                End If

                ' State 1 (modified found) writes the original bytes back; state 0 writes the
                ' modified ones, so each call toggles the patch. Neither goes to the rollback.
                If intResult = 1 Then
                    strInput = strOriginal(i)
                ElseIf intResult = 0 Then
                    strInput = strModified(i)
                Else : Patcher = 0 : GoTo Handler
                End If

                ' Two hex characters make one byte: address 1000 with "909090" writes 0x90 at
                ' positions 1000, 1001 and 1002 while j steps through 1, 3 and 5.
                j = 1
                For n = CLng(strAddress(i)) To CLng(CLng(strAddress(i)) + (Len(strInput) / 2) - 1)
                    '-- 00F3C9A9 = 90 90 90 90 90 90
                    FilePut(intFF, CByte("&H" & Mid(strInput, j, 2)), n)
                    j = j + 2
                Next
            End If

        Next

        ' Wildcards come in triples of position, value and type code ("4" Single, "2" Short, "1"
        ' Byte). They are written only when the last non-blank address was found in its original
        ' state, that is, when the patch was just applied.
        If strWildCards Is Nothing = False And intResult = 0 Then
            Dim strType As String
            For i = 0 To UBound(strWildCards) Step 3
                strType = strWildCards(i + 2)
                If strType = "4" Then 'FLOAT
                    FilePut(intFF, CType(strWildCards(i + 1), Single), CType(strWildCards(i), Long))
                ElseIf strType = "2" Then 'SHORT
                    FilePut(intFF, CType(strWildCards(i + 1), Short), CType(strWildCards(i), Long))
                ElseIf strType = "1" Then 'BYTE
                    FilePut(intFF, CType(strWildCards(i + 1), Byte), CType(strWildCards(i), Long))
                End If
            Next
        End If

        FileClose(intFF)
        ' Success returns 1 after writing the modified bytes, or 2 after restoring the originals.
        Patcher = 1 + intResult
        frmMods.tmrRefresh.Enabled = True
        Exit Function
Handler:
        Dim lngErr As Long = Err.Number
        If Patcher = 1 Or Patcher = 2 Then
            frmMods.tmrRefresh.Enabled = True
            Exit Function
        ElseIf lngErr = 0 Then
            ' An Err.Number of 0 here means the jump came from a state of -1, where the bytes on
            ' disk matched neither string; with IgnoreError set, the call returns 0 without a
            ' message.
            If Not (IgnoreError = True) Then
                MsgBox("Patch was unsuccessful.", MsgBoxStyle.Information, "Patcher Results")
            Else
                frmMods.tmrRefresh.Enabled = True
                FileClose(intFF)
                Return 0
            End If
        Else
            MsgBox("An error occurred while attempting to patch, operation was cancelled.  Details below:" & vbCrLf & vbCrLf & "Error #" & Err.Number & ": " & Err.Description, MsgBoxStyle.Exclamation, "Patcher Error")
        End If
        FileClose(intFF)
        ' Nothing was written yet (n is set by the first write), so there is nothing to roll back.
        If n = 0 Then Patcher = lngErr : frmMods.tmrRefresh.Enabled = True : Exit Function
        intFF = FreeFile() + 1
        FileOpen(intFF, CleanStr(strFile), OpenMode.Binary)
        ' The rollback writes the original bytes at every non-blank address, including those not
        ' reached before the error, and the function then returns the error number.
        For i = 0 To UBound(strAddress)
            If strAddress(i) = "" Then Continue For
            '--original
            j = 1
            For n = CLng(strAddress(i)) To CLng(CLng(strAddress(i)) + (Len(strOriginal(i)) / 2) - 1)
                '-- 00F3C9A9 = 90 90 90 90 90 90
                FilePut(intFF, CByte("&H" & Mid(strOriginal(i), j, 2)), n)
                j = j + 2
            Next
        Next
        FileClose(intFF)
        Patcher = lngErr
        frmMods.tmrRefresh.Enabled = True
        Exit Function
    End Function

    ''' <summary>
    ''' Finds the first byte where the original and modified strings differ and reads the byte at
    ''' that position from the file or from Stream. It returns 0 for the original, 1 for the
    ''' modified and -1 for neither. For example, address 500 with "7405" against "7505" checks
    ''' position 500; if only the second pair differed, i would be 3 and the position 501.
    ''' </summary>
    Public Function IsEnabled(ByRef intFF As Integer, ByVal strAddress As String, ByVal strOriginal As String, ByVal strModified As String, Optional ByRef Stream As System.IO.MemoryStream = Nothing) As Integer
        On Error GoTo Handler
        Dim lngAddress As Long
        Dim bytCurrent, bytOriginal, bytModified As Byte
        For i As Integer = 1 To Len(strOriginal) Step 2
            If Mid(strOriginal, i, 2) <> Mid(strModified, i, 2) Then
                lngAddress = CLng(strAddress) + ((i - 1) / 2)
                bytOriginal = CByte("&H" & Mid(strOriginal, i, 2))
                bytModified = CByte("&H" & Mid(strModified, i, 2))
                Exit For
            End If
        Next
        If Stream Is Nothing Then
            FileGet(intFF, bytCurrent, lngAddress)
        Else : bytCurrent = frmMain.TQChar.GetByte(CInt(lngAddress), Stream)
        End If

        If bytCurrent = bytOriginal Then
            IsEnabled = 0
        ElseIf bytCurrent = bytModified Then
            IsEnabled = 1
        Else : IsEnabled = -1
        End If
        Exit Function
Handler:
        ' After a read error the function returns 0, which Patcher treats as the original state.
        ErrorEvent(Err.Number, Err.Description, Err.Source, "Patcher (IsEnabled) Error")
        Exit Function
    End Function

End Module
