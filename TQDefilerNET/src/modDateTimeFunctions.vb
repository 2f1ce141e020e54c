Module modDateTimeFunctions

#Region "DateTime Functions"

    ''' <summary>
    ''' With no argument, returns the current time as "HHmm". Otherwise it converts a
    ''' colon-separated 12-hour time such as "1:05 PM" to "1305".
    ''' </summary>
    Public Function ArmyTime(Optional ByVal strTime As String = "") As String
        On Error GoTo ErrHandler

        If Len(strTime) = 0 Then
            Return vb24Hour() & vbMinute()
        Else
            strTime = Replace(strTime, " ", "")
            Dim strHour As String = Split(strTime, ":")(0)
            ' Only the first two characters after the first colon are kept, so "05PM" gives "05".
            ' Input without a colon raises an index error, and ErrHandler returns Nothing.
            Dim strMinute As String = Left(Split(strTime, ":")(1), 2)
            ' The suffix is read from the end of the last colon-separated part, so "12:30 AM"
            ' becomes "0030". Input with no suffix keeps its hour as given.
            If Right(UCase(Split(strTime, ":")(UBound(Split(strTime, ":")))), 2) = "PM" Then
                If CInt(strHour) <> 12 Then strHour = CInt(strHour) + 12
            ElseIf Right(UCase(Split(strTime, ":")(UBound(Split(strTime, ":")))), 2) = "AM" AndAlso Val(strHour) = 12 Then
                strHour = "00"
            End If
            If Len(strHour) = 1 Then strHour = "0"c & strHour
            If Len(strMinute) = 1 Then strMinute = "0"c & strMinute
            Return strHour & strMinute
        End If

        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Army Time Error)")
        Exit Function
    End Function

    ''' <summary>
    ''' Reverses ArmyTime: the first two characters are the hour and the last two are the minute.
    ''' For example, "1305" gives "1:05 PM", "1200" gives "12:00 PM", "0000" gives "12:00 AM" and
    ''' "0930" gives "9:30 AM". With no argument, it returns the current time including seconds.
    ''' </summary>
    Public Function NormalTime(Optional ByVal strTime As String = "") As String
        On Error GoTo ErrHandler

        If Len(strTime) = 0 Then
            Return Format(Now, "hh:mm:ss tt")
        Else
            If CInt(Left(strTime, 2)) > 12 Then
                strTime = CInt(Left(strTime, 2) - 12) & ":" & Right(strTime, 2)
                strTime += " PM"
            ElseIf CInt(Left(strTime, 2)) = 12 Then
                strTime = "12:" & Right(strTime, 2) & " PM"
            ElseIf CInt(Left(strTime, 2)) = 0 Then
                strTime = "12:" & Right(strTime, 2) & " AM"
            Else
                strTime = CInt(Left(strTime, 2)) & ":" & Right(strTime, 2)
                strTime = LTrim(strTime) & " AM"
            End If
            Return strTime
        End If

        Exit Function
ErrHandler:
        ErrorEvent(Err.Number, Err.Description, Err.Source, "(Normal Time Error)")
        Exit Function
    End Function

    ''' <summary>
    ''' Each helper reads the clock separately, so joining several of them, as ArmyTime does, reads
    ''' Now more than once.
    ''' </summary>
    Public Function vbSecond() As String
        vbSecond = Format(Now, "ss")
    End Function

    Public Function vbMinute() As String
        vbMinute = Format(Now, "mm")
    End Function

    Public Function vb24Hour() As String
        vb24Hour = Format(Now, "HH")
    End Function

    Public Function vb12Hour() As String
        vb12Hour = Format(Now, "hh")
    End Function

    Public Function vbDay() As String
        vbDay = Format(Now, "dd")
    End Function

    Public Function vbMonth() As String
        vbMonth = Format(Now, "MM")
    End Function

    Public Function vbYear() As String
        vbYear = Year(Now)
    End Function

#End Region

End Module
