''' <summary>
''' A camera in the camera list, shown and sorted by its name.
''' </summary>
Public Class Camera
    Public Name As String
    ''' <summary>Electrons per ADU.</summary>
    Public Gain As Double
    ''' <summary>Electrons RMS.</summary>
    Public ReadoutNoise As Double

    Public Shared Presets() As Object = {New Camera("Typical CCD", 1.375, 10.58), New Camera("Low noise CCD", 0.6, 7.5), New Camera("Cooled CMOS", 0.25, 1.6)}

    Public Sub New(ByVal Name As String, ByVal Gain As Double, ByVal ReadoutNoise As Double)
        Me.Name = Name
        Me.Gain = Gain
        Me.ReadoutNoise = ReadoutNoise
    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
