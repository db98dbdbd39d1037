' Holds program-wide state shared by the form and the boost code, plus the per-user local
' application data paths of the settings and licence text files.
Imports System.IO
Public Module GlobalVariables

    Public GlobalActivatePro As Boolean = False

    Public AllFeaturesFree As Boolean = True
    ''' <summary>
    ''' Starts True so that check box events during startup are ignored until Form1_Load clears it.
    ''' </summary>
    Public AppIsLoading As Boolean = True
    Public GameBoostIsOn As Boolean = False
    Public GameBoostStartedAutomatically As Boolean = False
    Public DetectedGameProcessName As String = ""

    Public ReadOnly ComputerGameBoosterFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "ValdaNix", "Computer Game Booster")
    Public ReadOnly ComputerGameBoosterSettingsFile As String = Path.Combine(ComputerGameBoosterFolder, "config.txt")
    Public ReadOnly ComputerGameBoosterLicenceFile As String = Path.Combine(ComputerGameBoosterFolder, "licence.txt")


End Module
