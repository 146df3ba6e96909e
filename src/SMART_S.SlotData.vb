' Declares the form's shared state fields, sized arrays and flags, together with a constructor
' that builds the designer controls and a Dispose override.
Imports AForge
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Drawing.Imaging
Imports ZXing
Imports ZXing.Common
Imports System.ComponentModel

Partial Public Class SMART_S
    Inherits System.Windows.Forms.Form

#Region "LAB Button Actions"
    Dim Rows As Byte = 1
    Dim BytesForPage As String = ""
    Dim Row_Run As Byte = 0

    Dim start As Boolean = False

    Dim Jumper As Integer = 0
    Dim ROW_CNT As Integer = 0
    Dim EOF_cnt As Byte = 0

    Dim ControlByte As Boolean = False
    Dim steadyLine As UInt32 = 1

    'for PSoC4 space
    Dim MemorySpace As Integer = 0
    ''' <summary>
    ''' A bound of 48 gives 49 elements, indexed 0 through 48, and the same holds for every array
    ''' declared here.
    ''' </summary>
    Dim MyLenghtsFiles(48) As Integer
    Dim MyLenghtsResolution(48) As Integer

    'path folder

    Public FileFormatSubChunk(48) As FormatSubChunk
    Public FileDataSubChunk(48) As DataSubChunk


#End Region

    ''' <summary>
    ''' InitializeComponent builds the designer controls, so it runs first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base form is still disposed even if disposing the
            ' component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
