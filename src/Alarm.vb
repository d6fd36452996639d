Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The meter's alarm levels.
''' </summary>
Public Structure Alarm
    Public SPL, Peak As SoundLevel

    Public Sub New(spl As Double, peak As Double)
        Me.SPL = New SoundLevel(spl)
        Me.Peak = New SoundLevel(peak)
    End Sub
End Structure
