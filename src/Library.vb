' Generates makefile text that compiles a library's Fortran sources and links them into a DLL.
' Build reads Name and the Objects collection, so both must be filled in before it is called. The
' output is built in three parts: a variable listing every object, one compile rule per wrapper
' and per source, and a link rule that also embeds the manifest. DebugMode only swaps in the debug
' compile and link flag macros.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
''' <summary>
''' The ProgId makes the class creatable by that name through COM.
''' </summary>
<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Library")> Public Class Library
	'local variable to hold the value of the name property
	Private mvarName As String
	
	'local variable to hold the Internals class
	Private mvarObjects As Objects

	''' <summary>
	''' Extension appended to WrapperName and SourceName to get each source file name.
	''' </summary>
	Const sExt As String = ".f"
	Const sManifest As String = ".dll.manifest"

	''' <summary>
	''' Make macro placeholders that the generated rules refer to but that are defined elsewhere in
	''' the makefile.
	''' </summary>
	Const sDLLSuf As String = "$(DLL)"
	Const sOBJSuf As String = "$(OBJ)"
	''' <summary>
	''' Suffix appended to Name to form the make variable that lists the library's objects.
	''' </summary>
	Const sLibOBJSuf As String = "_Objects"
	Const sEcho As String = "$(ECHO)"

	Const sBuild As String = "$(FORTRAN) $(F_OPTC)"
	Const sBuildD As String = "$(FORTRAN) $(FDEBUG) $(F_OPTC)"
	Const sLinkOpt As String = "$(C_LINK) $(C_OPTL) $(DLLOPT)"
	Const sLinkOptD As String = "$(C_LINK) $(LINKDEBUG) $(C_OPTL) $(DLLOPT)"

	Const sAMSupLib As String = "libatdll"

	Public Function Build(ByRef OutString As String, ByVal DebugMode As Boolean) As Boolean
        Try
            Dim sTmp As String
            Dim objInfo As ObjectInfo
            Dim iStartLen As Integer

            Build = False
            ' OutString is cleared even on failure, so callers never see stale text.
            OutString = String.Empty

            'Create Internals_Objects = list of all objects
            sTmp = Name & sLibOBJSuf & " = "
            ' The start length tells the first entry, which goes on the same line as the "=", from
            ' later entries.
            iStartLen = Len(sTmp)

            For Each objInfo In Objects
                With objInfo
                    If Len(sTmp) = iStartLen Then
                        sTmp = sTmp & .WrapperName & sOBJSuf & " " & .SourceName & sOBJSuf
                    Else
                        ' Later entries end the previous line with a make continuation " \" and
                        ' are indented under the first. For example, Name "Lib" gives "Lib_Objects
                        ' = " (14 characters), so the continued lines start with 14 spaces.
                        sTmp = sTmp & " \" & vbNewLine & Space(iStartLen) & .WrapperName & sOBJSuf & " " & .SourceName & sOBJSuf
                    End If
                End With
            Next

            ' With no objects, the variable line is left out entirely.
            If Len(sTmp) > iStartLen Then OutString = OutString & sTmp & vbNewLine & "#" & vbNewLine
            sTmp = String.Empty

            'create the build instructions for each file
            For Each objInfo In Objects
                With objInfo
                    If Not DebugMode Then
                        ' Each object yields two rules, one for its wrapper and one for its
                        ' source, each compiling the .f file into the matching object target.
                        sTmp = sTmp & .WrapperName & sOBJSuf & ": " & .WrapperName & sExt & vbNewLine & vbTab & sEcho & " Compiling " & .WrapperName & sExt & vbNewLine & vbTab & sBuild & " " & .WrapperName & sExt & vbNewLine & "#" & vbNewLine
                        sTmp = sTmp & .SourceName & sOBJSuf & ": " & .SourceName & sExt & vbNewLine & vbTab & sEcho & " Compiling " & .SourceName & sExt & vbNewLine & vbTab & sBuild & " " & .SourceName & sExt & vbNewLine & "#" & vbNewLine
                    Else
                        sTmp = sTmp & .WrapperName & sOBJSuf & ": " & .WrapperName & sExt & vbNewLine & vbTab & sEcho & " Compiling " & .WrapperName & sExt & vbNewLine & vbTab & sBuildD & " " & .WrapperName & sExt & vbNewLine & "#" & vbNewLine
                        sTmp = sTmp & .SourceName & sOBJSuf & ": " & .SourceName & sExt & vbNewLine & vbTab & sEcho & " Compiling " & .SourceName & sExt & vbNewLine & vbTab & sBuildD & " " & .SourceName & sExt & vbNewLine & "#" & vbNewLine
                    End If

                End With
            Next

            If Len(sTmp) > 0 Then
                OutString = OutString & sTmp
            Else
                ' With no objects, the function exits early and returns False with an empty
                ' OutString.
                Exit Function
            End If

            If Not DebugMode Then
                ' The DLL target depends on the object list. Its recipe links the objects with the
                ' support library and then runs MT to embed Name.dll.manifest as resource 2, the
                ' resource ID a DLL uses for its manifest.
                sTmp = Name & sDLLSuf & ": $(" & Name & sLibOBJSuf & ") $(USERTARGETS)" & vbNewLine & vbTab & sEcho & " Building Dynamic Link Library " & Name & sDLLSuf & vbNewLine & vbTab & sLinkOpt & " $(" & Name & sLibOBJSuf & ") \" & vbNewLine & vbTab & """$(ATUTCFORPATH)" & sAMSupLib & "$(OLB)"" \" & vbNewLine & vbTab & "$(ALT_EXECUTABLE)""" & Name & sDLLSuf & """ $(USERLIBPATHS) $(USERLIBS) $(SYSLIBS)" & vbNewLine & _
                    vbTab & "MT -manifest """ & Name & sManifest & """ -outputresource:""" & Name & sDLLSuf & ";2"" " & vbNewLine & _
                    "#" & vbNewLine
            Else
                sTmp = Name & sDLLSuf & ": $(" & Name & sLibOBJSuf & ") $(USERTARGETS)" & vbNewLine & vbTab & sEcho & " Building Dynamic Link Library " & Name & sDLLSuf & vbNewLine & vbTab & sLinkOptD & " $(" & Name & sLibOBJSuf & ") \" & vbNewLine & vbTab & """$(ATUTCFORPATH)" & sAMSupLib & "$(OLB)"" \" & vbNewLine & vbTab & "$(ALT_EXECUTABLE)""" & Name & sDLLSuf & """ $(USERLIBPATHS) $(USERLIBS) $(SYSLIBS)" & vbNewLine & _
                    vbTab & "MT -manifest """ & Name & sManifest & """ -outputresource:""" & Name & sDLLSuf & ";2"" " & vbNewLine & _
                    "#" & vbNewLine
            End If

            OutString = OutString + sTmp

            Build = True
		Catch 
			ChromShared.General.DisplayError("Build")
		End Try
	End Function
	
	Public Property Objects() As Objects
		Get
			' The collection is created on first read, so Build never iterates a Nothing.
			If mvarObjects Is Nothing Then mvarObjects = New Objects
			Objects = mvarObjects
		End Get
		Set(ByVal value As Objects)
			mvarObjects = value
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
	
	Private Sub Class_Initialize_Renamed()
		mvarName = String.Empty
	End Sub
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
	Private Sub Class_Terminate_Renamed()
		mvarObjects = Nothing
	End Sub
End Class
