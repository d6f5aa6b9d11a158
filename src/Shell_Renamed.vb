' Starts an external program through the Visual Basic Shell function and returns its process ID,
' or -1 after calling DisplayError when the launch throws.
Option Strict Off
Option Explicit On

Imports ChromShared

<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Shell")> Public Class Shell_Renamed

    Public Function Run(ByVal PathName As String, Optional ByVal WindowStyle As Object = Nothing) As Integer

        Try

            ' An omitted style gets normal focus; any other value must convert to Short.
            If IsNothing(WindowStyle) Then
                Run = Shell(PathName, AppWinStyle.NormalFocus)
            Else
                Run = Shell(PathName, CShort(WindowStyle))
            End If

        Catch ex As Exception
            DisplayError("Run")
            Run = -1
        End Try

    End Function
End Class
