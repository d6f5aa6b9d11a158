''' <summary>
''' Drives the procedure organizer, which lists the procedure templates in the installation's
''' ProcDefs folder and keeps each checked procedure's source (name.f) and wrapper (nameI.f) in the
''' working folder. Checking an item copies the templates, and checking it again when a source
''' already exists asks before overwriting. Closing asks whether to delete the files of unchecked
''' items. Build writes MakeUserCode, plus BuildDLL.bat for a local build, and Edit opens the
''' selected source in Notepad. The helpers prepare working folders from the installed templates and
''' temporarily move installation files away to produce load and build failures.
''' </summary>
Public Class ProcedureTests

    ''' <summary>
    ''' The test's own base directory serves as the installation folder, holding the ProcDefs and
    ''' Procedures folders that the host reads.
    ''' </summary>
    Private Shared ReadOnly Install As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Reads the installed template so that the copies in the working folder can be compared with
    ''' it byte for byte as text.
    ''' </summary>
    Private Shared Function Template(ByVal Name As String) As String
        Return File.ReadAllText(Path.Combine(Install, "ProcDefs", Name))
    End Function

    ''' <summary>A working folder holding the given procedures' sources and wrappers.</summary>
    Private Shared Function WorkWith(ByVal ParamArray SubNames() As String) As String
        Dim Work As String = Driver.NewFolder()
        For Each SubName As String In SubNames
            ' Copies both the source and its wrapper, the pair the organizer treats as one
            ' procedure.
            File.Copy(Path.Combine(Install, "ProcDefs", SubName & ".f"), Path.Combine(Work, SubName & ".f"))
            File.Copy(Path.Combine(Install, "ProcDefs", SubName & "I.f"), Path.Combine(Work, SubName & "I.f"))
        Next
        Return Work
    End Function

    Private Shared Function Organizer(ByVal f As Form) As FormProcOrg
        Return DirectCast(f, FormProcOrg)
    End Function

    ''' <summary>Runs Action while the installation's file Name is moved away.</summary>
    Private Shared Sub Without(ByVal Name As String, ByVal Action As Action)
        Dim Kept As String = Path.Combine(Install, Name)
        ' Renames the file with an ".away" suffix, and the Finally block moves it back even if
        ' Action throws, so later tests still find the installation intact.
        File.Move(Kept, Kept & ".away")
        Try
            Action()
        Finally
            File.Move(Kept & ".away", Kept)
        End Try
    End Sub

    <Fact>
    Public Sub CheckingCopiesTheTemplatesAndAsksBeforeOverwriting()
        ' The "new" subfolder does not exist yet, so the files read at the end also show that
        ' checking creates the working folder.
        Dim Work As String = Path.Combine(Driver.NewFolder(), "new")
        Dim Items() As String = Nothing
        Using d As New Driver
            d.On("Procedure Organizer", Function(f)
                                            Items = Organizer(f).lstMain.Items.Cast(Of String).ToArray()
                                            ' The check is posted to the form rather than set
                                            ' inside the handler, and item 0 is "Gas heat
                                            ' transfer", whose files are gasheat.f and gasheatI.f.
                                            Return Driver.Post(f, Sub() Organizer(f).lstMain.SetItemChecked(0, True))
                                        End Function)
            d.On("Add Procedure To Build", Driver.Press("OK"))
            d.On("Procedure Organizer", Driver.Press("Close"))
            Driver.RunHost("Procedures", Driver.Sample, Work)
            d.Finish()
        End Using
        Assert.Equal({"Gas heat transfer", "Liquid isotherm"}, Items)
        Assert.Equal(Template("gasheat.f"), File.ReadAllText(Path.Combine(Work, "gasheat.f")))
        Assert.Equal(Template("gasheatI.f"), File.ReadAllText(Path.Combine(Work, "gasheatI.f")))

        ' Reopened, the source found comes up checked and gets back its wrapper; checking it
        ' again after unchecking asks, and No keeps the edited source.
        File.Delete(Path.Combine(Work, "gasheatI.f"))
        File.WriteAllText(Path.Combine(Work, "gasheat.f"), "edited")
        Dim Checked() As Boolean = Nothing
        Using d As New Driver
            d.On("Procedure Organizer", Function(f)
                                            Dim List As CheckedListBox = Organizer(f).lstMain
                                            ' On reopening, item 0 starts checked because
                                            ' gasheat.f is present, while liqiso has no source
                                            ' here and starts unchecked.
                                            Checked = {List.GetItemChecked(0), List.GetItemChecked(1)}
                                            List.SetItemChecked(0, False)
                                            ' Unchecking inline and then posting a recheck makes
                                            ' the organizer ask "Include Procedure"; answering No
                                            ' keeps the edited source, yet the missing wrapper is
                                            ' still restored from its template.
                                            Return Driver.Post(f, Sub() List.SetItemChecked(0, True))
                                        End Function)
            d.On("Include Procedure", Driver.Press("No"))
            d.On("Procedure Organizer", Driver.Press("Close"))
            ' No at "Delete Procedure" means that closing removes nothing.
            d.On("Delete Procedure", Driver.Press("No"))
            Driver.RunHost("Procedures", Driver.Sample, Work)
            d.Finish()
        End Using
        Assert.Equal({True, False}, Checked)
        Assert.Equal("edited", File.ReadAllText(Path.Combine(Work, "gasheat.f")))
        Assert.Equal(Template("gasheatI.f"), File.ReadAllText(Path.Combine(Work, "gasheatI.f")))
    End Sub

    <Fact>
    Public Sub AfterAFailedLoadCheckingStillCopiesTheTemplates()
        Dim Work As String = WorkWith("liqiso")
        ' With liqisoI.f missing from both the working folder and the installation, loading
        ' reports a "LoadProcList" message. Checking gasheat afterwards must still copy its
        ' wrapper.
        File.Delete(Path.Combine(Work, "liqisoI.f"))
        Without(Path.Combine("ProcDefs", "liqisoI.f"),
                Sub()
                    Using d As New Driver
                        d.On("LoadProcList", Driver.Press("OK"))
                        d.On("Procedure Organizer", Function(f) Driver.Post(f, Sub() Organizer(f).lstMain.SetItemChecked(0, True)))
                        d.On("Add Procedure To Build", Driver.Press("OK"))
                        d.On("Procedure Organizer", Driver.Press("Close"))
                        Driver.RunHost("Procedures", Driver.Sample, Work)
                        d.Finish()
                    End Using
                End Sub)
        Assert.Equal(Template("gasheatI.f"), File.ReadAllText(Path.Combine(Work, "gasheatI.f")))
    End Sub

    <Fact>
    Public Sub EditOpensTheSelectedSourceInNotepad()
        Dim Work As String = WorkWith("liqiso")
        Dim Bin As String = Driver.NewFolder()
        Dim Args As String = Path.Combine(Bin, "args")
        ' Writes a shell script named Notepad that records its arguments in the args file, marks
        ' it executable, and puts its folder first on PATH, using the ":" separator, so that Edit
        ' launches this script.
        File.WriteAllText(Path.Combine(Bin, "Notepad"), "#!/bin/sh" & vbLf & "echo ""$@"" > " & Args & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Bin, "Notepad")).WaitForExit()
        Dim OldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Bin & ":" & OldPath)
        Try
            Using d As New Driver
                d.On("Procedure Organizer", Function(f)
                                                ' Index 1 is "Liquid isotherm", so Edit should
                                                ' receive the path of liqiso.f in the working
                                                ' folder.
                                                Organizer(f).lstMain.SelectedIndex = 1
                                                Return Driver.Press("Edit")(f)
                                            End Function)
                ' Close is pressed only once the args file exists; until then the handler returns
                ' False.
                d.On("Procedure Organizer", Function(f) File.Exists(Args) AndAlso Driver.Press("Close")(f))
                Driver.RunHost("Procedures", Driver.Sample, Work)
                d.Finish()
            End Using
        Finally
            ' PATH is restored in Finally so that the prepended folder does not outlive this
            ' check.
            Environment.SetEnvironmentVariable("PATH", OldPath)
        End Try
        Assert.Equal(Path.Combine(Work, "liqiso.f"), File.ReadAllText(Args).Trim())
    End Sub

    <Fact>
    Public Sub BuildOnTheLocalPCWritesTheMakefileAndBatchFile()
        Dim Work As String = WorkWith("gasheat", "liqiso")
        Using d As New Driver
            d.On("Procedure Organizer", Driver.Press("Build"))
            d.On("Library Build Options", Driver.Press("OK"))
            d.On("RunbuildScript", Driver.Press("OK"))
            d.On("Procedure Organizer", Driver.Press("Close"))
            Driver.RunHost("Procedures", Driver.Sample, Work)
            d.Finish()
        End Using
        Dim Procedures As String = Path.Combine(Install, "Procedures")
        ' Rebuilds the expected library section with the same Libraries code, with gasheat placed
        ' in gasusersub and liqiso in liqusersub, which is the grouping the organizer is expected
        ' to produce.
        Dim Libraries As String = Nothing
        Dim Gas As New Libraries
        Gas.Add("gasusersub").Objects.Add("gasheat", "gasheatI")
        Gas.Add("liqusersub").Objects.Add("liqiso", "liqisoI")
        Gas.Build(Libraries, False)
        Dim Make As String = File.ReadAllText(Path.Combine(Work, "MakeUserCode"))
        Assert.StartsWith("INTEL_FORTRAN = 1" & vbCrLf & "# Uncomment this line for VC9 compatibility" & vbCrLf, Make)
        ' After the two closing !endif lines come the contents of makestub.int, a blank line, and
        ' then the three path macros. For example, with Install ending in "/", ATUTBINPATH becomes
        ' Install without that slash followed by a backslash and a space, while both ATUTCFOR
        ' paths are the Procedures folder followed by "/". The library section comes last.
        Assert.Contains("!endif" & vbCrLf & "!endif" & vbCrLf & File.ReadAllText(Path.Combine(Procedures, "makestub.int")) & vbCrLf & vbCrLf &
                        "ATUTCFORPATH        = " & Procedures & "/" & vbCrLf &
                        "ATUTCFORINCLUDEPATH = " & Procedures & "/" & vbCrLf &
                        "ATUTBINPATH         = " & Install.TrimEnd("/"c) & "\ " & vbCrLf & vbCrLf & Libraries & vbCrLf, Make)
        Dim Batch As String = File.ReadAllText(Path.Combine(Work, "BuildDLL.bat"))
        Assert.Contains("ECHO Preparing for gasusersub.dll", Batch)
        Assert.Contains("ECHO Preparing for liqusersub.dll", Batch)
        ' Splitting on the nmake command leaves one more piece than there are matches, so
        ' subtracting one counts two nmake calls, one per library.
        Assert.Equal(2, Batch.Split({"nmake INTEL_FORTRAN=""1"" -f Makeusercode"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub BuildWithoutAMakefileWritesNoBatchFile()
        Dim Work As String = WorkWith("gasheat")
        ' Without makestub.int the makefile cannot be written, a "BuildMakeFile" message is shown,
        ' and no batch file follows.
        Without(Path.Combine("Procedures", "makestub.int"),
                Sub()
                    Using d As New Driver
                        d.On("Procedure Organizer", Driver.Press("Build"))
                        d.On("Library Build Options", Driver.Press("OK"))
                        d.On("BuildMakeFile", Driver.Press("OK"))
                        d.On("Procedure Organizer", Driver.Press("Close"))
                        Driver.RunHost("Procedures", Driver.Sample, Work)
                        d.Finish()
                    End Using
                End Sub)
        Assert.False(File.Exists(Path.Combine(Work, "BuildDLL.bat")))
    End Sub

    <Fact>
    Public Sub BuildCancelWritesNothingAndRemoteDebugBuildListsTheFilesToCopy()
        Dim Work As String = WorkWith("gasheat")
        Dim MadeOnCancel As Boolean = True
        Using d As New Driver
            d.On("Procedure Organizer", Driver.Press("Build"))
            ' The first Build is cancelled, which yields the "Build operation was cancelled."
            ' message and no makefile, and MadeOnCancel records that before Build is pressed
            ' again.
            d.On("Library Build Options", Driver.Press("Cancel"))
            d.On("Build User Library", Driver.Press("OK"))
            d.On("Procedure Organizer", Function(f)
                                            MadeOnCancel = File.Exists(Path.Combine(Work, "MakeUserCode"))
                                            Return Driver.Press("Build")(f)
                                        End Function)
            d.On("Library Build Options", Function(f)
                                              Dim Options As DialogBuildOptions = DirectCast(f, DialogBuildOptions)
                                              ' optServer(1) selects the remote build, which uses
                                              ' the typed server path for ATUTBINPATH and,
                                              ' together with chkDebug, changes the makefile.
                                              Options.optServer(1).Checked = True
                                              Options.txtSimServPath.Text = "D:\Sim\bin"
                                              Options.chkDebug.Checked = True
                                              Return Driver.Press("OK")(f)
                                          End Function)
            d.On("Build Makefile", Driver.Press("OK"))
            d.On("Procedure Organizer", Driver.Press("Close"))
            Driver.RunHost("Procedures", Driver.Sample, Work)
            d.Finish()
            Assert.Equal("Build User Library: Build operation was cancelled.", d.Seen(2))
            ' Seen(5) is the "Build Makefile" message, which lists the source and wrapper and then
            ' MakeUserCode as the files to copy.
            Assert.Contains("  gasheat.f, gasheatI.f" & vbCrLf & "  MakeUserCode", d.Seen(5))
        End Using
        Assert.False(MadeOnCancel)
        Dim Make As String = File.ReadAllText(Path.Combine(Work, "MakeUserCode"))
        Assert.Contains("ATUTBINPATH         = D:\Sim\bin\ " & vbCrLf, Make)
        Assert.Contains(vbTab & "$(FORTRAN) $(FDEBUG) $(F_OPTC) gasheat.f", Make)
        ' A remote build writes the makefile only, so no batch file is created.
        Assert.False(File.Exists(Path.Combine(Work, "BuildDLL.bat")))
    End Sub

    <Fact>
    Public Sub CloseDeletesTheUncheckedSourcesOnlyWhenAskedTo()
        Dim Work As String = WorkWith("gasheat", "liqiso")
        ' Both answers run on the same folder. Because No leaves gasheat's files in place, gasheat
        ' is found and checked again on the second run, and can be unchecked and deleted there.
        For Each Answer As String In {"No", "Yes"}
            Using d As New Driver
                d.On("Procedure Organizer", Function(f)
                                                Organizer(f).lstMain.SetItemChecked(0, False)
                                                Return Driver.Press("Close")(f)
                                            End Function)
                d.On("Delete Procedure", Driver.Press(Answer))
                Driver.RunHost("Procedures", Driver.Sample, Work)
                d.Finish()
            End Using
            Assert.Equal(Answer = "No", File.Exists(Path.Combine(Work, "gasheat.f")))
            Assert.Equal(Answer = "No", File.Exists(Path.Combine(Work, "gasheatI.f")))
        Next
        ' liqiso stays checked, so its files survive both answers.
        Assert.True(File.Exists(Path.Combine(Work, "liqiso.f")))
        Assert.True(File.Exists(Path.Combine(Work, "liqisoI.f")))
    End Sub

End Class
