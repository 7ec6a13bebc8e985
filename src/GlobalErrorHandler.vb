''' <summary>
''' After InitGlobalErrorHandler runs, exceptions raised to Application.ThreadException or
''' AppDomain.UnhandledException show only their message in an error box titled PMS-IE.
''' </summary>
Module GlobalErrorHandler
    Public Sub InitGlobalErrorHandler()
        AddHandler Application.ThreadException, Sub(s, e) MessageBox.Show(e.Exception.Message, "PMS-IE", MessageBoxButtons.OK, MessageBoxIcon.Error)
        AddHandler AppDomain.CurrentDomain.UnhandledException, Sub(s, e) MessageBox.Show(CType(e.ExceptionObject, Exception).Message, "PMS-IE", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Module
