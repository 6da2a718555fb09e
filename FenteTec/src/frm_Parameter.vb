Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms
Partial Public Class frm_Parameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-visual components. Dispose below frees only this container directly; the
    ''' form's controls are freed through its own control tree by the base class.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control field here is declared WithEvents. A handler written with a Handles clause
    ''' therefore follows the field: assigning a new object unhooks the old one and hooks the new
    ''' one. Friend lets other code in the same assembly reach these fields.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' A MenuItem only appears once it is added to a ContextMenu such as cntxtLogo and that menu is
    ''' shown, for instance through a control's ContextMenu property.
    ''' </summary>
    Friend WithEvents mnuInsertLogo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemoveLogo As System.Windows.Forms.MenuItem
    Friend WithEvents cntxtLogo As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' OpenFileDialog.ShowDialog returns DialogResult.OK only when a file was picked. FileName is
    ''' only meaningful after that result.
    ''' </summary>
    Friend WithEvents openLogo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim is Private. VB runs these initializers inside the constructor, after the
    ''' base Form constructor and before InitializeComponent. So clsProcObj and clsFuncObj already
    ''' exist when control setup runs, and each form instance gets its own pair.
    ''' </summary>
    Dim clsProcObj As New clsProcedures
    Dim clsFuncObj As New clsFunctions

    ''' <summary>
    ''' Controls are created and laid out inside InitializeComponent. Code added here that touches
    ''' any control must come after that call, or the field is still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True on an explicit Dispose call, which includes Close on a form shown
        ' modelessly. On the finalizer path it is False, and managed objects are left alone
        ' because they may already have been finalized.
        If disposing Then
            ' components stays Nothing until something assigns it, and this check keeps Dispose
            ' from raising NullReferenceException in that case.
            If Not (components Is Nothing) Then
                ' Disposing the container disposes every component that was added to it.
                components.Dispose()
            End If
        End If
        ' Called on both paths so the base Form still releases its window handle and child
        ' controls. Leaving this call out would leave those resources unreleased.
        MyBase.Dispose(disposing)
    End Sub

End Class
