Imports System.Threading

''' <summary>
''' Drives the program as a user would: answers its message boxes, lets its timers run.
''' </summary>
Public Module Dialogs

    ''' <summary>Runs action; each message box it opens is closed with answer.</summary>
    Public Function Answering(Of TResult)(answer As DialogResult, action As Func(Of TResult)) As TResult
        Dim clicker As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler clicker.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                                       f.DialogResult = answer
                                       Exit For
                                   End If
                               Next
                           End Sub
        clicker.Start()
        Try
            Return action()
        Finally
            clicker.Stop()
        End Try
    End Function

    ''' <summary>Thrown by WaitFor's clock to leave a DoEvents that does not return by itself.</summary>
    Private NotInheritable Class WaitOver
        Inherits Exception
    End Class

    ''' <summary>
    ''' Lets the program's timers and events run until condition holds; False after the time.
    ''' Mono's DoEvents runs the timers inside and returns only when no message waits; while MDUpdater
    ''' is open its ping cycle posts the next answer before that, so a clock of its own ends it, but
    ''' never inside the program's own code (its message boxes and DoEvents).
    ''' </summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Dim program = GetType(ZalriVik.Form1).Assembly
        Using clock As New System.Windows.Forms.Timer With {.Interval = 20}
            AddHandler clock.Tick, Sub()
                                       If (DateTime.Now >= until OrElse condition()) AndAlso
                                          Not New StackTrace().GetFrames().Any(Function(f) f.GetMethod()?.DeclaringType?.Assembly Is program) Then Throw New WaitOver()
                                   End Sub
            clock.Start()
            Do
                Try
                    Application.DoEvents()
                Catch ex As WaitOver
                    Return condition()
                End Try
                If condition() Then Return True
                Thread.Sleep(10)
            Loop While DateTime.Now < until
        End Using
        Return False
    End Function
End Module

''' <summary>
''' Every test starts with the address settings the program reads pointing at this machine
''' (127.0.0.1) and firmware from no server, whatever a test before it set; after each test every
''' form it left behind is disposed, so its timers, ports and ping cycle stop as if the program had
''' ended, and the next test starts with new forms.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class Or AttributeTargets.Method)>
Public NotInheritable Class OnThisMachineWithNewFormsAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Shared Sub New()
        PointAtThisMachine()
    End Sub

    Private Shared Sub PointAtThisMachine()
        Dim s = ZalriVik.My.Settings
        For Each p As System.Configuration.SettingsProperty In s.Properties
            If p.Name.StartsWith("IP_") Then s(p.Name) = "127.0.0.1"
        Next
        s.FirmwareDownload = "file:///tmp/zalrivik-no-firmware/"
    End Sub

    Public Overrides Sub After(methodUnderTest As System.Reflection.MethodInfo)
        Dim forms = ZalriVik.My.MyProject.Forms
        For Each p In forms.GetType().GetProperties()
            If GetType(Form).IsAssignableFrom(p.PropertyType) AndAlso p.CanWrite Then p.SetValue(forms, Nothing)
        Next
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        PointAtThisMachine()
    End Sub
End Class
