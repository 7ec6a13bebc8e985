' Stand-in for the COM object WScript.Shell (CreateObject("WScript.Shell")): SendKeys, handed on to WinForms SendKeys.
Namespace Global.IWshRuntimeLibrary
    <System.Runtime.InteropServices.ProgId("WScript.Shell")>
    Public Class WshShell
        Public Sub SendKeys(ByVal Keys As String, Optional ByVal Wait As Object = Nothing)
            If Wait IsNot Nothing AndAlso CBool(Wait) Then
                System.Windows.Forms.SendKeys.SendWait(Keys)
            Else
                System.Windows.Forms.SendKeys.Send(Keys)
            End If
        End Sub
    End Class
End Namespace
