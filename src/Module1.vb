''' <summary>
''' Holds shared helpers for the program: a public integer field that starts at 0, a function that
''' converts a hexadecimal string to a Long, and an ANSI import of the kernel32 GetVolumeInformation
''' call. None of these call each other.
''' </summary>
Module Module1
    Public checkregday As Integer = 0
    ''' <summary>
    ''' Adds up each digit times a power of 16, working from the rightmost character leftward. Only
    ''' the characters 0-9 and uppercase A-F add anything. Any other character, including lowercase
    ''' a-f, counts as zero but still takes up a place. An empty string returns 0. Example with
    ''' "1F": F gives 15*1 and 1 gives 1*16, for a total of 31.
    ''' </summary>
    Function HEX_to_DEC(ByVal Hexs As String) As Long
        Dim Ten As Long
        Dim i As Long
        Dim yanshu As String
        For i = 1 To Len(Hexs)
            ' Mid is 1-based, so this picks the i-th character from the right, whose place value
            ' is 16^(i-1).
            yanshu = Mid(Hexs, Len(Hexs) - i + 1, 1)
            If yanshu = "0" Then
                ' 16 ^ (i - 1) is a Double, so each sum is converted back to Long, and a total
                ' beyond Long's range raises an overflow.
                Ten = Ten + (16 ^ (i - 1)) * 0
            ElseIf yanshu = "1" Then
                Ten = Ten + (16 ^ (i - 1)) * 1
            ElseIf yanshu = "2" Then
                Ten = Ten + (16 ^ (i - 1)) * 2
            ElseIf yanshu = "3" Then
                Ten = Ten + (16 ^ (i - 1)) * 3
            ElseIf yanshu = "4" Then
                Ten = Ten + (16 ^ (i - 1)) * 4
            ElseIf yanshu = "5" Then
                Ten = Ten + (16 ^ (i - 1)) * 5
            ElseIf yanshu = "6" Then
                Ten = Ten + (16 ^ (i - 1)) * 6
            ElseIf yanshu = "7" Then
                Ten = Ten + (16 ^ (i - 1)) * 7
            ElseIf yanshu = "8" Then
                Ten = Ten + (16 ^ (i - 1)) * 8
            ElseIf yanshu = "9" Then
                Ten = Ten + (16 ^ (i - 1)) * 9
            ElseIf yanshu = "A" Then
                Ten = Ten + (16 ^ (i - 1)) * 10
            ElseIf yanshu = "B" Then
                Ten = Ten + (16 ^ (i - 1)) * 11
            ElseIf yanshu = "C" Then
                Ten = Ten + (16 ^ (i - 1)) * 12
            ElseIf yanshu = "D" Then
                Ten = Ten + (16 ^ (i - 1)) * 13
            ElseIf yanshu = "E" Then
                Ten = Ten + (16 ^ (i - 1)) * 14
            ElseIf yanshu = "F" Then
                Ten = Ten + (16 ^ (i - 1)) * 15
            End If
        Next i
        HEX_to_DEC = Ten
    End Function
    ''' <summary>
    ''' ANSI entry point of the Win32 volume query. The serial number is passed ByRef, so the call
    ''' writes it into the caller's variable.
    ''' </summary>
    Public Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, _
                                     ByVal lpVolumeNameBuffer As String, _
                                     ByVal nVolumeNameSize As Integer, _
                                     ByRef lpVolumeSerialNumber As Long, _
                                     ByVal lpMaximumComponentLength As Integer, _
                                     ByVal lpFileSystemFlags As Integer, _
                                     ByVal lpFileSystemNameBuffer As String, _
                                     ByVal nFileSystemNameSize As Integer) As Integer


End Module
