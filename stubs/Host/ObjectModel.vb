' Stand-in for the host modelling program's automation object model. It holds only the members
' the library calls, each working plainly on in-memory state read from a flowsheet file; what
' the host would show in its message window is printed to standard output.

Public Class HostApplication
    Public Left As Integer = 100
    Public Top As Integer = 100
    Public Width As Integer = 600
    Public Height As Integer = 400
    Public Path As String
    Public WorkingFolder As String
    Public DefaultFilePath As String
    Public ActiveDocument As New Document
    Public Simulation As Simulation

    Public WriteOnly Property Visible() As Boolean
        Set(ByVal Value As Boolean)
            Console.WriteLine("Visible: " & Value)
        End Set
    End Property

    Public Sub OpenDocument(ByVal Path As String)
        Console.WriteLine("OpenDocument: " & Path)
    End Sub

    Public Sub Msg(ByVal Text As String)
        Console.WriteLine("Msg: " & Text)
    End Sub
End Class

Public Class Document
    Public Name As String
    Public ScriptIsRunning As Boolean
End Class

Public Class Simulation
    Public Flowsheet As Flowsheet

    Public Sub ShowContextHelp(ByVal File As String, ByVal Id As Integer)
        Console.WriteLine("ShowContextHelp: " & File & " " & Id)
    End Sub
End Class

''' <summary>A value the host keeps under a name, such as Global.Reporting.</summary>
Public Class HostValue
    Public Value As Object
End Class

Public Class GlobalValues
    Public Record_Profiles As New HostValue With {.Value = ""}
    Public Reporting As New HostValue With {.Value = False}
End Class

Public Class Variable
    Public Owner As FlowsheetObject
    ''' <summary>The path below the stream or block, "layer(1).tg(2)".</summary>
    Public Name As String
    Public IsParameter As Boolean
    Public IsAlgebraicVariable As Boolean
    Public Record As Boolean

    Public Function GetPath() As String
        Return Owner.Name & "." & Name
    End Function
End Class

''' <summary>A stream or a block.</summary>
Public Class FlowsheetObject
    Public Name As String
    Public TypeName As String
    Public ReadOnly Variables As New List(Of Variable)

    ''' <summary>The variables whose path below this object fits Pattern; "~" stands for any rest.</summary>
    Public Function FindMatchingVariables(ByVal Pattern As String) As List(Of Variable)
        Return Variables.Where(Function(v) PathFits(v.Name, Pattern)).ToList()
    End Function

    Friend Shared Function PathFits(ByVal Path As String, ByVal Pattern As String) As Boolean
        Return LCase(Path) Like LCase(Pattern.Replace("~", "*"))
    End Function
End Class

Public Class FlowsheetObjects
    Implements IEnumerable
    Private ReadOnly mItems As New List(Of FlowsheetObject)

    Default Public ReadOnly Property Item(ByVal Name As String) As FlowsheetObject
        Get
            Return mItems.Find(Function(o) String.Equals(o.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    Public Sub Add(ByVal Item As FlowsheetObject)
        mItems.Add(Item)
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return mItems.GetEnumerator()
    End Function
End Class

Public Class Flowsheet
    Public Application As HostApplication
    Public Simulation As Simulation
    Public Properties As New Properties
    Public ComponentList As New HostValue With {.Value = ""}
    Public [Global] As New GlobalValues
    Public Streams As New FlowsheetObjects
    Public Blocks As New FlowsheetObjects
    Public IncrementalUpdate As Boolean = True

    Public Function FindMatchingVariables(ByVal Pattern As String) As List(Of Variable)
        Return AllVariables().Where(Function(v) FlowsheetObject.PathFits(v.GetPath(), Pattern)).ToList()
    End Function

    ''' <summary>The variable at the full path, or Nothing.</summary>
    Public Function Resolve(ByVal Path As String) As Variable
        Return AllVariables().FirstOrDefault(Function(v) String.Equals(v.GetPath(), Path, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Sub DisableIncrementalUpdate()
        IncrementalUpdate = False
    End Sub

    Public Sub EnableIncrementalUpdate()
        IncrementalUpdate = True
    End Sub

    Public Function AllVariables() As IEnumerable(Of Variable)
        Return Streams.Cast(Of FlowsheetObject).Concat(Blocks.Cast(Of FlowsheetObject)).SelectMany(Function(o) o.Variables)
    End Function
End Class

Public Class ComponentList
    Public Name As String
    Public IsComponentSet As Boolean
    Public Components As New List(Of String)
End Class

Public Class Properties
    ''' <summary>The components the properties package is configured with.</summary>
    Public Components As New List(Of String)
    Public ReadOnly Lists As New List(Of ComponentList)

    Public ReadOnly Property ComponentListNames() As List(Of String)
        Get
            Return Lists.Select(Function(l) l.Name).ToList()
        End Get
    End Property

    ''' <summary>The list of that name, or Nothing.</summary>
    Public Function ComponentList(ByVal Name As String) As ComponentList
        Return Lists.Find(Function(l) String.Equals(l.Name, Name, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Sub AddComponentList(ByVal Name As String, ByVal IsComponentSet As Boolean)
        Lists.Add(New ComponentList With {.Name = Name, .IsComponentSet = IsComponentSet})
    End Sub

    Public Sub ConfigureComponentList(ByVal Name As String)
        Console.WriteLine("ConfigureComponentList: " & Name)
    End Sub

    Public Sub EditEmbeddedPropertiesFile(ByVal Wait As Boolean)
        Console.WriteLine("EditEmbeddedPropertiesFile: " & Wait)
    End Sub
End Class
