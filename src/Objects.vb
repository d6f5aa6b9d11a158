Option Compare Text
Option Strict Off
Option Explicit On

<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.ObjectInfo")> Public Class ObjectInfo
    Public Property WrapperName() As String
        Get
            WrapperName = mvarWrapperName
        End Get
        Set(ByVal Value As String)
            mvarWrapperName = Value
        End Set
    End Property

    Public Property SourceName() As String
        Get
            SourceName = mvarSourceName
        End Get
        Set(ByVal Value As String)
            mvarSourceName = Value
        End Set
    End Property

    Private mvarSourceName As String
    Private mvarWrapperName As String

    Private Sub Class_Initialize_Renamed()
        mvarSourceName = String.Empty
        mvarWrapperName = String.Empty
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class

''' <summary>
''' Name-keyed collection of ObjectInfo kept in ascending SourceName order. Option Compare Text
''' makes ordering and matching case-insensitive.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Objects")> Public Class Objects
    Implements System.Collections.IEnumerable
    Private mCol As Collection

    Public Sub Clear()
        ' Always removing item 1 empties the collection whatever its size.
        While mCol.Count
            mCol.Remove(1)
        End While
    End Sub

    Public Function Exist(SourceName As String) As Boolean

        'Checks for existence of a member. key is the property to be checked.
        'If you are using a non-string key, Key can be changed to the
        'appropriate data type in both the declaration below,
        'and in the call from Add.

        'Should return false if the string was not found.

        Exist = False

        For Each obj As ObjectInfo In mCol
            If obj.SourceName = SourceName Then
                Exist = True
                Exit Function
            End If
        Next

        Return Exist

    End Function
    ''' <summary>
    ''' Returns the new member, or Nothing after a message box when Exist reports the name.
    ''' </summary>
    Public Function Add(ByRef SourceName As String, ByRef WrapperName As String) As ObjectInfo

        'Create a new object
        Dim objNewMember As ObjectInfo
        Dim i As Integer
        Dim j As Integer

        objNewMember = New ObjectInfo


        'Set the properties passed into the method
        objNewMember.SourceName = SourceName
        objNewMember.WrapperName = WrapperName

        'Exists yet?
        If Not Exist(SourceName) Then
            i = 0
            If mCol.Count > 0 Then
                j = 0
                ' Finds the first member whose name sorts at or after the new one, and uses its
                ' 1-based position as the insert-before index. With Alpha and Gamma, Beta stops at
                ' Gamma, so i = 2, giving Alpha, Beta, Gamma.
                For Each objitem As ObjectInfo In mCol
                    j = j + 1
                    If SourceName <= objitem.SourceName Then
                        i = j
                        Exit For
                    End If
                Next
            End If

            ' Zero means the collection is empty or no member sorts after the new name, so the
            ' member is appended at the end.
            If i = 0 Then
                mCol.Add(objNewMember, SourceName)
            Else
                mCol.Add(objNewMember, SourceName, i)
            End If
            Add = objNewMember
        Else
            MsgBox("The member " & SourceName & " already exists", MsgBoxStyle.Information, "Objects Class")
            Add = Nothing
        End If
        objNewMember = Nothing

    End Function
    ''' <summary>
    ''' An integer selects by 1-based position in sorted order; a string selects by the SourceName
    ''' key.
    ''' </summary>
    Default Public ReadOnly Property Item(vntIndexKey As Object) As ObjectInfo
        Get
            'Passing a parameter from a table loads the item at that position
            'Passing a string accesses the item with that key
            'This can be changed to another data type as necessary.
            'If you are using a non-string key, 
            'the data type can be changed in both the Add method
            'and here
            Item = CType(mCol(vntIndexKey), ObjectInfo)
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
End Class
