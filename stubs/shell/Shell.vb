' Stand-in for Microsoft.VisualBasic's Shell (Interaction.Shell), which under Mono fails with
' FileNotFoundException for a program named without a full path (Shell("SSUpdate.exe -$...")).
' Both programs compile this file in (each into its own root namespace), so their Shell calls come
' here: the program is named by its full path in the current folder and handed on to
' Interaction.Shell; a name that is already a full path is left as it is.
Module modShell
    Public Function Shell(ByVal PathName As String, Optional ByVal Style As AppWinStyle = AppWinStyle.MinimizedFocus, Optional ByVal Wait As Boolean = False, Optional ByVal Timeout As Integer = -1) As Integer
        Return Interaction.Shell(IO.Path.Combine(CurDir(), PathName), Style, Wait, Timeout)
    End Function
End Module
