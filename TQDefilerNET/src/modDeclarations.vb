''' <summary>
''' Win32 entry points for finding a window and its process, opening that process, reading and
''' writing its memory, closing handles, launching files and reading the tick count. Handles and
''' addresses are declared as 32-bit Integer.
''' </summary>
Module modDeclarations

    Declare Function FindWindow Lib "USER32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Declare Function GetWindowThreadProcessId Lib "USER32" (ByVal hWnd As Integer, ByRef lpdwProcessId As Integer) As Integer
    Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
    ''' <summary>
    ''' lpBuffer is ByRef Byte, so the bytes are taken from the address of the single variable
    ''' passed in.
    ''' </summary>
    Declare Function WriteProcessMemory Lib "kernel32" (ByVal hProcess As Integer, ByVal lpBaseAddress As Integer, ByRef lpBuffer As Byte, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Short
    Declare Function ReadProcessMemory Lib "kernel32" (ByVal hProcess As Integer, ByVal lpBaseAddress As Integer, ByRef lpBuffer As Short, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Short
    ''' <summary>
    ''' The names ending in 2 alias the same API entry points but take Object arguments in place of
    ''' typed references.
    ''' </summary>
    Declare Function WriteProcessMemory2 Lib "kernel32" Alias "WriteProcessMemory" (ByVal hProcess As Integer, ByVal lpBaseAddress As Object, ByVal lpBuffer As Object, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Integer
    Declare Function ReadProcessMemory2 Lib "kernel32" Alias "ReadProcessMemory" (ByVal hProcess As Integer, ByVal lpBaseAddress As Object, ByVal lpBuffer As Object, ByVal nSize As Integer, ByRef lpNumberOfBytesWritten As Integer) As Integer
    Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    ''' <summary>
    ''' ShellExecuteA is the ANSI form. A return value of 32 or less means failure, and
    ''' SE_ERR_NOASSOC is the code for a file type with no associated program.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hWnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
    ''' <summary>
    ''' Returns milliseconds since system start in a 32-bit value, which wraps after about 49.7
    ''' days.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32" () As Integer

    Public Const SW_SHOWNORMAL As Integer = 1
    Public Const SE_ERR_NOASSOC As Integer = 31

End Module
