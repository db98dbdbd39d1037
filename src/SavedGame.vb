' Wraps a game executable path and derives both its display name and its process name from the
' file name without extension.
Imports System.IO

Public Class SavedGame

    Public Property ExePath As String = ""
    Public ReadOnly Property DisplayName As String
        Get
            ' An empty path gives a readable label here but an empty process name below.
            If ExePath = "" Then Return "Unknown Game"
            Return Path.GetFileNameWithoutExtension(ExePath)
        End Get
    End Property

    Public ReadOnly Property ProcessName As String
        Get
            If ExePath = "" Then Return ""
            Return Path.GetFileNameWithoutExtension(ExePath)
        End Get
    End Property

End Class
