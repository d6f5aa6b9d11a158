''' <summary>
''' Checks that Libraries.Build turns libraries holding object and wrapper pairs into makefile text,
''' and that Libraries, Objects and Procedures refuse duplicate names. Build fills its ByRef text
''' argument and returns whether anything was written. Plain is the expected output for
''' TwoLibraries: libraries come out sorted by name, objects are sorted within each library, and
''' each wrapper is compiled just before its source. The debug case expects the same text with two
''' extra option macros. Duplicate adds return Nothing, show a message box, and leave the first
''' entry unchanged.
''' </summary>
Public Class MakefileTests

    ''' <summary>
    ''' Adds liqusersub before gasusersub and heat before flow, so matching Plain shows that Build
    ''' sorts both levels; the second argument of Objects.Add becomes the object's WrapperName.
    ''' </summary>
    Private Shared Function TwoLibraries() As Libraries
        Dim Libs As New Libraries
        Libs.Add("liqusersub").Objects.Add("wash", "washI")
        Libs.Add("gasusersub").Objects.Add("heat", "heatI")
        Libs.Item("gasusersub").Objects.Add("flow", "flowI")
        Return Libs
    End Function

    ''' <summary>
    ''' Lines are joined with CRLF, and the final empty element leaves a CRLF after the last "#". An
    ''' object list longer than one line continues with a trailing backslash, as gasusersub_Objects
    ''' does with its four objects. Each library gets its Objects macro, one compile rule per file,
    ''' and a link rule that ends with an MT manifest step.
    ''' </summary>
    Private Shared ReadOnly Plain As String = String.Join(vbCrLf, {
        "Libraries = gasusersub$(DLL) \",
        "            liqusersub$(DLL)",
        "#",
        "build: $(Libraries)",
        "#",
        "gasusersub_Objects = flowI$(OBJ) flow$(OBJ) \",
        "                     heatI$(OBJ) heat$(OBJ)",
        "#",
        "flowI$(OBJ): flowI.f", vbTab & "$(ECHO) Compiling flowI.f", vbTab & "$(FORTRAN) $(F_OPTC) flowI.f", "#",
        "flow$(OBJ): flow.f", vbTab & "$(ECHO) Compiling flow.f", vbTab & "$(FORTRAN) $(F_OPTC) flow.f", "#",
        "heatI$(OBJ): heatI.f", vbTab & "$(ECHO) Compiling heatI.f", vbTab & "$(FORTRAN) $(F_OPTC) heatI.f", "#",
        "heat$(OBJ): heat.f", vbTab & "$(ECHO) Compiling heat.f", vbTab & "$(FORTRAN) $(F_OPTC) heat.f", "#",
        "gasusersub$(DLL): $(gasusersub_Objects) $(USERTARGETS)",
        vbTab & "$(ECHO) Building Dynamic Link Library gasusersub$(DLL)",
        vbTab & "$(C_LINK) $(C_OPTL) $(DLLOPT) $(gasusersub_Objects) \",
        vbTab & """$(ATUTCFORPATH)libatdll$(OLB)"" \",
        vbTab & "$(ALT_EXECUTABLE)""gasusersub$(DLL)"" $(USERLIBPATHS) $(USERLIBS) $(SYSLIBS)",
        vbTab & "MT -manifest ""gasusersub.dll.manifest"" -outputresource:""gasusersub$(DLL);2"" ",
        "#",
        "liqusersub_Objects = washI$(OBJ) wash$(OBJ)",
        "#",
        "washI$(OBJ): washI.f", vbTab & "$(ECHO) Compiling washI.f", vbTab & "$(FORTRAN) $(F_OPTC) washI.f", "#",
        "wash$(OBJ): wash.f", vbTab & "$(ECHO) Compiling wash.f", vbTab & "$(FORTRAN) $(F_OPTC) wash.f", "#",
        "liqusersub$(DLL): $(liqusersub_Objects) $(USERTARGETS)",
        vbTab & "$(ECHO) Building Dynamic Link Library liqusersub$(DLL)",
        vbTab & "$(C_LINK) $(C_OPTL) $(DLLOPT) $(liqusersub_Objects) \",
        vbTab & """$(ATUTCFORPATH)libatdll$(OLB)"" \",
        vbTab & "$(ALT_EXECUTABLE)""liqusersub$(DLL)"" $(USERLIBPATHS) $(USERLIBS) $(SYSLIBS)",
        vbTab & "MT -manifest ""liqusersub.dll.manifest"" -outputresource:""liqusersub$(DLL);2"" ",
        "#", ""})

    <Fact>
    Public Sub BuildWritesSortedLibrariesWithTheirObjects()
        Dim Text As String = Nothing
        Dim Libs As Libraries = TwoLibraries()
        Assert.True(Libs.Build(Text, False))
        Assert.Equal(Plain, Text)
        ' Built again, the same libraries give the same text, not the first text twice.
        Assert.True(Libs.Build(Text, False))
        Assert.Equal(Plain, Text)
    End Sub

    <Fact>
    Public Sub DebugModeCompilesAndLinksWithTheDebugOptions()
        Dim Text As String = Nothing
        Assert.True(TwoLibraries().Build(Text, True))
        ' Debug mode changes only the two command lines: $(FDEBUG) goes right after $(FORTRAN),
        ' and $(LINKDEBUG) right after $(C_LINK).
        Assert.Equal(Plain.Replace("$(FORTRAN) $(F_OPTC)", "$(FORTRAN) $(FDEBUG) $(F_OPTC)").Replace("$(C_LINK) $(C_OPTL)", "$(C_LINK) $(LINKDEBUG) $(C_OPTL)"), Text)
    End Sub

    <Fact>
    Public Sub LibraryWithoutObjectsBuildsNothing()
        Dim Libs As New Libraries
        Dim Text As String = Nothing
        Libs.Add("gasusersub")
        ' A library with no objects yields False and sets the text to "", which is the same result
        ' as a collection with no libraries at all.
        Assert.False(Libs.Build(Text, False))
        Assert.Equal("", Text)
        Assert.False(New Libraries().Build(Text, False))
    End Sub

    <Fact>
    Public Sub DuplicateNamesAreRefusedWithAMessage()
        Dim Libs As New Libraries
        Using d As New Driver
            ' Duplicate libraries are reported under the "Procedures Class" title, the same as
            ' duplicate procedures. The indexes of d.Seen follow the order of these three
            ' handlers.
            d.On("Procedures Class", Driver.Press("OK")).On("Objects Class", Driver.Press("OK")).On("Procedures Class", Driver.Press("OK"))
            ' Names holding pattern characters are compared as they are.
            Libs.Add("gas#usersub").Objects.Add("heat[1]", "heatI")
            ' The match ignores case, so "GAS#USERSUB" collides with "gas#usersub" and Add returns
            ' Nothing.
            Assert.Null(Libs.Add("GAS#USERSUB"))
            Assert.Null(Libs.Item(1).Objects.Add("Heat[1]", "otherI"))
            Dim Procs As New Procedures
            Procs.Add("Heat #1", "heat", "gas_", "")
            ' Procedures are refused on the name alone, ignoring case: the other arguments differ
            ' here and the add is still refused.
            Assert.Null(Procs.Add("heat #1", "other", "gas_", ""))
            d.Finish()
            Assert.Equal({"Procedures Class: The member GAS#USERSUB already exists", "Objects Class: The member Heat[1] already exists", "Procedures Class: The member heat #1 already exists"}, d.Seen)
        End Using
        ' The refused adds change nothing: there is still one library, and its object keeps the
        ' wrapper heatI, not otherI. Item is 1-based.
        Assert.Equal(1, Libs.Count)
        Assert.Equal("heatI", Libs.Item(1).Objects.Item(1).WrapperName)
    End Sub

End Class
