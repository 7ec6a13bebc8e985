' Declares the form's per-instance state (two integer counters, a copy flag, an OleDb connection,
' an importer object and setting-read flags), and builds and disposes the designer components.
Imports System.Data.OleDb

Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim TNo As Integer = 0
    Dim TRno As Integer = 0
    Dim copyFlag As Boolean = False
    Dim conUr As New OleDbConnection
    Dim obj As New clsImportPurJasper
    Private mInvalidPositionMessage As String = ""
    Private mIsReadingSetting As Boolean = False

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
            ' Placed in Finally so the base form is still disposed if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
