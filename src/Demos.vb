Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' One demonstration or template folder: Path is the folder name, Name the display name from its
''' id file, and InputFile the input file found in the folder.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Demo")> Public Class Demo
#Region "Public Properties"
    Public Property Path() As String
        Get
            Path = mvarPath
        End Get
        Set(ByVal Value As String)
            mvarPath = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
        End Set
    End Property

    Public Property InputFile() As String
        Get
            InputFile = mvarInputFile
        End Get
        Set(ByVal Value As String)
            mvarInputFile = Value
        End Set
    End Property
#End Region

#Region "Private Properties"
    Private mvarPath As String
    Private mvarName As String
    Private mvarDescription As String
    Private mvarInputFile As String
#End Region

End Class

''' <summary>
''' Uses the same sorted, case-insensitive, name-keyed scheme as Procedures, keyed on Name.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Demos")> Public Class Demos
    Implements System.Collections.IEnumerable
    Private mCol As New Collection

#Region "Public Members"
    Public Function Exist(Name As String) As Boolean
        Dim objitem As Demo

        Exist = False
        For Each objitem In mCol
            If objitem.Name = Name Then
                Exist = True
                Exit Function
            End If
        Next
    End Function

    Public Sub Clear()
        While mCol.Count
            mCol.Remove(1)
        End While
    End Sub

    ''' <summary>
    ''' Returns the new demo, or Nothing after a message box when Exist finds the name.
    ''' </summary>
    Public Function Add(ByRef Path As String, ByRef Name As String, ByRef Description As String, ByRef InputFile As String) As Demo
        Dim objNewMember As New Demo
        Dim objitem As Demo
        Dim i, j As Integer

        objNewMember.Path = Path
        objNewMember.Name = Name
        objNewMember.Description = Description
        objNewMember.InputFile = InputFile

        If Not Exist(Name) Then
            i = 0
            j = 0
            ' Inserts before the first member whose name sorts at or after Name; zero appends.
            For Each objitem In mCol
                j = j + 1
                If Name <= objitem.Name Then
                    i = j
                    Exit For
                End If
            Next

            If i = 0 Then
                mCol.Add(objNewMember, Name)
            Else
                mCol.Add(objNewMember, Name, i)
            End If
            Add = objNewMember
        Else
            MsgBox("The member " & Name & " already exists", MsgBoxStyle.Information, "Demos Class")
            Add = Nothing
        End If
    End Function

    ''' <summary>
    ''' An integer selects by 1-based sorted position and a string by the Name key.
    ''' </summary>
    Default Public ReadOnly Property Item(vntIndexKey As Object) As Demo
        Get
            Item = CType(mCol(vntIndexKey), Demo)
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Count = mCol.Count
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        GetEnumerator = mCol.GetEnumerator
    End Function
#End Region

End Class
