Option Compare Text

Imports Microsoft.Win32
Imports System.Data.SqlClient

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created with each instance of the form and kept for its lifetime, so every member of the
    ''' form works through the same object.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    ''' <summary>
    ''' Public, so other forms can read or set it; it starts as an empty string rather than Nothing,
    ''' so string methods on it work before any assignment, and comparisons against it are
    ''' case-insensitive under Option Compare Text.
    ''' </summary>
    Public strFullString As String = ""

    ''' <summary>
    ''' InitializeComponent must run before anything uses these fields, because every control field
    ''' stays Nothing until it creates and assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' True only for an explicit Dispose call; from a finalizer, managed objects may already be
        ' collected, so they are released only on this path.
        If disposing Then
            ' Skips the disposal step when the container was never created, which would otherwise
            ' throw a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base Form still releases its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
