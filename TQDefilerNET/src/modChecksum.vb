''' <summary>
''' Two functions run the same 32-bit rotate-and-add checksum over a whole file, read one byte at a
''' time into a 1-based buffer. CreateChecksum turns the result into a version label for
''' ArchiveTool.exe by looking it up in a fixed table. CreateGameChecksum returns the four raw
''' result bytes for the game executable in frmMain.strGameDir. The two loops are copies of each
''' other, so a change to one must be made to both to keep them in step.
''' </summary>
Module modChecksum

#Region "Custom Map Checksum"

    Public Function CreateChecksum(ByVal strPath As String) As String
        On Error GoTo ErrHandler

        Dim intFileNumber As Integer = FreeFile()
        If Exists(strPath & "\ArchiveTool.exe") = False Then Return "N/A"
        FileOpen(intFileNumber, strPath & "\ArchiveTool.exe", OpenMode.Binary)

        Dim bytBuffer() As Byte
        ReDim bytBuffer(0)
        Dim intFileSize As Integer = 1

        While Not EOF(intFileNumber)
            ReDim Preserve bytBuffer(intFileSize)
            FileGet(intFileNumber, bytBuffer(intFileSize))
            intFileSize += 1
        End While

        ' If the read loop ran n times, intFileSize is now n - 1, so the sum covers slots 1
        ' through n - 1 and leaves out the last slot filled.
        intFileSize -= 2

        ' Slots 13 to 16 are zeroed, so those four file bytes never affect the result. A file
        ' shorter than 16 bytes raises an index error here and goes to ErrHandler.
        bytBuffer(13) = 0
        bytBuffer(14) = 0
        bytBuffer(15) = 0
        bytBuffer(16) = 0

        Dim bytCarry As Byte = 0
        Dim intSum As Short = 0
        Dim shtCurCheck1 As Short = 0
        Dim shtCurCheck2 As Short = 0
        Dim shtCurCheck3 As Short = 0
        Dim shtCurCheck4 As Short = 0
        Dim shtMask As Short = 0
        Dim strChksum As String
        ' The four Shorts act as one 32-bit register with shtCurCheck1 as the lowest byte. Each
        ' step rotates the register left by one bit and adds the next byte, modulo 2^32. For
        ' example, bytes 1 then 2 give 1, then 1 rotated is 2, plus 2 is 4, which becomes
        ' "4:0:0:0".
        For i As Integer = 1 To intFileSize
            intSum = CShort(bytBuffer(i)) + bytCarry
            shtCurCheck1 = shtCurCheck1 * 2 + intSum
            shtCurCheck2 = shtCurCheck2 * 2
            If shtCurCheck1 > 255 Then shtCurCheck2 = shtCurCheck2 + (((shtCurCheck1 - (shtCurCheck1 Mod 256)) / 256))
            shtCurCheck1 = shtCurCheck1 Mod 256
            shtCurCheck3 = shtCurCheck3 * 2
            If shtCurCheck2 > 255 Then shtCurCheck3 = shtCurCheck3 + (((shtCurCheck2 - (shtCurCheck2 Mod 256)) / 256))
            shtCurCheck2 = shtCurCheck2 Mod 256
            shtCurCheck4 = shtCurCheck4 * 2
            If shtCurCheck3 > 255 Then shtCurCheck4 = shtCurCheck4 + (((shtCurCheck3 - (shtCurCheck3 Mod 256)) / 256))
            shtCurCheck3 = shtCurCheck3 Mod 256
            If shtCurCheck4 > 255 Then
                shtMask = ((shtCurCheck4 - (shtCurCheck4 Mod 256)) / 256)
                shtCurCheck4 = shtCurCheck4 Mod 256
            End If
            If (shtCurCheck4 And &H80) Then
                bytCarry = 1
            Else
                bytCarry = 0
            End If
            shtMask = 0
        Next

        ' The bytes are joined in decimal, lowest first, separated by colons, to form the key for
        ' the table below.
        strChksum = CByte(shtCurCheck1) & ":" & CByte(shtCurCheck2) & ":" & CByte(shtCurCheck3) & ":" & CByte(shtCurCheck4)

        ' Each known signature maps to one version label, and 1.10 and 1.30 each have two
        ' signatures. Any other value gives "N/A", as does a missing ArchiveTool.exe.
        Select Case strChksum
            Case "156:4:135:142"
                CreateChecksum = "1.10"
            Case "87:32:135:86"
                CreateChecksum = "1.10"
            Case "84:245:195:117"
                CreateChecksum = "1.30"
            Case "139:233:19:153"
                CreateChecksum = "1.30"
            Case "140:47:90:124"
                CreateChecksum = "1.20"
            Case "143:166:212:57"
                CreateChecksum = "1.15"
            Case "143:164:157:57"
                CreateChecksum = "1.11"
            Case "143:34:220:57"
                CreateChecksum = "1.08"
            Case "144:168:148:92"
                CreateChecksum = "1.01"
            Case Else
                CreateChecksum = "N/A"
        End Select

        FileClose(intFileNumber)

        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Checksum Creation Error)")
        Exit Function
    End Function

#End Region

#Region "Game Checksum"

    Public Function CreateGameChecksum() As String
        On Error GoTo ErrHandler

        Dim intFileNumber As Integer = FreeFile()
        ' Titan Quest.exe takes precedence when both executables exist. If neither exists, the
        ' function returns an empty string before any file is opened.
        If Exists(frmMain.strGameDir & "\Titan Quest.exe") = False And Exists(frmMain.strGameDir & "\Titan QuestD.exe") = False Then Return ""
        If Exists(frmMain.strGameDir & "\Titan Quest.exe") Then
            FileOpen(intFileNumber, CleanStr(frmMain.strGameDir & "\Titan Quest.exe"), OpenMode.Binary)
        ElseIf Exists(frmMain.strGameDir & "\Titan QuestD.exe") Then
            FileOpen(intFileNumber, CleanStr(frmMain.strGameDir & "\Titan QuestD.exe"), OpenMode.Binary)
        Else
            Return ""
        End If

        Dim bytBuffer() As Byte
        ReDim bytBuffer(0)
        Dim intFileSize As Integer = 1

        While Not EOF(intFileNumber)
            ReDim Preserve bytBuffer(intFileSize)
            FileGet(intFileNumber, bytBuffer(intFileSize))
            intFileSize += 1
        End While

        intFileSize -= 2

        bytBuffer(13) = 0
        bytBuffer(14) = 0
        bytBuffer(15) = 0
        bytBuffer(16) = 0

        Dim bytCarry As Byte = 0
        Dim intSum As Short = 0
        Dim shtCurCheck1 As Short = 0
        Dim shtCurCheck2 As Short = 0
        Dim shtCurCheck3 As Short = 0
        Dim shtCurCheck4 As Short = 0
        Dim shtMask As Short = 0
        For i As Integer = 1 To intFileSize
            intSum = CShort(bytBuffer(i)) + bytCarry
            shtCurCheck1 = shtCurCheck1 * 2 + intSum
            shtCurCheck2 = shtCurCheck2 * 2
            If shtCurCheck1 > 255 Then shtCurCheck2 = shtCurCheck2 + (((shtCurCheck1 - (shtCurCheck1 Mod 256)) / 256))
            shtCurCheck1 = shtCurCheck1 Mod 256
            shtCurCheck3 = shtCurCheck3 * 2
            If shtCurCheck2 > 255 Then shtCurCheck3 = shtCurCheck3 + (((shtCurCheck2 - (shtCurCheck2 Mod 256)) / 256))
            shtCurCheck2 = shtCurCheck2 Mod 256
            shtCurCheck4 = shtCurCheck4 * 2
            If shtCurCheck3 > 255 Then shtCurCheck4 = shtCurCheck4 + (((shtCurCheck3 - (shtCurCheck3 Mod 256)) / 256))
            shtCurCheck3 = shtCurCheck3 Mod 256
            If shtCurCheck4 > 255 Then
                shtMask = ((shtCurCheck4 - (shtCurCheck4 Mod 256)) / 256)
                shtCurCheck4 = shtCurCheck4 Mod 256
            End If
            If (shtCurCheck4 And &H80) Then
                bytCarry = 1
            Else
                bytCarry = 0
            End If
            shtMask = 0
        Next

        ' Each register byte becomes one character through Chr, lowest byte first, so the result
        ' is always four characters long. For bytes 128 to 255, Chr depends on the system ANSI
        ' code page.
        CreateGameChecksum = Chr(CByte(shtCurCheck1)) & Chr(CByte(shtCurCheck2)) & Chr(CByte(shtCurCheck3)) & Chr(CByte(shtCurCheck4))

        FileClose(intFileNumber)

        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Game Checksum Creation Error)")
        Exit Function
    End Function

#End Region

End Module
