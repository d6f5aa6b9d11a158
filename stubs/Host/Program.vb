' Stand-in for the host modelling program: it builds its automation Application from a
' flowsheet file, loads the library by ProgId as the host does, calls one of its dialogs and
' then prints the flowsheet's state.
Public Module Program

    Public Function Main(ByVal args() As String) As Integer
        If args.Length <> 3 Then
            Console.Error.WriteLine("usage: Host.exe <Utils method> <flowsheet file> <working folder>")
            Return 2
        End If
        Dim Folder As String = My.Application.Info.DirectoryPath
        ' As the host's installer would, point the library at this installation's folder.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Belnelia\AMSYSTEM\" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.MajorRevision & "\Dir").SetValue("Root", Folder & IO.Path.DirectorySeparatorChar)

        Dim App As HostApplication = LoadFlowsheet(args(1), args(2), Folder)
        Dim Utils As Object = CreateObject("Chrom380_Utilities.Utils")
        Utils.Application = App
        CallByName(Utils, args(0), CallType.Method)
        PrintState(App.Simulation.Flowsheet)
        Return 0
    End Function

    ''' <summary>Reads the flowsheet file described in the README, one item a line.</summary>
    Private Function LoadFlowsheet(ByVal File As String, ByVal WorkingFolder As String, ByVal InstallFolder As String) As HostApplication
        Dim App As New HostApplication With {.Path = InstallFolder, .WorkingFolder = WorkingFolder, .DefaultFilePath = WorkingFolder}
        Dim Fs As New Flowsheet With {.Application = App, .Simulation = New Simulation}
        App.Simulation = Fs.Simulation
        Fs.Simulation.Flowsheet = Fs
        App.ActiveDocument.Name = IO.Path.GetFileNameWithoutExtension(File)

        For Each Line As String In IO.File.ReadAllLines(File)
            Dim f() As String = Line.Split(New Char() {" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
            If f.Length = 0 OrElse f(0).StartsWith("#") Then Continue For
            Select Case f(0)
                Case "stream"
                    Fs.Streams.Add(New FlowsheetObject With {.Name = f(1), .TypeName = f(2)})
                Case "block"
                    Fs.Blocks.Add(New FlowsheetObject With {.Name = f(1), .TypeName = f(2)})
                Case "variable"
                    Dim Dot As Integer = f(1).IndexOf("."c)
                    Dim Owner As FlowsheetObject = If(Fs.Streams(f(1).Substring(0, Dot)), Fs.Blocks(f(1).Substring(0, Dot)))
                    Owner.Variables.Add(New Variable With {.Owner = Owner, .Name = f(1).Substring(Dot + 1), .IsAlgebraicVariable = f(2) = "algebraic", .IsParameter = f(2) = "parameter"})
                Case "global"
                    If f(1) = "Reporting" Then Fs.Global.Reporting.Value = CBool(f(2)) Else Fs.Global.Record_Profiles.Value = f(2)
                Case "component"
                    Fs.Properties.Components.Add(f(1))
                Case "list"
                    Fs.Properties.AddComponentList(f(1), f(2) = "set")
                    Fs.Properties.ComponentList(f(1)).Components.AddRange(f.Skip(3))
                Case "default"
                    Fs.ComponentList.Value = f(1)
                Case Else
                    Throw New FormatException("Unknown flowsheet line: " & Line)
            End Select
        Next
        Return App
    End Function

    Private Sub PrintState(ByVal Fs As Flowsheet)
        Console.WriteLine("Record_Profiles: " & Fs.Global.Record_Profiles.Value)
        For Each v As Variable In Fs.AllVariables().Where(Function(x) x.Record)
            Console.WriteLine("Recorded: " & v.GetPath())
        Next
        Console.WriteLine("ComponentList: " & Fs.ComponentList.Value)
        For Each l As ComponentList In Fs.Properties.Lists
            Console.WriteLine("List: " & l.Name & " IsComponentSet=" & l.IsComponentSet)
        Next
    End Sub

End Module
