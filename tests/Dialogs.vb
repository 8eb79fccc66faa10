Imports System.Reflection

''' <summary>
''' While it lives, closes every modal window that a job opens (message boxes and file dialogs), as
''' a user pressing Cancel would, or OK in a file dialog when bAccept is set, and keeps the message
''' boxes' texts.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public bAccept As Boolean
    Private ReadOnly oTimer As New Timer With {.Interval = 50}

    Public Sub New()
        AddHandler oTimer.Tick, AddressOf CloseModalWindows
        oTimer.Start()
    End Sub

    Private Sub CloseModalWindows(sender As Object, e As EventArgs)
        For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not oForm.Modal OrElse Listing(oForm) Then Continue For
            Dim oText As FieldInfo = oForm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If oText IsNot Nothing Then Messages.Add(CStr(oText.GetValue(oForm)))
            If bAccept And oText Is Nothing Then oForm.AcceptButton.PerformClick() Else oForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Whether Mono's file dialog still lists its folder on a worker thread, which throws, and so
    ''' ends the test run, when the dialog is closed before it is done.
    ''' </summary>
    Private Shared Function Listing(oForm As Form) As Boolean
        Const iFlags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        For Each oControl As Control In oForm.Controls
            Dim oVfs As Object = oControl.GetType().GetField("vfs", iFlags)?.GetValue(oControl)
            If oVfs Is Nothing Then Continue For
            Dim oWorker = TryCast(oVfs.GetType().GetField("worker", iFlags).GetValue(oVfs), Threading.Thread)
            If oWorker IsNot Nothing AndAlso oWorker.IsAlive Then Return True
        Next
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        oTimer.Dispose()
    End Sub
End Class

Friend Module Drive
    ''' <summary>A new program form, shown as the program's start shows it.</summary>
    Public Function Shown(Of TForm As {Form, New})() As TForm
        Dim oForm As New TForm
        oForm.Show()
        Return oForm
    End Function

    ''' <summary>Calls a form's own (often private) method by name, as its event wiring would.</summary>
    Public Function CallPrivate(oTarget As Object, sName As String, ParamArray oArgs() As Object) As Object
        Return oTarget.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(oTarget, oArgs)
    End Function

    ''' <summary>Runs a job with the dialogs closer on and returns the messages it showed.</summary>
    Public Function Messages(oJob As Action, Optional bAccept As Boolean = False) As List(Of String)
        Using oDialogs As New Dialogs With {.bAccept = bAccept}
            oJob()
            Return oDialogs.Messages
        End Using
    End Function

    ''' <summary>Loads a written FloXML file for XPath queries.</summary>
    Public Function LoadXml(sPath As String) As Xml.XmlDocument
        Dim oDoc As New Xml.XmlDocument
        oDoc.Load(sPath)
        Return oDoc
    End Function

    Public Function TempFile(sName As String, ParamArray sLines() As String) As String
        Dim sPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & "_" & sName)
        If sLines.Length > 0 Then IO.File.WriteAllLines(sPath, sLines)
        Return sPath
    End Function
End Module
