' Stand-in for the COM class Scripting.FileSystemObject (Windows Script Runtime), which cannot be
' had here. CreateObject("Scripting.FileSystemObject") makes this class; it holds only the members
' that the programs call and writes real files through System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        ''' <summary>Creates the file, or replaces it when Overwrite is True.</summary>
        Public Function CreateTextFile(FileName As String, Optional Overwrite As Boolean = True) As TextStream
            Return New TextStream(New StreamWriter(New FileStream(FileName, If(Overwrite, FileMode.Create, FileMode.CreateNew))))
        End Function
    End Class

    Public Class TextStream
        Private ReadOnly oWriter As StreamWriter

        Friend Sub New(oWriterIn As StreamWriter)
            oWriter = oWriterIn
        End Sub

        Public Sub WriteLine(Optional Text As String = "")
            oWriter.Write(Text & vbCrLf)
        End Sub

        Public Sub Close()
            oWriter.Close()
        End Sub
    End Class

End Namespace
