' Stand-in for the ConsoleControl library (not served here): only the members MarketInvestorPro calls.
Namespace ConsoleControl

    ''' <summary>A control that runs a process and shows what it prints, line by line, in InternalRichTextBox.</summary>
    Public Class ConsoleControl
        Inherits UserControl

        Public ReadOnly Property InternalRichTextBox As New RichTextBox With {.Dock = DockStyle.Fill}
        Public ReadOnly Property ProcessInterface As ConsoleControlAPI.ProcessInterface

        ' Settings the designer writes; this stand-in takes no keyboard input and writes no diagnostics.
        Public Property IsInputEnabled As Boolean
        Public Property SendKeyboardCommandsToProcess As Boolean
        Public Property ShowDiagnostics As Boolean

        Public Sub New()
            Controls.Add(InternalRichTextBox)
            ProcessInterface = New ConsoleControlAPI.ProcessInterface(Me)
        End Sub

        ''' <summary>Starts the process; its standard output and error are appended as they arrive.</summary>
        Public Sub StartProcess(fileName As String, arguments As String)
            ProcessInterface.StartProcess(fileName, arguments)
        End Sub

        Public Sub StopProcess()
            ProcessInterface.StopProcess()
        End Sub

        Friend Sub WriteLine(line As String)
            InternalRichTextBox.AppendText(If(InternalRichTextBox.TextLength = 0, "", vbLf) & line)
        End Sub
    End Class

End Namespace

Namespace ConsoleControlAPI

    ''' <summary>Runs the process and reads its output with background workers.</summary>
    Public Class ProcessInterface
        Private ReadOnly console As Global.ConsoleControl.ConsoleControl
        Private runningProcess As System.Diagnostics.Process
        Private outReader, errReader As ComponentModel.BackgroundWorker

        Friend Sub New(console As Global.ConsoleControl.ConsoleControl)
            Me.console = console
            createNewbgw()
        End Sub

        ''' <summary>The process last started.</summary>
        Public ReadOnly Property Process As System.Diagnostics.Process
            Get
                Return runningProcess
            End Get
        End Property

        Friend Sub StartProcess(fileName As String, arguments As String)
            runningProcess = New System.Diagnostics.Process With {
                .StartInfo = New System.Diagnostics.ProcessStartInfo(fileName, arguments) With {
                    .UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardInput = True,
                    .RedirectStandardOutput = True, .RedirectStandardError = True}}
            runningProcess.Start()
            ' No input is ever sent, so the process sees the end of its input at once.
            runningProcess.StandardInput.Close()
            outReader.RunWorkerAsync(runningProcess.StandardOutput)
            errReader.RunWorkerAsync(runningProcess.StandardError)
        End Sub

        Public Sub StopProcess()
            If runningProcess IsNot Nothing AndAlso Not runningProcess.HasExited Then runningProcess.Kill()
        End Sub

        ''' <summary>Makes new output readers for the next StartProcess; lines the old ones still deliver are dropped.</summary>
        Public Sub createNewbgw()
            outReader = NewReader()
            errReader = NewReader()
        End Sub

        Private Function NewReader() As ComponentModel.BackgroundWorker
            Dim reader As New ComponentModel.BackgroundWorker()
            AddHandler reader.DoWork,
                Sub(sender, e)
                    Dim stream = DirectCast(e.Argument, IO.StreamReader)
                    Dim line = stream.ReadLine()
                    Do While line IsNot Nothing
                        Dim text = line
                        console.BeginInvoke(Sub() If reader Is outReader OrElse reader Is errReader Then console.WriteLine(text))
                        line = stream.ReadLine()
                    Loop
                End Sub
            Return reader
        End Function
    End Class

End Namespace
