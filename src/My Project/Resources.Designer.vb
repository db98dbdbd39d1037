Namespace My.Resources

    ''' <summary>
    ''' Reads the resources of My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private ResourceManagerInstance As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If ResourceManagerInstance Is Nothing Then
                    ResourceManagerInstance = New Global.System.Resources.ResourceManager("Computer_Game_Booster.Resources", GetType(Resources).Assembly)
                End If

                Return ResourceManagerInstance
            End Get
        End Property

        Friend ReadOnly Property computer_game_booster_logo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("computer_game_booster_logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
