' Closes the import-setting form from its close button, first clearing the shared copyFlag, and
' gives a group of labels click handlers that do nothing.
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports PMS_IE.FrmPurImportSetting
Imports PMS_IE.PurExcelImp

Partial Public Class FrmPurImportSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets these controls' events be bound with Handles clauses elsewhere in the
    ''' partial class.
    ''' </summary>
    Public WithEvents txtsno As System.Windows.Forms.TextBox
    Public WithEvents chkEditMode As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Empty handlers, so clicking any of the listed labels has no effect.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click, Label10.Click, Label9.Click, Label8.Click, Label7.Click, Label6.Click, Label39.Click, Label41.Click
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click, Label5.Click, Label42.Click
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click, Label4.Click
    End Sub

    Private Sub btnclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnclose.Click
        ' Any error here is skipped, so Close is still attempted.
        On Error Resume Next
        ' Cleared before Close, so copyFlag is already False when the form's closing events run.
        copyFlag = False
        Me.Close()
    End Sub
End Class
