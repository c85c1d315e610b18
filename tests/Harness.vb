Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Serves the stand-in to the tests and points the program's settings at it; runs the tests of
''' forms on one thread, which the forms take as their UI thread, and answers the message boxes
''' that the program shows there.
''' </summary>
Public Module Harness
    Public Const Site As String = "http://127.0.0.1:8198/"
    ''' <summary>A second stand-in, whose version page says 9.9 and whose API names bad files.</summary>
    Public Const OtherSite As String = "http://127.0.0.1:8197/"

    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Watches As New List(Of Windows.Forms.Timer)

    Public Class Reply
        ''' <summary>The text of the answered box; Nothing while none was shown.</summary>
        Public Text As String
    End Class

    Sub New()
        StandIn.Serve(8198, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))
        Dim other = Path.Combine(Path.GetTempPath(), "firmtool-other")
        Directory.CreateDirectory(Path.Combine(other, "Update"))
        File.WriteAllText(Path.Combine(other, "Update", "version.html"), "9.9")
        Directory.CreateDirectory(Path.Combine(other, "iPhone9,2", "14E304"))
        File.WriteAllText(Path.Combine(other, "iPhone9,2", "14E304", "filename"), "")
        Directory.CreateDirectory(Path.Combine(other, "iPhone9,2", "14F89"))
        File.WriteAllText(Path.Combine(other, "iPhone9,2", "14F89", "filename"), "../evil.ipsw")
        ' Under "gone/" the API names a file but has nothing to send: the download gets a 404.
        Directory.CreateDirectory(Path.Combine(other, "gone", "iPod7,1", "14F89"))
        File.WriteAllText(Path.Combine(other, "gone", "iPod7,1", "14F89", "filename"), "iPod7,1_10.3.2_14F89_Restore.ipsw")
        StandIn.Serve(8197, other)
        For Each setting In {"Check_Url", "Api_Url", "Models_Url", "Help_Url"}
            App.MySettings.Default(setting) = Site
        Next
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Dim ui As New Thread(Sub()
                                 For Each test In Work.GetConsumingEnumerable()
                                     test()
                                 Next
                             End Sub)
        ui.IsBackground = True
        ui.Start()
    End Sub

    Sub Pointing(setting As String, url As String, test As Action)
        App.MySettings.Default(setting) = url
        Try
            test()
        Finally
            App.MySettings.Default(setting) = Site
        End Try
    End Sub

    ''' <summary>
    ''' Runs the test on the one thread that the tests' forms live on: Mono's WinForms posts the
    ''' download's progress to the thread that made the first form.
    ''' </summary>
    Sub Run(test As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim finished As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         test()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         Watches.ForEach(Sub(watch) watch.Dispose())
                         Watches.Clear()
                         App.MyProject.Forms.Model = Nothing
                         App.MyProject.Forms.Form1 = Nothing
                         finished.Set()
                     End Try
                 End Sub)
        If Not finished.Wait(60000) Then Throw New TimeoutException("the forms' thread is still busy, a message box unanswered?")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Function Loaded() As FirmTool_2._0.Form1
        App.MyProject.Forms.Form1.Show()
        Return App.MyProject.Forms.Form1
    End Function

    ''' <summary>
    ''' Answers the next message box that this thread shows, or the next boxes up to the number
    ''' given, with the given result, from a timer that the box's own modal loop runs. The reply
    ''' holds the text of the last box answered.
    ''' </summary>
    Function Answer(given As DialogResult, Optional boxes As Integer = 1) As Reply
        Dim reply As New Reply()
        Dim watch As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler watch.Tick, Sub()
                                   For Each box As Form In Application.OpenForms
                                       If box.GetType().Name = "MessageBoxForm" AndAlso box.DialogResult = DialogResult.None Then
                                           boxes -= 1
                                           If boxes = 0 Then watch.Stop()
                                           reply.Text = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                           box.DialogResult = given
                                           Exit For
                                       End If
                                   Next
                               End Sub
        watch.Start()
        Watches.Add(watch)
        Return reply
    End Function

End Module
