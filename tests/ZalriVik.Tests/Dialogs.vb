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

    ''' <summary>Lets the program's timers and events run until condition holds; False after the time.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 10) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < until
        Return False
    End Function
End Module

''' <summary>
''' After each test every form the test left behind is disposed, so its timers and ports stop as if
''' the program had ended; the next test starts with new forms.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly Or AttributeTargets.Class Or AttributeTargets.Method)>
Public NotInheritable Class DisposeFormsAfterTestAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Public Overrides Sub After(methodUnderTest As System.Reflection.MethodInfo)
        Dim forms = ZalriVik.My.MyProject.Forms
        For Each p In forms.GetType().GetProperties()
            If GetType(Form).IsAssignableFrom(p.PropertyType) AndAlso p.CanWrite Then p.SetValue(forms, Nothing)
        Next
    End Sub
End Class
