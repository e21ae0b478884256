''' <summary>
''' The host calls Run with its application object. PlugIn opens the report dialog and, until the
''' dialog closes, measures the selection on the host's current image.
''' </summary>
Public Class PlugIn
    Public WithEvents Worker As New BackgroundWorker With {.WorkerSupportsCancellation = True, .WorkerReportsProgress = True}
    Public Sky As Double
    Public LastAverage As Double
    Public DesiredSNR As Double
    Public Gain As Double
    Public ReadoutNoise As Double
    Public App As CCDSoft.MaxIm.Application
    Public Dialog As ReportDialog

    Public Sub Run(ByVal App As CCDSoft.MaxIm.Application)
        Me.App = App
        Dialog = New ReportDialog
        Dialog.PlugIn = Me
        Dialog.MakeCameraList(Camera.Presets)

        ' The saved values go in before EnableEvents, so setting them runs no handler.
        DesiredSNR = My.Settings.DesiredSNR
        Gain = My.Settings.CustomCameraGain
        ReadoutNoise = My.Settings.CustomCameraReadoutNoise
        Dialog.Location = My.Settings.WindowLocation
        Dialog.CameraComboBox.Text = My.Settings.CameraName
        Dialog.GainValue.Text = Gain.ToString
        Dialog.ReadoutNoiseValue.Text = ReadoutNoise.ToString
        Dialog.DesiredSNRValue.Text = DesiredSNR.ToString
        Dialog.EnableEvents()

        Worker.RunWorkerAsync()
        ' Shown without a modal loop, so the host window stays usable.
        Dialog.Show()
    End Sub

    ''' <summary>
    ''' Measures the host's current image about twice a second until the dialog cancels.
    ''' </summary>
    Private Sub Worker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles Worker.DoWork
        Do Until Worker.CancellationPending
            Dim Doc As CCDSoft.MaxIm.Document = App.CurrentDocument
            If Doc Is Nothing OrElse Doc.Selection.IsEmpty Then
                Worker.ReportProgress(0, Nothing)
            Else
                LastAverage = Doc.CalcAverage(Doc.Selection)
                Worker.ReportProgress(0, New Double() {LastAverage, Doc.ExposureTime})
            End If
            Threading.Thread.Sleep(500)
        Loop
    End Sub

    ''' <summary>
    ''' Fills the report on the dialog's thread with the CCD equation, per pixel: the frame count is
    ''' the smallest N, at least 1, with Sqrt(N) times one frame's SNR at the desired SNR or above.
    ''' </summary>
    Private Sub Worker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles Worker.ProgressChanged
        Dim Measured() As Double = e.UserState
        If Measured Is Nothing Then
            Dialog.SignalLabel.Text = "Signal = no selection"
            Dialog.FrameCountLabel.Text = "Frame count = select an area"
            Dialog.TotalTimeLabel.Text = "Total time = select an area"
            Return
        End If
        Dim Signal As Double = Measured(0) - Sky
        Dim FrameTime As Double = Measured(1)
        Dialog.SignalLabel.Text = "Signal = " & Signal.ToString("0.0")
        Dialog.FrameTimeValue.Text = FrameTime.ToString
        Dim S As Double = Signal * Gain
        If S <= 0 Then
            Dialog.FrameCountLabel.Text = "Frame count = none, no signal above the sky"
            Dialog.TotalTimeLabel.Text = "Total time = none, no signal above the sky"
            Return
        End If
        Dim FrameSNR As Double = S / Math.Sqrt(S + Sky * Gain + ReadoutNoise ^ 2)
        Dim FrameCount As Double = Math.Max(1, Math.Ceiling((DesiredSNR / FrameSNR) ^ 2))
        ' Rounding can put the ceiling one above the smallest count that reaches the SNR.
        If FrameCount > 1 AndAlso Math.Sqrt(FrameCount - 1) * FrameSNR >= DesiredSNR Then FrameCount -= 1
        Dialog.FrameCountLabel.Text = "Frame count = " & FrameCount
        Dialog.TotalTimeLabel.Text = "Total time = " & FrameCount * FrameTime & " s"
    End Sub
End Class
