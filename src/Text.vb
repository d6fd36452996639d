''' <summary>
''' The device's UI strings: titles, column names and messages.
''' </summary>
Public NotInheritable Class Text
    Public Const MainFormTitle As String = "Sound Level Meter"
    Public Const MeterMemory As String = "Meter memory"

    Public Const SoundDataFormTitle As String = "Sound Logs"
    Public Const SoundLogsGraph As String = "Sound Logs Graph"
    ''' <summary>
    ''' Saving sound logs uses the general Selverix.Text.SaveFile title instead, as
    ''' GetFileNameForSaveSoundDatasets shows; noise logs have their own save title in
    ''' SaveNoiseDatasetsFile.
    ''' </summary>
    Public Const OpenSoundDatasetsFile As String = "Open Sound Logs"
    Public Const DownloadSoundDatasets As String = "Download Sound Logs"
    ''' <summary>
    ''' Each filter is a list of description|pattern pairs that FileDialog.Filter takes as they
    ''' stand; the first pair is the one offered first, and the All files pair lets other extensions
    ''' be picked.
    ''' </summary>
    Public Const SoundDatasetsFileFilter As String = "Sound logs (*.sound)|*.sound|All files (*.*)|*.*"
    Public Const SoundLevel As String = "Sound Level"
    Public Const Mode As String = "Mode"
    Public Const TimeWeight As String = "Time Weight"
    Public Const FrequencyWeight As String = "Frequency Weight"
    Public Const GetLeqSel_NoValidDataFound As String = "No readings were found in the chosen date and time range."
    Public Const GetLeqSel_OnlyOneDataFound As String = "Only one reading was found in the chosen date and time range; Leq and SEL need at least two."

    ''' <summary>
    ''' The noise-dose group follows the sound-log group above, with its own titles, the *.noise
    ''' filter, and a separate *.dose filter for importing dose rules.
    ''' </summary>
    Public Const NoiseDataFormTitle As String = "Noise Dose Logs"
    Public Const OpenNoiseDatasetsFile As String = "Open Noise Dose Logs"
    Public Const SaveNoiseDatasetsFile As String = "Save Noise Dose Logs"
    Public Const DownloadNoiseDatasets As String = "Download Noise Dose Logs"
    Public Const NoiseDatasetsFileFilter As String = "Noise dose logs (*.noise)|*.noise|All files (*.*)|*.*"
    Public Const StartTime As String = "Start Time"
    Public Const EndTime As String = "End Time"
    Public Const StartReason As String = "Start Reason"
    Public Const EndReason As String = "End Reason"
    Public Const ImportNoiseConfig As String = "Import Dose Rules"
    Public Const NoiseConfigFileFilter As String = "Dose rules (*.dose)|*.dose|All files (*.*)|*.*"
    Public Const NoiseDoseReport As String = "Noise Dose Report"
    Public Const ImportNoiseUserInformation As String = "Import User Information"
End Class
