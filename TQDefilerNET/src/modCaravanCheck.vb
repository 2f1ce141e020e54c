''' <summary>
''' Computes a CRC-32 style value over every byte of a file from the fifth byte on and returns it as
''' an Integer. It returns 0 if the file is missing or empty. The 256-entry lookup table is rebuilt
''' on every call, and the register starts at 0 rather than all ones.
''' </summary>
Module modCaravanCheck

#Region "Caravan Checksum Functions"

    Public Function CreateCaravanCheck(ByVal strFile As String) As Integer
        On Error GoTo ErrHandler

        Dim intChkSum As Integer
        Dim bytData() As Byte
        Dim lngCRCTable(255) As Integer
        Dim lngCRC As Integer
        Dim intLoop As Integer = 0
        Dim intFileHandle As Integer
        Dim i As Integer

        Do
            lngCRC = intLoop
            For i = 0 To 7
                If (lngCRC And 1) Then
                    ' Clearing bit 0, halving and clearing the sign bit gives a logical right
                    ' shift on a signed Integer. And binds tighter than Xor, so the polynomial is
                    ' applied after the shift.
                    lngCRC = ((lngCRC And &HFFFFFFFE) \ 2) And &H7FFFFFFF Xor &HEDB88320
                Else
                    lngCRC = ((lngCRC And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If
            Next
            lngCRCTable(intLoop) = lngCRC
            intLoop = intLoop + 1
        Loop Until intLoop > 255

        intFileHandle = FreeFile()
        If Exists(strFile) = False Then
            Exit Function
        End If

        FileOpen(intFileHandle, strFile, OpenMode.Binary)
        If LOF(intFileHandle) = 0 Then
            FileClose(intFileHandle)
            Exit Function
        End If

        ReDim bytData(0)
        intLoop = 1

        ' Array slot k holds file byte k, because slot 0 is never filled.
        While Not EOF(intFileHandle)
            ReDim Preserve bytData(intLoop)
            FileGet(intFileHandle, bytData(intLoop))
            intLoop += 1
        End While

        ' Starting at 5 leaves the first four bytes of the file out of the value.
        For intLoop = 5 To LOF(intFileHandle)
            intChkSum = ((intChkSum And (-256)) \ 256) And 16777215 Xor lngCRCTable(intChkSum And 255 Xor bytData(intLoop))
        Next

        CreateCaravanCheck = intChkSum Xor -1
        ' Both branches compute Not of the value, which undoes the Xor -1, so the result equals
        ' intChkSum. For example, 5 Xor -1 is -6, and -6 * -1 - 1 gives 5 again.
        If CreateCaravanCheck > 0 Then
            CreateCaravanCheck = CreateCaravanCheck + 1
            CreateCaravanCheck = CreateCaravanCheck * -1
        Else
            CreateCaravanCheck = CreateCaravanCheck * -1
            CreateCaravanCheck = CreateCaravanCheck - 1
        End If

        FileClose(intFileHandle)

        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Caravan Checksum Creation Error)")
        Exit Function
    End Function

#End Region

End Module
