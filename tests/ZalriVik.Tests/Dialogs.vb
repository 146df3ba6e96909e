Imports System.Threading

''' <summary>
''' Answers the modal message box (MsgBox) that the program shows next, as a user would click it.
''' </summary>
Public Module Dialogs

    ''' <summary>Runs action; the first message box it opens is closed with answer.</summary>
    Public Function Answering(Of TResult)(answer As DialogResult, action As Func(Of TResult)) As TResult
        Dim clicker As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler clicker.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                                       f.DialogResult = answer
                                       clicker.Stop()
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
End Module
