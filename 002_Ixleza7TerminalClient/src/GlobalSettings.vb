''' <summary>
''' Holds two shared values; OnlineAnyDeskSize starts at -1 until assigned.
''' </summary>
Module GlobalSettings
    Public AdminMode As Boolean
    Public OnlineAnyDeskSize As Integer = -1
End Module
