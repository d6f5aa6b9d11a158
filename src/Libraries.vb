' Holds Library objects in a Collection keyed by name, kept in case-insensitive alphabetical order
' and enumerable with For Each. Add refuses duplicate names, which are compared case-insensitively
' under Option Compare Text. Build turns the whole set into makefile-style text: a Libraries macro
' listing every name with a "$(DLL)" suffix, a build target that depends on it, and then each
' library's own Build output in order.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ChromShared
Imports ChromShared.General

<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Libraries")> Public Class Libraries
    Implements System.Collections.IEnumerable

    Private mCol As Collection
    Private sLib As String

    Private Const sDLLSuf As String = "$(DLL)"
    Private Const sLibMac As String = "Libraries"

    Public Function Build(ByRef OutString As String, ByVal DebugMode As Boolean) As Boolean

        Try
            Build = False
            sLib = String.Empty
            If Count > 0 Then
                Dim Temp As String
                Dim Item As Library
                Dim Counter As Integer

                ' Counter is the width of "Libraries = " and is used to indent the continuation
                ' lines, e.g. A and B give "Libraries = A$(DLL) \", then "B$(DLL)" on the next
                ' line after 12 spaces.
                Temp = sLibMac & " = "
                Counter = Len(Temp)
                For Each Item In mCol
                    If Len(Temp) = Counter Then
                        Temp = Temp & Item.Name & sDLLSuf
                    Else
                        Temp = Temp & " \" & vbCrLf & Space(Counter) & Item.Name & sDLLSuf
                    End If
                Next

                If Len(Temp) > Counter Then sLib = sLib & Temp & vbCrLf & "#" & vbCrLf & "build: $(Libraries)" & vbCrLf & "#" & vbCrLf

                For Each Item In mCol

                    ' Whatever text Temp holds after each library's Build call is appended. The
                    ' first library that fails makes the whole build return False with an empty
                    ' OutString.
                    Build = Item.Build(Temp, DebugMode)
                    If Not Build Then
                        OutString = String.Empty
                        Exit Function
                    End If

                    sLib = sLib & Temp

                Next

                OutString = sLib
                Build = True
            Else
                ' An empty set is not an error: OutString is cleared and Build stays False.
                OutString = String.Empty
            End If
        Catch
            DisplayError("Build")

            Exit Function
        End Try
    End Function

    Public Function Exist(ByVal Name As String) As Boolean
        Dim Item As Library
        Exist = False
        For Each Item In mCol
            If Item.Name = Name Then
                Exist = True
                Exit For
            End If
        Next
    End Function

    Public Sub Clear()
        While mCol.Count <> 0
            mCol.Remove(1)
        End While
    End Sub

    Public Function Add(ByRef Name As String) As Library
        Dim NewMember As New Library
        Dim ToPlace As Integer
        Dim iCount As Integer

        NewMember.Name = Name

        If Not Exist(Name) Then

            ToPlace = 0
            If mCol.Count > 0 Then
                iCount = 0
                ' The new member goes before the first existing name that is not smaller, so
                ' adding "B" to A, C inserts it at position 2. ToPlace 0 means it belongs at the
                ' end.
                For Each Item As Library In mCol
                    iCount += 1
                    If Not Name > Item.Name Then
                        ToPlace = iCount
                        Exit For
                    End If
                Next
            End If

            If ToPlace = 0 Then
                mCol.Add(NewMember, Name)
            Else
                mCol.Add(NewMember, Name, ToPlace)
            End If

            Add = NewMember

        Else
            ' For a duplicate name the user is shown a message and Nothing is returned, so callers
            ' must test the result.
            MsgBox("The member " & Name & " already exists", MsgBoxStyle.Information, "Procedures Class")
            Add = Nothing
        End If

        NewMember = Nothing
    End Function

    ''' <summary>
    ''' The index can be a 1-based position or a name key, as the underlying Collection allows.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As Library
        Get
            Item = mCol.Item(vntIndexKey)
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
        mCol.Remove(vntIndexKey)
    End Sub

    Private Sub Class_Initialize_Renamed()
        mCol = New Collection
        sLib = String.Empty
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        mCol = Nothing
    End Sub

End Class
