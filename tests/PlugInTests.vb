Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts the plug-in as the host does, on a 20 x 10 image that it writes: the left half
''' at 2 ADU, the right half at 100 ADU, exposed 30 s.
''' </summary>
Public Class PlugInTests
    Implements IDisposable

    ''' <summary>
    ''' Columns 0 to 9 hold the 2 ADU pixels and columns 10 to 19 the 100 ADU pixels, because the
    ''' constructor writes a pixel at 2 ADU exactly when Pixel Mod 20 &lt; 10.
    ''' </summary>
    Private ReadOnly LeftHalf As New Rectangle(0, 0, 10, 10)
    Private ReadOnly RightHalf As New Rectangle(10, 0, 10, 10)
    Private ReadOnly App As New CCDSoft.MaxIm.Application
    ''' <summary>
    ''' Plug is not ReadOnly because the closing test replaces it with a fresh PlugIn to start the
    ''' plug-in a second time.
    ''' </summary>
    Private Plug As New PlugIn
    Private Dialog As ReportDialog

    Public Sub New()
        ' Reset clears the saved values, so each test starts from the defaults unless it sets
        ' My.Settings itself before Start; tests run one at a time because settings, PATH and the
        ' synchronization context are shared.
        My.Settings.Reset()
        Dim Path As String = IO.Path.GetTempFileName()
        ' BITPIX -32 makes Document read 4-byte floats, NAXIS1 and NAXIS2 give 20 x 10 = 200
        ' pixels, and EXPTIME becomes the frame time; without BZERO and BSCALE, Document uses 0
        ' and 1.
        Dim Cards() As String = {"SIMPLE  = T", "BITPIX  = -32", "NAXIS   = 2", "NAXIS1  = 20", "NAXIS2  = 10", "EXPTIME = 30", "END"}
        Using Writer As New IO.BinaryWriter(IO.File.Create(Path))
            ' Seven 80-character cards fill 560 bytes, and padding to 2880 puts the data where
            ' Document's rounding moves the stream: ((560 + 2879) \ 2880) * 2880 = 2880.
            Writer.Write(Text.Encoding.ASCII.GetBytes(String.Concat(Cards.Select(Function(Card) Card.PadRight(80))).PadRight(2880)))
            For Pixel As Integer = 0 To 199
                ' The reversal undoes Document's own reversal, so the float round-trips whatever
                ' the machine's byte order.
                Writer.Write(BitConverter.GetBytes(If(Pixel Mod 20 < 10, 2.0F, 100.0F)).Reverse().ToArray())
            Next
        End Using
        App.CurrentDocument = New CCDSoft.MaxIm.Document(Path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that dismissed the dialog has already disposed it, so only a dialog that is still
        ' open is closed here.
        If Dialog IsNot Nothing AndAlso Not Dialog.IsDisposed Then Dialog.Close()
    End Sub

    ''' <summary>
    ''' Calls the entry as the host does; this thread then pumps the dialog's messages.
    ''' </summary>
    Private Sub Start()
        ' The BackgroundWorker captures the current context at RunWorkerAsync, so ProgressChanged
        ' is posted to this thread and sets the labels only while WaitFor pumps messages.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Plug.Run(App)
        Dialog = Plug.Dialog
    End Sub

    Private Sub WaitFor(ByVal Done As Func(Of Boolean))
        ' The deadline turns a report that never matches into a failed assert that shows the
        ' current report, not a hang.
        Dim Deadline As Date = Now.AddSeconds(10)
        Do Until Done()
            Assert.True(Now < Deadline, "Still waiting; the report shows " & Report())
            ' DoEvents runs the posted progress callbacks; the 20 ms sleep keeps the loop from
            ' spinning while the worker polls only every 500 ms.
            System.Windows.Forms.Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    Private Function Report() As String
        ' FrameTimeValue stays empty until a selection is measured, which gives the double space
        ' in the no-selection report.
        Return String.Join(" | ", Dialog.SignalLabel.Text, Dialog.FrameTimeValue.Text, Dialog.FrameCountLabel.Text, Dialog.TotalTimeLabel.Text)
    End Function

    ''' <summary>
    ''' Selects Area on the image and waits until the report starts with Expected.
    ''' </summary>
    Private Sub Measure(ByVal Area As Rectangle, ByVal Expected As String)
        ' The worker reads the selection from the document on its next pass, as it does after a
        ' drag in the host.
        App.CurrentDocument.Selection = Area
        ' StartsWith lets a test check only the start of the report, such as "Signal = 2.0".
        WaitFor(Function() Report().StartsWith(Expected))
    End Sub

    Private Sub TypeCamera(ByVal Gain As String, ByVal ReadoutNoise As String, ByVal DesiredSNR As String)
        Dialog.GainValue.Text = Gain
        Dialog.ReadoutNoiseValue.Text = ReadoutNoise
        Dialog.DesiredSNRValue.Text = DesiredSNR
    End Sub

    Private Sub PickCamera(ByVal Name As String)
        Dialog.CameraComboBox.SelectedIndex = Dialog.CameraComboBox.FindStringExact(Name)
    End Sub

    ''' <summary>
    ''' Clicks a link or the logo as the user does, through the control's own event.
    ''' </summary>
    Private Sub Click(ByVal Target As Control)
        Dim Link As LinkLabel = TryCast(Target, LinkLabel)
        If Link Is Nothing Then
            ' OnClick and OnLinkClicked are protected, so reflection raises the same events that a
            ' real click raises; the link event is given the label's first link.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
        Else
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Link, {New LinkLabelLinkClickedEventArgs(Link.Links(0))})
        End If
    End Sub

    ''' <summary>
    ''' Mono starts the target of Process.Start as a program: this one, at Folder/Name, writes a line
    ''' to the returned log each time it starts.
    ''' </summary>
    Private Function Recorder(ByVal Folder As String, ByVal Name As String) As String
        ' The full path goes into the script, so the log is found whatever folder the program
        ' starts in.
        Dim Log As String = IO.Path.GetFullPath(IO.Path.Combine(Folder, "started.log"))
        IO.Directory.CreateDirectory(Folder)
        ' The old log is deleted, so the wait sees only starts from this test.
        IO.File.Delete(Log)
        IO.File.WriteAllText(IO.Path.Combine(Folder, Name), "#!/bin/sh" & vbLf & "echo ""$*"" >> '" & Log & "'" & vbLf)
        ' WaitForExit ensures the script is executable before the plug-in can start it.
        Process.Start("chmod", "+x '" & IO.Path.Combine(Folder, Name) & "'").WaitForExit()
        Return Log
    End Function

    <Fact>
    Public Sub OpensWithTheSavedValues()
        My.Settings.CameraName = "Low noise CCD"
        My.Settings.CustomCameraGain = 0.6
        My.Settings.CustomCameraReadoutNoise = 7.5
        My.Settings.DesiredSNR = 25
        Start()
        Assert.True(Dialog.Visible And Not Dialog.Modal)
        Assert.Equal("Exposure Planner Report", Dialog.Text)
        ' The presets are declared as Typical, Low noise, Cooled CMOS, so this order shows that
        ' the list is sorted by name.
        Assert.Equal({"Cooled CMOS", "Low noise CCD", "Typical CCD"}, Dialog.CameraComboBox.Items.Cast(Of Object).Select(Function(Item) Item.ToString))
        Assert.Equal({"Low noise CCD", "0.6", "7.5", "25"}, {Dialog.CameraComboBox.Text, Dialog.GainValue.Text, Dialog.ReadoutNoiseValue.Text, Dialog.DesiredSNRValue.Text})
        Assert.Equal({0.6, 7.5, 25}, {Plug.Gain, Plug.ReadoutNoise, Plug.DesiredSNR})
        Assert.Equal(New Size(64, 64), Dialog.LogoBox.Image.Size)
        Assert.StartsWith("Select an area", Dialog.InstructionsLabel.Text)
        Assert.Equal("The camera's gain in electrons/ADU", Dialog.ToolTip1.GetToolTip(Dialog.GainValue))
    End Sub

    <Fact>
    Public Sub ReportsTheCountForEachNewSelection()
        Start()
        ' With gain 1 and no readout noise, the right half gives S = 100 and a frame SNR of 100 /
        ' Sqrt(100) = 10, so a single frame reaches 10.
        TypeCamera("1", "0", "10")
        ' Sqrt(50) times 2 / Sqrt(2) reaches 10 only within rounding: the count is 50, not 51.
        Measure(LeftHalf, "Signal = 2.0 | 30 | Frame count = 50 | Total time = 1500 s")
        Measure(RightHalf, "Signal = 100.0 | 30 | Frame count = 1 | Total time = 30 s")
    End Sub

    <Fact>
    Public Sub NoSelectionSaysSoAndThrowsNothing()
        Start()
        Measure(Rectangle.Empty, "Signal = no selection |  | Frame count = select an area | Total time = select an area")
        ' The worker is still busy, so the empty selection did not end its loop.
        Assert.True(Plug.Worker.IsBusy)
    End Sub

    <Fact>
    Public Sub SetSkyMeasuresAgainstTheLastAverage()
        Start()
        TypeCamera("1", "0", "10")
        Measure(LeftHalf, "Signal = 2.0")
        ' The next left-half signal reads 0, so the click made the sky the last average, 2 ADU,
        ' and S = 0 takes the no-signal branch.
        Dialog.SetSkyButton.PerformClick()
        Measure(LeftHalf, "Signal = 0.0 | 30 | Frame count = none, no signal above the sky | Total time = none, no signal above the sky")
        ' The sky's 2 ADU add their noise: one frame reaches 98 / Sqrt(98 + 2) = 9.8.
        Measure(RightHalf, "Signal = 98.0 | 30 | Frame count = 2 | Total time = 60 s")
    End Sub

    <Fact>
    Public Sub PickingACameraUsesAndSavesIt()
        Start()
        ' Picking a preset fills both boxes and saves the name and values.
        PickCamera("Cooled CMOS")
        Assert.Equal({"0.25", "1.6"}, {Dialog.GainValue.Text, Dialog.ReadoutNoiseValue.Text})
        Assert.Equal({"Cooled CMOS", "0.25", "1.6"}, {My.Settings.CameraName, My.Settings.CustomCameraGain.ToString, My.Settings.CustomCameraReadoutNoise.ToString})
        ' One frame reaches 25 / Sqrt(25 + 1.6 ^ 2) = 4.76, so SNR 10 takes 5.
        Measure(RightHalf, "Signal = 100.0 | 30 | Frame count = 5 | Total time = 150 s")
    End Sub

    <Fact>
    Public Sub HandEditsMakeACustomCameraAndBadTextIsRestored()
        Start()
        PickCamera("Cooled CMOS")
        ' Once a value differs from the preset, the name becomes "Custom camera".
        Dialog.GainValue.Text = "2"
        Dialog.ReadoutNoiseValue.Text = "3"
        Assert.Equal({2.0, 3.0}, {Plug.Gain, Plug.ReadoutNoise})
        Assert.Equal({"Custom camera", "Custom camera", "2", "3"}, {Dialog.CameraComboBox.Text, My.Settings.CameraName, My.Settings.CustomCameraGain.ToString, My.Settings.CustomCameraReadoutNoise.ToString})
        ' Empty and non-numeric text are both rejected: each box reverts to its last good value,
        ' and the fields keep 2 and 3.
        Dialog.GainValue.Text = ""
        Dialog.ReadoutNoiseValue.Text = "x"
        Assert.Equal({"2", "3"}, {Dialog.GainValue.Text, Dialog.ReadoutNoiseValue.Text})
        Assert.Equal({2.0, 3.0}, {Plug.Gain, Plug.ReadoutNoise})
    End Sub

    <Fact>
    Public Sub DesiredSNRIsUsedAndSavedAndBadTextIsRestored()
        Start()
        ' A desired SNR of 20 against a frame SNR of 10 gives (20 / 10) ^ 2 = 4 frames, that is
        ' 120 s.
        TypeCamera("1", "0", "20")
        Assert.Equal(20.0, My.Settings.DesiredSNR)
        Measure(RightHalf, "Signal = 100.0 | 30 | Frame count = 4 | Total time = 120 s")
        Dialog.DesiredSNRValue.Text = ""
        Assert.Equal("20", Dialog.DesiredSNRValue.Text)
        Assert.Equal(20.0, Plug.DesiredSNR)
    End Sub

    <Fact>
    Public Sub ClosingStopsTheWorkerAndTheNextStartOpensThere()
        Start()
        ' Reload re-reads the stored settings, so the second start opens where the closed dialog
        ' saved its location.
        Dialog.Location = New Point(321, 123)
        Dialog.Dismiss_Button.PerformClick()
        ' The worker sees the cancellation at its next check, within about 500 ms.
        WaitFor(Function() Not Plug.Worker.IsBusy)
        Assert.True(Dialog.IsDisposed)
        My.Settings.Reload()
        Plug = New PlugIn
        Start()
        Assert.Equal(New Point(321, 123), Dialog.Location)
    End Sub

    <Fact>
    Public Sub WebLinkAndLogoOpenTheSimCCDPage()
        ' The page's address, as a path under the working folder, is the program that starts.
        Dim Log As String = Recorder("http:/www.ccdsim.example", "simccd")
        Start()
        ' The web link and the logo each start the same page, so the log reaches two lines.
        Click(Dialog.WebLabel)
        Click(Dialog.LogoBox)
        WaitFor(Function() IO.File.Exists(Log) AndAlso IO.File.ReadAllLines(Log).Length = 2)
    End Sub

    <Fact>
    Public Sub MailAddressStartsAMailToTheAuthor()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "mail-program")
        Dim Log As String = Recorder(Folder, "mailto:author@mail.example")
        ' Putting Folder first on PATH lets the mail target, a bare name with no folder, run as
        ' the recorder script.
        Environment.SetEnvironmentVariable("PATH", Folder & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Start()
        Click(Dialog.CopyrightLabel)
        WaitFor(Function() IO.File.Exists(Log))
    End Sub
End Class
