<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SMART_S
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "CONST & DIMS & ENUMS etc."
    ''' <summary>
    ''' With RESOLUTION 8, each sample takes one byte, so one second of sound fills 22050 bytes;
    ''' MaxBytes would then hold about 196 seconds (4,324,848 / 22050).
    ''' </summary>
    Private Const ABTASTRATE As Integer = 22050     'Frequenz der Sounds in Hz
    '22050 ist Frequenz der neuen Smart Terminals, die anderen haben 11025.
    'Also 22050 für neue und eventuell alte Anpassungen in die firmware
    'für demnächst alle terminals zu nehmen!!

    Private Const RESOLUTION As Integer = 8 'Pro Sample kann der Wert von 0 bis 255 abgespeichert werden
    ''' <summary>
    ''' Byte holds only 0 to 255, so the sound count cannot go past 255 without changing the type.
    ''' </summary>
    Private Const MAX_SOUNDS As Byte = 48
    'beim Verändern der Konstanten ABTASTRATE und RESOLUTION die Startadresse ändern!!

    Private Const key_enctrypt As String = "TERMINAL_KEY_PLACEHOLDER"   'Key für passwortschutz des Terminals

    Private Const SilentError As Byte = 5
    Private Const NumberOfSounds As Byte = 3
    Private Const BytesPerPage As Integer = 528  '(4*128+16) = 528 Bytes per Page
    Private Const NumberPerRow As Integer = BytesPerPage
    ''' <summary>
    ''' Half of NumberPerRow.
    ''' </summary>
    Private Const NumberPerTextRow As Integer = 264 '264 Number Per TEXT Row
    ''' <summary>
    ''' 4096 * 528 = 2,162,688 bytes on this chip, half of the AT45DB321 below.
    ''' </summary>
    Private Const NumberPagesAT45DB161 As Integer = 4096
    Private Const NumberPagesAT45DB321 As Integer = 8192
    ''' <summary>
    ''' Capacity is sized for the larger chip; MaxBytes stays one page below it.
    ''' </summary>
    Private Const PagesPerChipOfUse As Integer = NumberPagesAT45DB321
    ''' <summary>
    ''' 528 * 8191 = 4,324,848 bytes, one page less than PagesPerChipOfUse pages (4,325,376 bytes).
    ''' </summary>
    Private Const MaxBytes As Integer = (BytesPerPage * 8191)

    Private zeile() As String
    Private myPathFunction As String

    Public FileHeader As Header

    'Strukturen
    Private Const _Byte As Integer = 1
    ''' <summary>
    ''' Field widths in bytes: word 2, dword 4, qword 8.
    ''' </summary>
    Private Const _word As Integer = 2
    Private Const _dword As Integer = 4
    Private Const _qword As Integer = 8

    ''' <summary>
    ''' These are selector codes 1 to 7, not the divisors themselves: TC_DIV64 is 5 and TC_DIV1024
    ''' is 7, so never calculate with the value as if it were the factor.
    ''' </summary>
    Private Const TC_DIV1 As Integer = 1
    Private Const TC_DIV2 As Integer = 2
    Private Const TC_DIV4 As Integer = 3
    Private Const TC_DIV8 As Integer = 4
    Private Const TC_DIV64 As Integer = 5
    Private Const TC_DIV256 As Integer = 6
    Private Const TC_DIV1024 As Integer = 7

#End Region
End Class
