Option Strict On
Option Explicit On

Imports Microsoft.Win32

''' <summary>
''' The saved original lives only in these fields, so it can be restored only during the same run of
''' the program.
''' </summary>
Public Module GameModeManager
    Private Const GameModeRegistryPath As String = "Software\Microsoft\GameBar"
    Private Const GameModeRegistryValue As String = "AutoGameModeEnabled"
    Private OriginalValueExisted As Boolean = False
    Private OriginalGameModeValue As Integer = 0
    Private GameModeChanged As Boolean = False

    Public Function EnableWindowsGameMode() As Boolean
        Try
            Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(GameModeRegistryPath)
                Dim oExistingValue As Object = oKey.GetValue(GameModeRegistryValue, Nothing) 'Save the existing game mode setting.
                ' While an earlier change is still unrestored, the setting saved before it stays the
                ' original.
                If Not GameModeChanged Then
                    ' A missing value is recorded separately from its number, so restoring deletes
                    ' the value instead of writing 0.
                    OriginalValueExisted = oExistingValue IsNot Nothing

                    If OriginalValueExisted Then
                        OriginalGameModeValue = Convert.ToInt32(oExistingValue)
                    End If
                End If

                oKey.SetValue(GameModeRegistryValue, 1, RegistryValueKind.DWord) 'Allow Windows Gaming mode.
                ' This is set only after the write succeeds, so a failed enable leaves restore
                ' with nothing to do.
                GameModeChanged = True
                Return True
            End Using
        Catch
            Return False
        End Try
    End Function

    Public Function RestoreWindowsGameMode() As Boolean
        If Not GameModeChanged Then 'No registry changes need to be undone.
            Return True
        End If

        Try
            Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(GameModeRegistryPath)
                If OriginalValueExisted Then 'Put the original game mode setting back.
                    oKey.SetValue(GameModeRegistryValue, OriginalGameModeValue, RegistryValueKind.DWord)
                Else 'Remove the game mode setting that was added.
                    ' False means no error is raised if the value is already gone.
                    oKey.DeleteValue(GameModeRegistryValue, False)
                End If
            End Using

            ' This is cleared only after the restore succeeds, so a failed restore can be tried
            ' again.
            GameModeChanged = False
            Return True
        Catch
            Return False
        End Try
    End Function

End Module
