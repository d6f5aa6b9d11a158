Option Compare Text
Option Strict Off
Option Explicit On

''' <summary>
''' Defaults are "[Undefined]" with Include False. Add never sets Include, so a new procedure counts
''' as excluded until a caller sets it.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Procedure")> Public Class Procedure
#Region "Public Properties"
    Public Property Description() As String
        Get
            Description = mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
        End Set
    End Property

    Public Property Include() As Boolean
        Get
            Include = mvarInclude
        End Get
        Set(ByVal Value As Boolean)
            mvarInclude = Value
        End Set
    End Property

    Public Property Phase() As String
        Get
            Phase = mvarPhase
        End Get
        Set(ByVal Value As String)
            mvarPhase = Value
        End Set
    End Property

    Public Property SubName() As String
        Get
            SubName = mvarSubName
        End Get
        Set(ByVal Value As String)
            mvarSubName = Value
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

#End Region

#Region "Private Properties"
    Private mvarName As String
    Private mvarSubName As String
    Private mvarPhase As String
    Private mvarInclude As Boolean
    Private mvarDescription As String
#End Region

#Region "Class_Initialize_Renamed"
    Private Sub Class_Initialize_Renamed()

        'Set Start properties
        mvarName = "[Undefined]"
        mvarSubName = "[Undefined]"
        mvarPhase = "[Undefined]"
        mvarInclude = False
        mvarDescription = "[Undefined]"

    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

#End Region

End Class

''' <summary>
''' Uses the same sorted, case-insensitive, name-keyed scheme as Objects, keyed on Name.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Procedures")> Public Class Procedures
    Implements System.Collections.IEnumerable
    Private mCol As Collection

#Region "Public Members"
    ''' <summary>
    ''' Counts the members with Include set; returns zero for an empty collection.
    ''' </summary>
    Public Function Included() As Integer

        Dim Proc As Procedure

        Included = 0
        For Each Proc In mCol
            If Proc.Include = True Then Included = Included + 1
        Next

    End Function
    Public Function Exist(Name As String) As Boolean

        'Checks for existence of a member. key is the property to be checked.
        'If you are using a non-string key, Key can be changed to the
        'appropriate data type in both the declaration below,
        'and in the call from Add.

        Dim objitem As Procedure

        Exist = False

        For Each objitem In mCol
            If objitem.Name = Name Then
                Exist = True
                Exit Function
            End If
        Next

        Exist = False
    End Function
    Public Sub Clear()
        ' Always removing item 1 empties the collection whatever its size.
        While mCol.Count
            mCol.Remove(1)
        End While
    End Sub

    ''' <summary>
    ''' Returns the new procedure, or Nothing after a message box when Exist finds the name.
    ''' </summary>
    Public Function Add(ByRef Name As String, ByRef SubName As String, ByRef Phase As String, ByRef Description As String) As Procedure

        'Create a new object
        Dim objNewMember As Procedure
        Dim objitem As Procedure
        Dim i, j As Integer

        objNewMember = New Procedure

        'Set the properties passed into the method
        objNewMember.Name = Name
        objNewMember.SubName = SubName
        objNewMember.Phase = Phase
        objNewMember.Description = Description

        'Exists yet?
        If Not Exist(Name) Then
            i = 0
            If mCol.Count > 0 Then
                j = 0
                ' Inserts before the first member whose name sorts at or after Name. With Beta and
                ' Delta, adding Charlie gives i = 2 and the order Beta, Charlie, Delta.
                For Each objitem In mCol
                    j = j + 1
                    If Name <= objitem.Name Then
                        i = j
                        Exit For
                    End If
                Next
            End If

            ' Zero means append, either because the collection is empty or because Name sorts
            ' after every member.
            If i = 0 Then
                mCol.Add(objNewMember, Name)
            Else
                mCol.Add(objNewMember, Name, i)
            End If
            Add = objNewMember
        Else
            MsgBox("The member " & Name & " already exists", MsgBoxStyle.Information, "Procedures Class")
            Add = Nothing
        End If
        objNewMember = Nothing

    End Function
    ''' <summary>
    ''' An integer selects by 1-based sorted position and a string by the Name key; Remove accepts
    ''' the same forms.
    ''' </summary>
    Default Public ReadOnly Property Item(vntIndexKey As Object) As Procedure
        Get
            'Passing a parameter from a table loads the item at that position
            'Passing a string accesses the item with that key
            'This can be changed to another data type as necessary.
            'If you are using a non-string key, 
            'the data type can be changed in both the Add method
            'and here
            Item = CType(mCol(vntIndexKey), Procedure)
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
    Public Sub Remove(ByRef vntIndexKey As Object)
        'allow removing items by key or a parameter from a table
        'This can be changed to another data type as necessary
        'If you are using a non-string key, 
        'the data type can be changed in both the Add method
        'and here
        mCol.Remove(vntIndexKey)
    End Sub

#End Region

#Region "Class_Initialize_Renamed"
    Private Sub Class_Initialize_Renamed()
        'creates the collection when this class is created
        mCol = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        'destroys collection when this class is terminated
        mCol = Nothing
    End Sub

    Protected Overrides Sub Finalize()
        Class_Terminate_Renamed()
        MyBase.Finalize()
    End Sub
#End Region
End Class
