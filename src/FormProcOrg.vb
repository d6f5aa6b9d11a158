' Lets the user choose which Fortran procedures from a shipped catalogue go into a user library,
' keeps their source templates and wrappers in a working folder, and writes the makefile and build
' batch file for them. Setting WorkingFolder reloads the catalogue from ProcDefs.dat beside the
' executable into AvailableProcs and the checked list, where a tick means the procedure's source
' file is in the working folder. Ticking an item copies its template and wrapper in, and unticking
' marks its source for deletion when Close is pressed. The Build button runs BuildDLL, which asks
' for build options and then calls BuildMakeFile to group the included procedures by phase and
' write the makefile. For server type 1 it also writes and launches a batch file. Option Compare
' Text makes the string comparisons in this file ignore case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Collections.ObjectModel
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports ChromShared.General

''' <summary>
''' Set Application before help is requested, since F1_overall calls through it; setting
''' WorkingFolder reads files and may copy templates at once.
''' </summary>
Friend Class FormProcOrg
    Inherits System.Windows.Forms.Form

#Region "Constants"

    Private Const sAMProcFolder As String = "Procedures"
    Private Const sProcDefs As String = "ProcDefs"
    Private Const sEditor As String = "Notepad"
    Private Const sUserSub As String = "usersub"
    Private Const sDLL As String = ".dll"
    Private Const sBuildBAT As String = "BuildDLL.bat"
    Private Const sFL32Opt As String = "FL32Opt.dat"
    Private Const sFL32OptD As String = "FL32OptD.dat"
    Private Const sLinkOpt As String = "LINKOpt.dat"
    Private Const sLinkOptD As String = "LINKOptD.dat"
    Private Const sLINKLib As String = "LINKLib.dat"
    Private Const sUserObjs As String = "UsrObjs.dat"
    Private Const sAMSupLib As String = "..\procedures\libatdll.lib"
    ''' <summary>
    ''' A procedure named X has source X.f and wrapper XI.f, so sWrapExt equals sWrapSuffix followed
    ''' by sExt.
    ''' </summary>
    Private Const sExt As String = ".f"
    Private Const sWrapSuffix As String = "I"
    Private Const sWrapExt As String = "I.f"
    Private Const sMakeFile As String = "MakeUserCode"
    Private Const sMakeStub As String = "makestub"
    Private Const sStubPC As String = "int"
    Private Const sStubAXP As String = "axp"
    Private Const sStubAIX As String = "aix"
    Private Const sDOSPathSep As String = "\"
    Private Const sUNIXPathSep As String = "/"

#End Region

#Region "Variables"

    ''' <summary>
    ''' Late-bound host object; with Option Strict Off, its Simulation, Flowsheet and Path members
    ''' are resolved only at run time.
    ''' </summary>
    Dim mvarApplication As Object
    Dim mvarProblemName As String
    Dim mvarWorkingFolder As String
    Dim Flowsheet As Object
    Dim Simulation As Object
    ''' <summary>
    ''' Catalogue shared by every routine here. LoadProcList fills it, lstMain_ItemCheck updates
    ''' each Include flag, and BuildMakeFile and BuildDLL read those flags.
    ''' </summary>
    Dim AvailableProcs As New Procedures
        ''' <summary>
        ''' True while LoadProcList sets check marks itself, so lstMain_ItemCheck does not treat
        ''' them as user clicks.
        ''' </summary>
        Private bLoading As Boolean

    ''' <summary>
    ''' Set when the user unticks a procedure whose source file exists; once True it stays True for
    ''' this form instance and makes Close offer to delete files.
    ''' </summary>
    Private UncheckProcs As Boolean = False

#End Region 'Variables

#Region "Text Files"

    Public Property WorkingFolder() As String
        Get
            WorkingFolder = mvarWorkingFolder
        End Get
        Set(ByVal Value As String)
            ' The field is stored before LoadProcList runs because LoadProcList reads it back
            ' through the property.
            mvarWorkingFolder = Value
            lblOpt(1).Text = mvarWorkingFolder
            ' Each assignment rebuilds the list and check marks from the files in the new folder.
            LoadProcList()
        End Set
    End Property

    ''' <summary>
    ''' Only stored and shown on the form; nothing else in this form reads it.
    ''' </summary>
    Public Property ProblemName() As String
        Get
            ProblemName = mvarProblemName
        End Get
        Set(ByVal Value As String)
            mvarProblemName = Value
            lblOpt.Item(0).Text = mvarProblemName
        End Set
    End Property

#End Region

#Region "Object Implementation"
    Public Property Application() As Object
        Set(ByVal Value As Object)
            mvarApplication = Value
            ' The passed object must expose Simulation, and that must expose Flowsheet; otherwise
            ' the late-bound call fails here.
            Simulation = mvarApplication.Simulation
            Flowsheet = Simulation.Flowsheet
        End Set
        Get
            Application = mvarApplication
        End Get
    End Property
#End Region

#Region "Generic Procedures"

    ''' <summary>
    ''' Rebuilds AvailableProcs and lstMain from ProcDefs.dat, then ticks each procedure whose
    ''' source file is already in WorkingFolder and keeps Include equal to the tick.
    ''' </summary>
    Private Sub LoadProcList()

        '+++ VERSION INFO
        'lib 2
        '+++

        Dim iFileNum As Integer
        Dim sProcName As String, sProcSubName As String
        Dim sProcPhase As String
        Dim aProcItem As Procedure
        Dim i As Integer

        Try

            sProcName = String.Empty
            sProcSubName = String.Empty
            sProcPhase = String.Empty

            ' FreeFile gives an unused file number, which is closed again on both the normal and
            ' the error path.
            iFileNum = FreeFile()


            ' Cleared first so that repeated WorkingFolder assignments do not pile up entries.
            Call AvailableProcs.Clear()

            ' With the executable in C:\App, the file read is C:\App\ProcDefs\ProcDefs.dat; the
            ' templates are copied from the same ProcDefs folder.
            FileOpen(iFileNum, My.Application.Info.DirectoryPath &
                     System.IO.Path.DirectorySeparatorChar & sProcDefs &
                     System.IO.Path.DirectorySeparatorChar & sProcDefs & ".dat", OpenMode.Input)

            ' Each record is three comma-separated fields read by Input: display name, sub name,
            ' phase. A record short of three fields makes Input read past the end and raise an
            ' error.
            Do While Not EOF(iFileNum)
                Input(iFileNum, sProcName)
                Input(iFileNum, sProcSubName)
                Input(iFileNum, sProcPhase)

                ' Duplicate display names are dropped; the first record wins.
                If Not AvailableProcs.Exist(sProcName) Then
                    Call AvailableProcs.Add(sProcName, sProcSubName, sProcPhase, "")
                End If
            Loop

            Call FileClose(iFileNum)

            ' Must be True before the list is refilled and checked below, so lstMain_ItemCheck
            ' ignores these programmatic changes. It is cleared at the end of the load, or of a
            ' failed one.
            bLoading = True

            With lstMain
                ' Hidden while it is refilled, and shown again on both the normal and the error
                ' path.
                .Visible = False
                .Items.Clear()
                ' Items are added in collection order, so list index n matches the collection's
                ' entry n + 1, as lstMain_ItemCheck relies on.
                For Each aProcItem In AvailableProcs
                    Call .Items.Add(aProcItem.Name)
                Next aProcItem
            End With

            ' i runs from 1 and list positions from 0, hence every i - 1.
            For i = 1 To lstMain.Items.Count
                ' For SubName heat and WorkingFolder C:\w, the item is ticked only if Dir finds
                ' C:\w\heat.f; Dir returns an empty string when nothing matches.
                If Dir(WorkingFolder & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName & sExt) <> vbNullString Then
                    Call lstMain.SetItemChecked(i - 1, True)
                Else
                    Call lstMain.SetItemChecked(i - 1, False)
                End If

                ' When the source is present but C:\w\heatI.f is missing, the wrapper is restored
                ' from ProcDefs so the makefile's wrapper objects can be built.
                If Dir(WorkingFolder & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName & sExt) <> vbNullString Then
                    If Dir(WorkingFolder & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName & sWrapExt) = vbNullString Then
                        Call FileCopy(My.Application.Info.DirectoryPath &
                                      Path.DirectorySeparatorChar & sProcDefs & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName & sWrapExt,
                                      WorkingFolder & Path.DirectorySeparatorChar & LCase(AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName) & sWrapExt)
                    End If
                End If
                ' Include follows the tick, which in turn follows whether the source file exists.
                AvailableProcs.Item(GetItemString(lstMain, i - 1)).Include = lstMain.GetItemChecked(i - 1)

            Next i

            lstMain.Visible = True
            bLoading = False

        Catch
            ' Resetting bLoading here matters: if it stayed True, every later user tick would be
            ' ignored.
            Call DisplayError("LoadProcList")
            Call FileClose(iFileNum)
            lstMain.Visible = True
            bLoading = False
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after the makefile is fully written. It returns False when nothing is
    ''' included, when the library build step fails, when ServerType is not 1 to 4, or when an error
    ''' occurs.
    ''' </summary>
    Private Function BuildMakeFile(ByRef DebugMode As Boolean,
                                   ByRef ServerType As Short,
                                   ByRef ServerPath As String) As Boolean


        '+++ VERSION INFO
        'lib 3
        'app 2
        '+++


        '*************************************************************************************
        'DESCRIPTION: Build all user libraries and generate wrappers as appropriate.
        '
        'PARAMETERS:
        '*************************************************************************************

        Dim sNewBase As String, sMSCBase As String
        Dim UserObjs As Libraries   'Collection of libraries
        Dim aUserLib As Library     'Library object
        Dim sTotalLib As String
        Dim sProcFolder As String 'Procedures folder of the installation
        Dim sStubSrc As String 'Source MakeStub file to be copied
        Dim sStubDest As String 'Copy target MakeStub file
        Dim iFile As Integer, iStub As Integer
        Dim aFile As ObjectInfo
        Dim sTargetPlatform As String
        Dim sInstPath As String
        Dim aProc As Procedure


        Try

            sNewBase = String.Empty
            sTargetPlatform = String.Empty
            ' sStubDest is the makefile in the working folder. sInstPath, set next, is
            ' Major.MajorRevision of this assembly, for example "9.0" for version 9 with revision
            ' 0, and selects the registry key used to find the install.
            sStubDest = System.IO.Path.Combine(WorkingFolder, sMakeFile)


            'Attempt to identify version
            sInstPath = String.Concat(My.Application.Info.Version.Major, ".", CType(My.Application.Info.Version.MajorRevision, String))


            '*
            '* Build all obsolete user subroutines
            '*

            BuildMakeFile = False
            ' One Library per phase collects the objects of that phase's included procedures.
            UserObjs = New Libraries

            Call UserObjs.Clear()

            ' Only the Include flag is checked here; a procedure can be included without its
            ' source file being present.
            For Each aProc In AvailableProcs

                With aProc
                    'Verify the procedure has been chosen AND
                    'its corresponding FORTRAN file exists
                    If .Include Then
                        ' The library key is the phase followed by "usersub"; phase liq gives
                        ' liqusersub, and a repeated phase reuses that library.
                        If Not UserObjs.Exist(.Phase & sUserSub) Then
                            Call UserObjs.Add(.Phase & sUserSub)
                        End If

                        ' Each object pairs the lowercase source name with its wrapper name;
                        ' SubName Heat gives heat and heatI.
                        Call UserObjs.Item(.Phase & sUserSub).Objects.Add(LCase(.SubName), LCase(.SubName) & sWrapSuffix)

                    End If
                End With

            Next aProc

            ' With no included procedures, nothing is written and the function returns False.
            If UserObjs.Count > 0 Then

                ' sNewBase is handed to Build and later printed as the last block of the makefile.
                BuildMakeFile = UserObjs.Build(sNewBase, DebugMode)

                If BuildMakeFile Then

                    ' Reset to False so that any exit before the final assignment reports failure.
                    BuildMakeFile = False

                    'Select the appropriate makestub file copy command based on ServerType
                    Select Case ServerType
                        ' ServerType 1 or 2 uses makestub.int, 3 uses makestub.axp and 4 uses
                        ' makestub.aix; any other value leaves sTargetPlatform empty.
                        Case 1, 2
                            sTargetPlatform = sStubPC
                        Case 3
                            sTargetPlatform = sStubAXP
                        Case 4
                            sTargetPlatform = sStubAIX
                    End Select 'ServerType

                    ' An empty platform leads to ExitDoNothing, so an unknown ServerType writes no
                    ' makefile.
                    If Not String.IsNullOrEmpty(sTargetPlatform) Then

                        ' Any old makefile is removed first. The stub source is then taken from
                        ' the Procedures folder under the install root, read from the machine
                        ' registry key for sInstPath.
                        If Dir(sStubDest) <> vbNullString Then Call Kill(sStubDest)

                        'Check where to find makestub file for INTEL systems
                        sProcFolder = Registry.LocalMachine.OpenSubKey("Software\Belnelia\AMSYSTEM\" & sInstPath & "\Dir", False).GetValue("Root").ToString & sAMProcFolder
                        'Construct file name
                        sStubSrc = sProcFolder & Path.DirectorySeparatorChar & "makestub." & sTargetPlatform

                        'Select the appropriate makestub file copy command based on Server Type

                        Call FileCopy(sStubSrc, sStubDest)
                        ' Output mode truncates the file just copied, so it starts with these
                        ' build-switch lines; the stub text is appended afterwards. The makefile
                        ' ends up as header, stub, path settings, then sNewBase.
                        iStub = FreeFile()
                        Call FileOpen(iStub, sStubDest, OpenMode.Output)
                        Call PrintLine(iStub, "INTEL_FORTRAN = 1")
                        Call PrintLine(iStub, "# Uncomment this line for VC9 compatibility")
                        Call PrintLine(iStub, "USING_VC9 = 1")
                        Call PrintLine(iStub, "!ifndef USING_VC9")
                        Call PrintLine(iStub, "# Uncomment this line for VC8 compatibility")
                        Call PrintLine(iStub, "#USING_VC8 = 1")
                        Call PrintLine(iStub, "!ifndef USING_VC8")
                        Call PrintLine(iStub, "# Uncomment this line for VC6 compatiblity")
                        Call PrintLine(iStub, "#USING_VC6     = 1")
                        Call PrintLine(iStub, "!endif")
                        Call PrintLine(iStub, "!endif")
                        Call FileClose(iStub)

                        ' Reopened for append on the same number so the header just written is
                        ' kept.
                        Call FileOpen(iStub, sStubDest, OpenMode.Append)

                        iFile = FreeFile()
                        Call FileOpen(iFile, sStubSrc, OpenMode.Input)
                        ' Reads the whole stub source in one InputString call; FileLen gives the
                        ' length, converted to Integer.
                        Call PrintLine(iStub, InputString(iFile, CType(FileLen(sStubSrc), Integer)))
                        Call FileClose(iFile)

                        Call FileClose(iStub)

                        ' Each section is appended after the one before, so the writes must stay
                        ' in this order.
                        Call FileOpen(iStub, sStubDest, OpenMode.Append)
                        'Write out obsolete user subroutines target information
                        Call PrintLine(iStub, String.Empty)

                        'Strictly for Intel machines >> requires path to amsys dir and AP_TUNING_SUPPORT as an env var
                        If ServerType < 4 Then
                            ' ServerType 1 to 3 get backslash paths built from the local
                            ' Procedures folder.
                            Call PrintLine(iStub, "ATUTCFORPATH        = " & sProcFolder & Path.DirectorySeparatorChar)
                            Call PrintLine(iStub, "ATUTCFORINCLUDEPATH = " & sProcFolder & Path.DirectorySeparatorChar & "")
                            ' With ServerPath C:\srv this writes "C:\srv\ ". The trailing space
                            ' keeps the backslash from ending the line, where make would treat it
                            ' as a line continuation.
                            Call PrintLine(iStub, "ATUTBINPATH         = " & ServerPath & "\ ")
                        Else
                            ' ServerType 4 gets slash paths relative to ServerPath; with
                            ' /opt/x/bin the sources are looked up in /opt/x/bin/../procedures/.
                            Call PrintLine(iStub, "ATUTCFORPATH        = " & ServerPath & "/../procedures/")
                            Call PrintLine(iStub, "ATUTCFORINCLUDEPATH = " & Chr(34) & ServerPath & "/../procedures" & Chr(34))
                            Call PrintLine(iStub, "ATUTBINPATH         = " & ServerPath & "/")
                        End If

                        Call PrintLine(iStub, "")
                        ' The targets come from sNewBase, filled by the library build above.
                        Call PrintLine(iStub, sNewBase)
                        Call FileClose(iStub)

                        ' For any server other than 1, the build happens elsewhere, so the user is
                        ' shown the files to copy.
                        If ServerType > 1 Then

                            sMSCBase = String.Empty

                            For Each aUserLib In UserObjs

                                sTotalLib = String.Empty

                                For Each aFile In aUserLib.Objects
                                    If sTotalLib = String.Empty Then
                                        ' An object heat gives the line "  heat.f, heatI.f",
                                        ' naming both source and wrapper; libraries without
                                        ' objects add no line.
                                        sTotalLib = "  " & aFile.SourceName & ".f, " & aFile.WrapperName & sExt
                                    Else
                                        sTotalLib = sTotalLib & vbCrLf & "  " & aFile.SourceName & ".f, " & aFile.WrapperName & sExt
                                    End If
                                Next aFile

                                If sTotalLib <> String.Empty Then
                                    If sMSCBase = String.Empty Then
                                        sMSCBase = sTotalLib
                                    Else
                                        sMSCBase = sMSCBase & vbCrLf & sTotalLib
                                    End If
                                End If

                            Next aUserLib

                            ' The makefile itself is added to the copy list only when at least one
                            ' source file is listed.
                            If sMSCBase <> String.Empty Then sMSCBase = sMSCBase & vbCrLf & "  MakeUserCode"

                            If sMSCBase <> String.Empty Then
                                Call MsgBox("Please copy the following ASCII files" & vbCrLf & "to the remote server:" & vbCrLf & vbCrLf & sMSCBase & vbCrLf & vbCrLf & "and build using the following command:" & vbCrLf & vbCrLf & "  PC/AlphaNT: nmake -f MakeUserCode" & vbCrLf & "  AIX: make -f MakeUserCode", vbInformation, "Build Makefile")
                            End If
                        End If  'ServerType > 1

                    Else

                        'Nothing file can be built
                        GoTo ExitDoNothing

                    End If

                    ' Reached only after every write succeeded.
                    BuildMakeFile = True

                Else

                    'Obsolete user subroutines were NOT built successfully
                    GoTo ExitDoNothing

                End If

            Else

                'Nothing file can be built
                GoTo ExitDoNothing

            End If

            'Destroy collection object
            UserObjs = Nothing

            Exit Function


' BuildMakeFile is still False here, so callers see a failure without any message.
ExitDoNothing:

            'Destroy all relevant objects
            UserObjs = Nothing

            Exit Function

        Catch

            ' The result is the last value assigned before the error, which is False at every
            ' point before the success assignment.
            Call DisplayError("BuildMakeFile")

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Asks for build options, then calls BuildMakeFile. For server type 1 it also writes
    ''' BuildDLL.bat with one build section per phase that has included procedures, and starts it.
    ''' </summary>
    Private Sub BuildDLL()

        'Version information
        '+++
        'app 1
        'lib 1
        '+++

        Dim aProc As Procedure
        Dim UserSubLibs As Procedures
        Dim aUserSublib As Procedure
        Dim UserDLL As Integer
        Dim aDialogBuildOptions As DialogBuildOptions


        Try

            ' Used only as a set of distinct phases; the phase is stored as the entry's name and
            ' the other fields are left empty.
            UserSubLibs = New Procedures 'Phases with user subroutines
            aDialogBuildOptions = New DialogBuildOptions  'Build options dialog form object

            With aDialogBuildOptions
                'Set form default build options
                .StartPosition = Windows.Forms.FormStartPosition.CenterParent
                ' Dialog defaults: server type 1 with the host application's path; the user may
                ' change both.
                .ServerType = 1
                .ServerPath = Application.Path
                'Display dialog and wait for user interaction
                .ShowDialog()
            End With 'aDialogBuildOptions

            ' On cancel nothing is written, and the form was never disabled.
            If aDialogBuildOptions.Cancel Then

                'Select operation was cancelled by the user
                Call MsgBox("Build operation was cancelled.", vbInformation, "Build User Library")

                'Destroy all relevant objects
                UserSubLibs = Nothing

                aDialogBuildOptions.Close()
                aDialogBuildOptions = Nothing


                Exit Sub

            Else

                ' Disabled so the list and buttons cannot change the included set while files are
                ' written.
                Me.Enabled = False

                'Phases to populate
                For Each aProc In AvailableProcs
                    'Verify the procedure has been chosen AND
                    'its corresponding FORTRAN file exists
                    If (aProc.Include) And (Not UserSubLibs.Exist(aProc.Phase)) Then
                        ' Each phase is added once, so a phase with several included procedures
                        ' gets one batch section.
                        Call UserSubLibs.Add(aProc.Phase, String.Empty, String.Empty, String.Empty)
                    End If
                Next aProc

                ' A batch file is written only for ServerType 1, and only once BuildMakeFile has
                ' written the makefile. Other server types get only the makefile and the copy
                ' instructions shown by BuildMakeFile.
                'Write batch file to build user library
                If BuildMakeFile(aDialogBuildOptions.DebugMode, aDialogBuildOptions.ServerType, aDialogBuildOptions.ServerPath) AndAlso aDialogBuildOptions.ServerType = 1 Then

                    'Create batch file with instructions to build user library
                    If Dir(Path.Combine(WorkingFolder, sBuildBAT)) <> vbNullString Then Call Kill(Path.Combine(WorkingFolder, sBuildBAT))

                    ' Output mode replaces any earlier file; the Kill above also removes it.
                    UserDLL = FreeFile()
                    Call FileOpen(UserDLL, Path.Combine(WorkingFolder, sBuildBAT), OpenMode.Output)
                    'Form batch file
                    Call PrintLine(UserDLL, "@ECHO OFF")

                    For Each aUserSublib In UserSubLibs
                        Call PrintLine(UserDLL, "ECHO Preparing for " & aUserSublib.Name & "usersub.dll")
                        ' For WorkingFolder D:\work\proj these lines write "D:" and then "CD
                        ' \work\proj", changing drive before directory; this expects a path that
                        ' starts with a drive letter.
                        Call PrintLine(UserDLL, VB.Left(WorkingFolder, 2))
                        Call PrintLine(UserDLL, "CD " & VB.Right(WorkingFolder, (Len(WorkingFolder) - 2)))
                        ' Sets up the compiler and linker environment, trying the newest
                        ' environment variable first and falling through to older ones; if none is
                        ' set, control reaches :Make unchanged.
                        Call PrintLine(UserDLL, "if ""%VS120COMNTOOLS%"" == """" goto TryVS110")
                        Call PrintLine(UserDLL, "call ""%VS120COMNTOOLS%\vsvars32.bat""")
                        Call PrintLine(UserDLL, "goto IFORT")
                        Call PrintLine(UserDLL, ":TryVS110")
                        Call PrintLine(UserDLL, "if ""%VS110COMNTOOLS%"" == """" goto TryVS100")
                        Call PrintLine(UserDLL, "call ""%VS110COMNTOOLS%\vsvars32.bat""")
                        Call PrintLine(UserDLL, "goto IFORT")
                        Call PrintLine(UserDLL, ":TryVS100")
                        Call PrintLine(UserDLL, "if ""%VS100COMNTOOLS%"" == """" goto TryVS90")
                        Call PrintLine(UserDLL, "call ""%VS100COMNTOOLS%\vsvars32.bat""")
                        Call PrintLine(UserDLL, "goto IFORT")
                        Call PrintLine(UserDLL, ":TryVS90")
                        Call PrintLine(UserDLL, "call ""%VS90COMNTOOLS%\vsvars32.bat""")
                        Call PrintLine(UserDLL, ":IFORT")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER15%"" == """" goto TryIF14")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER15%\\bin\ifortvars.bat"" ia32")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF14")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER14%"" == """" goto TryIF13")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER14%\\bin\ifortvars.bat"" ia32")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF13")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER13%"" == """" goto TryIF120")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER13%\\bin\ifortvars.bat"" ia32")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF120")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER120%"" == """" goto TryIF12")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER120%\\bin\ifortvars.bat"" ia32")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF12")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER12%"" == """" goto TryIF110")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER12%\\bin\ifortvars.bat"" ia32")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF110")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER110%"" == """" goto TryIF11")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER110%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF11")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER11%"" == """" goto TryIF102")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER11%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF102")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER102%"" == """" goto TryIF101")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER102%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF101")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER101%"" == """" goto TryIF100")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER101%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF100")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER100%"" == """" goto TryIF10")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER100%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF10")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER10%"" == """" goto TryIF91")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER10%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF91")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER91%"" == """" goto TryIF90")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER91%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, "goto Make")
                        Call PrintLine(UserDLL, ":TryIF90")
                        Call PrintLine(UserDLL, "if ""%IFORT_COMPILER90%"" == """" goto Make")
                        Call PrintLine(UserDLL, "call ""%IFORT_COMPILER90%\IA32\bin\ifortvars.bat""")
                        Call PrintLine(UserDLL, ":Make")
                        ' Every phase section runs the same makefile, which holds the targets for
                        ' all libraries.
                        Call PrintLine(UserDLL, "nmake INTEL_FORTRAN=""1"" -f Makeusercode")
                    Next aUserSublib

                    ' Intermediate objects, export and import libraries are deleted once, after
                    ' all sections have run.
                    Call PrintLine(UserDLL, "ECHO Deleting temporary/intermediate files")
                    Call PrintLine(UserDLL, "DEL /Q /F *.obj")
                    Call PrintLine(UserDLL, "DEL /Q /F *.exp")
                    Call PrintLine(UserDLL, "DEL /Q /F *.lib")
                    Call PrintLine(UserDLL, "ECHO.")
                    Call PrintLine(UserDLL, "ECHO Build Complete")
                    Call PrintLine(UserDLL, "ECHO.")
                    Call PrintLine(UserDLL, "PAUSE")
                    Call FileClose(UserDLL)

                    ' Started only if the batch file is actually on disk.
                    If Dir(Path.Combine(WorkingFolder, sBuildBAT)) <> vbNullString Then RunBuildScript()

                End If

                ' Re-enabled right after launching, without waiting for the batch file to finish.
                Me.Enabled = True

            End If  'aDialogBuildOptions.Cancel

            'Destroy all relevant objects
            UserSubLibs = Nothing

            aDialogBuildOptions.Close()
            aDialogBuildOptions = Nothing


            Exit Sub


        Catch
            ' Re-enabling here keeps the form usable after a failure part-way through the build.
            Call DisplayError("BuildDLL")
            Me.Enabled = True
            Exit Sub
        End Try

    End Sub 'BuildDLL

    ''' <summary>
    ''' Shell starts the batch file and returns at once; its console window stays open because of
    ''' the PAUSE at the end.
    ''' </summary>
    Private Sub RunBuildScript()

        Try

            Call Shell(Path.Combine(WorkingFolder, sBuildBAT), AppWinStyle.NormalFocus)

        Catch
            Call DisplayError("RunbuildScript")
            Exit Sub
        End Try
    End Sub

#End Region

#Region "Control Event Procedures"


    ''' <summary>
    ''' Index is the button's position in the cmdMain control array: 0 opens the editor, 1 builds
    ''' and 2 closes.
    ''' </summary>
    Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
        Dim Index As Short = cmdMain.GetIndex(eventSender)

        Try

            Select Case Index
                Case 0 'pushbutton: Edit Source
                    Dim iRet As Integer
                    ' Opens the selected procedure's working copy of its source,
                    ' WorkingFolder\SubName.f, in the editor named by sEditor.
                    iRet = Shell(sEditor & " " & WorkingFolder & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, lstMain.SelectedIndex)).SubName & sExt, AppWinStyle.NormalFocus)

                Case 1 'pushbutton: Build User Subroutine Library
                    ' The topmost state is dropped while building so the options dialog and
                    ' message boxes can appear in front, and it is restored afterwards.
                    MakeFormNotTopMost(Me)
                    Call BuildDLL()
                    MakeFormTopMost(Me)

                Case 2 'pushbutton: Close
                    Dim iRet As Integer
                    Dim i As Integer
                    If UncheckProcs Then
                        ' Defaults to No, so pressing Enter keeps the files.
                        iRet = MsgBox("Unchecked procedures will have their source file DELETED from working folder" & vbCrLf & vbCrLf & "***Consider making a copy elsewhere for safekeeping.***" & vbCrLf & vbCrLf & "Do you wish to delete the source file(s) now?", (MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), "Delete Procedure")
                        If iRet = MsgBoxResult.Yes Then
                            With lstMain
                                For i = 1 To .Items.Count
                                    Dim sProcFileName As String
                                    sProcFileName = WorkingFolder & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, i - 1)).SubName
                                    ' Only procedures that are unticked and whose source exists
                                    ' lose their source and wrapper; ticked ones are never
                                    ' touched.
                                    If .GetItemChecked(i - 1) = False And (Dir(sProcFileName & sExt, FileAttribute.Normal) <> vbNullString) Then
                                        Call Kill(sProcFileName & sExt)
                                        If Dir(sProcFileName & sWrapExt, FileAttribute.Normal) <> vbNullString Then
                                            Call Kill(sProcFileName & sWrapExt)
                                        End If
                                    End If
                                Next i
                            End With
                        End If
                    End If
                    ' The form is hidden rather than closed, so AvailableProcs and UncheckProcs
                    ' survive for the next time it is shown.
                    Me.Hide()
            End Select

        Catch
            Call DisplayError("cmdMain_Click")
            Exit Sub
        End Try

    End Sub

    Private Sub FormProcOrg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        MakeFormTopMost(Me)
    End Sub

    Private Sub FormProcOrg_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The cancel flag is read and written back unchanged, so closing always goes ahead; this
        ' handler only drops the topmost state.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        MakeFormNotTopMost(Me)
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Releases the host object and the catalogue; afterwards Application and AvailableProcs are
    ''' Nothing.
    ''' </summary>
    Private Sub Form_Terminate_Renamed()
        Flowsheet = Nothing
        Simulation = Nothing
        mvarApplication = Nothing
        AvailableProcs = Nothing
    End Sub
    ''' <summary>
    ''' Reacts to user ticks: ticking copies a fresh template and wrapper into the working folder,
    ''' and unticking flags the existing source for deletion at Close.
    ''' </summary>
    Private Sub lstMain_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstMain.ItemCheck
        Try

            Dim Index As Integer = eventArgs.Index
            Dim sProcFileName As String
            Dim iRet As Integer

            sProcFileName = WorkingFolder & Path.DirectorySeparatorChar &
                AvailableProcs.Item(GetItemString(lstMain, Index)).SubName

            ' The path is built before this test, so the lookup runs even during loading.
            If bLoading = True Then Exit Sub

            With lstMain
                ' Finds the entry by list index plus one, which is correct because LoadProcList
                ' fills the list in collection order.
                AvailableProcs.Item(Index + 1).Include = (eventArgs.NewValue = CheckState.Checked)
                ' ItemCheck fires before the state changes, so GetItemChecked still returns the
                ' old state; False here means the item is being ticked.
                If .GetItemChecked(Index) = False Then
                    'check - copy the procedure template and its wrapper to the working folder
                    If Dir(sProcFileName & sExt, FileAttribute.Normal) <> vbNullString Then
                        ' Answering No keeps the existing file and stops here; the tick itself
                        ' still takes effect.
                        iRet = MsgBox("A source file for the procedure" & vbCrLf & AvailableProcs.Item(GetItemString(lstMain, Index)).Name & " already exists." & vbCrLf & vbCrLf & "Do you wish to overwrite this" & vbCrLf & "file with a new template?", (MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), "Include Procedure")
                        If iRet = MsgBoxResult.No Then Exit Sub
                        Call Kill(sProcFileName & sExt)
                        If Dir(sProcFileName & sWrapExt, FileAttribute.Normal) <> vbNullString Then
                            Call Kill(sProcFileName & sWrapExt)
                        End If
                    End If

                    ' Creates the working folder if missing so the copies below have a target.
                    If Dir(WorkingFolder, FileAttribute.Directory) = vbNullString Then Call MkDir(WorkingFolder)

                    ' Copies from ProcDefs under the executable's folder, lowercasing the target
                    ' name as BuildMakeFile's object names do.
                    Call FileCopy(My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & sProcDefs & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, Index)).SubName & sExt,
                                  WorkingFolder & Path.DirectorySeparatorChar & LCase(AvailableProcs.Item(GetItemString(lstMain, Index)).SubName) & sExt)
                    Call FileCopy(My.Application.Info.DirectoryPath & Path.DirectorySeparatorChar & sProcDefs & Path.DirectorySeparatorChar & AvailableProcs.Item(GetItemString(lstMain, Index)).SubName & sWrapExt,
                                  WorkingFolder & Path.DirectorySeparatorChar & LCase(AvailableProcs.Item(GetItemString(lstMain, Index)).SubName) & sWrapExt)

                    Call MsgBox("The source file " & LCase(AvailableProcs.Item(GetItemString(lstMain, Index)).SubName) & ".f" & vbCrLf & "for procedure " & AvailableProcs.Item(GetItemString(lstMain, Index)).Name & vbCrLf & "along with its respective wrapper has" & vbCrLf & "been copied to " & WorkingFolder, vbInformation, "Add Procedure To Build")
                Else
                    'uncheck - the source file may be deleted when the form is closed
                    If Dir(sProcFileName & sExt, FileAttribute.Normal) <> vbNullString Then
                        ' Files are not deleted here; deletion is only offered when Close is
                        ' pressed.
                        UncheckProcs = True
                    End If
                End If
            End With

            Exit Sub

        Catch
            Call DisplayError("lstMain_ItemCheck")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Opens the context help topic through the host's simulation object, so Application must have
    ''' been set.
    ''' </summary>
    Private Sub F1_overall(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Application.Simulation.ShowContextHelp("chmlibref", 113)
    End Sub

    ''' <summary>
    ''' Edit and Build are enabled only while at least one item is ticked; the loop stops at the
    ''' first tick it finds.
    ''' </summary>
    Private Sub tmrMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMain.Tick
        Dim iline As Integer
        cmdMain.Item(0).Enabled = False
        cmdMain.Item(1).Enabled = False
        For iline = 1 To lstMain.Items.Count
            If lstMain.GetItemChecked(iline - 1) = True Then
                cmdMain.Item(0).Enabled = True
                cmdMain.Item(1).Enabled = True
                Exit For
            End If
        Next
    End Sub

#End Region

End Class
