' Dialog that reports noise-based exposure figures and lets the user edit the desired
' signal-to-noise ratio, camera gain and readout noise, either by typing or by picking a camera
' preset. Each edit is parsed into the shared PlugIn object and persisted in My.Settings. Closing
' the form stops the plugin's background worker and saves the window position. The change and
' closing handlers carry no Handles clause and run only after EnableEvents attaches them.
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Drawing
Imports CCDSoft.MaxIm


Public Class ReportDialog
    ''' <summary>
    ''' Every handler reads or writes this object, so it must be assigned before any button click or
    ''' attached handler runs.
    ''' </summary>
    Public PlugIn As PlugIn
    ''' <summary>
    ''' Attached by EnableEvents. CancelAsync only requests that the worker stop and does not wait
    ''' for it. DialogResult is set to OK however the form is closed.
    ''' </summary>
    Private Sub ReportDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        PlugIn.Worker.CancelAsync()

        My.Settings.WindowLocation = Me.Location
        My.Settings.Save()

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub Dismiss_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dismiss_Button.Click
        Me.Close()
    End Sub
    Private Sub SetSkyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSkyButton.Click
        ' Copies the plugin's latest measured average into its sky level.
        PlugIn.Sky = PlugIn.LastAverage
    End Sub
    Private Sub ReportDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(CopyrightLabel, "Send mail to report problems or get help in using this plugin")
        ToolTip1.SetToolTip(DesiredSNRLabel, "The desired signal to noise ratio for the selected area")
        ToolTip1.SetToolTip(DesiredSNRValue, "The desired signal to noise ratio for the selected area")
        ToolTip1.SetToolTip(FrameCountLabel, "The number of frames required to achieve the desired signal to noise ratio in the selected region")

        ToolTip1.SetToolTip(FrameTimeLabel, "The exposure time that was used to acquire the data, in seconds")
        ToolTip1.SetToolTip(FrameTimeValue, "The exposure time that was used to acquire the data, in seconds")

        ToolTip1.SetToolTip(GainLabel, "The camera's gain in electrons/ADU")
        ToolTip1.SetToolTip(GainValue, "The camera's gain in electrons/ADU")
        ToolTip1.SetToolTip(LogoBox, "Click here to learn more about the CCD Simulator program SimCCD")
        ToolTip1.SetToolTip(ReadoutNoiseLabel, "The camera's RMS readout noise, in electrons")
        ToolTip1.SetToolTip(ReadoutNoiseValue, "The camera's RMS readout noise, in electrons")
        ToolTip1.SetToolTip(SetSkyButton, "Set the sky brightness based based on the current selection rectangle")
        ToolTip1.SetToolTip(SignalLabel, "The signal level in the selected rectangle, in ADUs.  Should be zero in dark sky areas.")
        ToolTip1.SetToolTip(TotalTimeLabel, "The total session time required to achieve the desired signal to noise ratio in the selected region")
        ToolTip1.SetToolTip(WebLabel, "Learn about SimCCD, which is an application that simulates the noise characteristics of a CCD camera")
    End Sub
    Private Sub DesiredSNRValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Text that does not parse, such as an empty box or "12x", makes Parse throw. The
            ' catch writes back the last good value and beeps; that write raises this handler
            ' again with parsable text. Parsing follows the current culture's decimal separator.
            PlugIn.DesiredSNR = Double.Parse(DesiredSNRValue.Text)
            My.Settings.DesiredSNR = PlugIn.DesiredSNR
        Catch ex As Exception
            DesiredSNRValue.Text = PlugIn.DesiredSNR.ToString
            Beep()
        End Try
    End Sub
    Private Sub ReadoutNoiseValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any manual edit turns the choice into a custom camera, so gain and readout noise are
            ' saved together as the custom pair. Bad input is recovered the same way as in the SNR
            ' box.
            PlugIn.ReadoutNoise = Double.Parse(ReadoutNoiseValue.Text)
            CameraComboBox.Text = "Custom camera"
            My.Settings.CustomCameraGain = PlugIn.Gain
            My.Settings.CustomCameraReadoutNoise = PlugIn.ReadoutNoise
            My.Settings.CameraName = "Custom camera"
        Catch ex As Exception
            ReadoutNoiseValue.Text = PlugIn.ReadoutNoise.ToString
            Beep()
        End Try
    End Sub
    Private Sub GainValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Mirrors the readout noise handler: for example, typing 2.3 stores gain 2.3 next to
            ' the current readout noise as the custom camera.
            PlugIn.Gain = Double.Parse(GainValue.Text)
            CameraComboBox.Text = "Custom camera"
            My.Settings.CustomCameraGain = PlugIn.Gain
            My.Settings.CustomCameraReadoutNoise = PlugIn.ReadoutNoise
            My.Settings.CameraName = "Custom camera"
        Catch ex As Exception
            GainValue.Text = PlugIn.Gain.ToString
            Beep()
        End Try
    End Sub
    Private Sub CopyrightLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CopyrightLabel.LinkClicked
        Process.Start("mailto:author@mail.example")
    End Sub
    ''' <summary>
    ''' Until this runs, filling the boxes or the camera list raises none of these handlers, and
    ''' closing skips the worker cancel and the settings save.
    ''' </summary>
    Public Sub EnableEvents()
        AddHandler CameraComboBox.SelectedIndexChanged, AddressOf CameraComboBox_SelectedIndexChanged
        AddHandler DesiredSNRValue.TextChanged, AddressOf DesiredSNRValue_TextChanged
        AddHandler Me.FormClosing, AddressOf ReportDialog_FormClosing
        AddHandler GainValue.TextChanged, AddressOf GainValue_TextChanged
        AddHandler ReadoutNoiseValue.TextChanged, AddressOf ReadoutNoiseValue_TextChanged
    End Sub

    Public Sub MakeCameraList(ByRef CameraList() As Object)
        ' Items are read late-bound when selected, so each one must expose Gain, ReadoutNoise and
        ' Name.
        CameraComboBox.Items.AddRange(CameraList)
    End Sub

    Private Sub WebLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebLabel.LinkClicked
        Process.Start("http://www.ccdsim.example/simccd")
    End Sub

    Private Sub LogoBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoBox.Click
        Process.Start("http://www.ccdsim.example/simccd")
    End Sub

    Private Sub CameraComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SelectedCamera As Object

        SelectedCamera = CameraComboBox.SelectedItem

        ' Detach the edit handlers while a preset fills the boxes, so the new text does not
        ' relabel the choice as "Custom camera".
        RemoveHandler GainValue.TextChanged, AddressOf GainValue_TextChanged
        RemoveHandler ReadoutNoiseValue.TextChanged, AddressOf ReadoutNoiseValue_TextChanged

        ' SelectedItem is typed Object, so Gain, ReadoutNoise and Name are resolved by late
        ' binding at run time.
        GainValue.Text = SelectedCamera.Gain.ToString
        ReadoutNoiseValue.Text = SelectedCamera.ReadoutNoise.ToString

        AddHandler GainValue.TextChanged, AddressOf GainValue_TextChanged
        AddHandler ReadoutNoiseValue.TextChanged, AddressOf ReadoutNoiseValue_TextChanged

        ' The preset's numbers also go into the custom fields, so the last chosen camera's values
        ' persist. The plugin is updated directly here because the detached handlers did not
        ' update it.
        My.Settings.CameraName = SelectedCamera.Name
        My.Settings.CustomCameraGain = SelectedCamera.Gain
        My.Settings.CustomCameraReadoutNoise = SelectedCamera.ReadoutNoise
        PlugIn.Gain = SelectedCamera.Gain
        PlugIn.ReadoutNoise = SelectedCamera.ReadoutNoise
    End Sub
End Class
