' Shows the demos found under the Examples folder beside the application and opens one through the
' host application object. The Load event calls LoadDemos. It reads each subfolder's demo.id file
' (first line is the display name, the rest is the description) and looks for an input file for
' that demo. It then fills the list, which is keyed by display name. Opening a demo copies its
' folder into WorkingFolder if that folder is absent, then asks the host to open the input file. A
' timer keeps the Open button enabled only when that input file can be reached.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class FormDemoOrg
	Inherits System.Windows.Forms.Form

    Private mvarApplication As Object
	Private mvarProblemName As String
	Private mvarWorkingFolder As String
	Private Flowsheet As Object
	Private Simulation As Object

	Private AvailableDemos As Demos = New Demos

    ''' <summary>
    ''' Path relative to the install folder. It begins with a separator because it is joined to
    ''' DirectoryPath by plain concatenation.
    ''' </summary>
    Private Const sDemoDir As String = "\..\Examples\"
    Private Const sFileID As String = "demo.id"
    ''' <summary>
    ''' Extensions allowed for a demo's input file, separated by pipes. They are tested as
    ''' substrings with Like "*ext*", not split into a list.
    ''' </summary>
    Private Const sValidInput As String = ".ada|.adb|.cra|.crb|.sma|.smb|.acmf|.acmd"

    Private IsInitializing As Boolean

    Private m_ControlContext As Object
    Public Property ControlContext() As Object
        Get
            ControlContext = m_ControlContext
        End Get
        Set(ByVal Value As Object)
            m_ControlContext = Value
        End Set
    End Property

    Private mOCXhWnd As Integer
    Public Property OCXhWnd() As Integer
        Get
            OCXhWnd = mOCXhWnd
        End Get
        Set(ByVal Value As Integer)
            mOCXhWnd = Value
            ' Sets the caption of the window with this handle, not the caption of this form.
            ChromShared.General.SetWindowText(Value, "Demo Organizer")
        End Set
    End Property

    Public Property WorkingFolder() As String
		Get
			WorkingFolder = mvarWorkingFolder
		End Get
		Set(ByVal Value As String)
			mvarWorkingFolder = Value
		End Set
	End Property

	Public Property ProblemName() As String
		Get
			ProblemName = mvarProblemName
		End Get
		Set(ByVal Value As String)
			mvarProblemName = Value
		End Set
	End Property

    ''' <summary>
    ''' Late-bound under Option Strict Off, so the value must expose Simulation, and that must
    ''' expose Flowsheet, or the setter fails at run time.
    ''' </summary>
    Public Property Application() As Object
        Get
            Application = mvarApplication
        End Get
        Set(ByVal Value As Object)
            mvarApplication = Value
            Simulation = mvarApplication.Simulation
            Flowsheet = Simulation.Flowsheet
        End Set
    End Property
    Private Sub LoadDemos()
        Dim iInput As Integer
        Try
            'This routine interrogates the demo.id files in the
            'subfolders of the sub directory the application is installed into
            Dim sLine, sFName As String
            ' Clearing first means a repeated load does not leave stale or duplicate entries.
            AvailableDemos.Clear()
            ' Dir with the Directory attribute also returns plain files, so the GetAttr test below
            ' keeps only real subfolders.
            sFName = Dir(My.Application.Info.DirectoryPath & sDemoDir, FileAttribute.Directory)
            Do Until sFName = ""
                If Not sFName Like "." And Not sFName Like ".." And (GetAttr(My.Application.Info.DirectoryPath & sDemoDir & sFName) And FileAttribute.Directory) = FileAttribute.Directory Then
                    ' File.Exists is used here instead of Dir because a nested Dir call would
                    ' reset the folder enumeration that this loop is walking.
                    If System.IO.File.Exists(IO.Path.Combine(My.Application.Info.DirectoryPath & sDemoDir & sFName, sFileID)) Then
                        iInput = FreeFile()
                        FileOpen(iInput, IO.Path.Combine(My.Application.Info.DirectoryPath & sDemoDir & sFName, sFileID), OpenMode.Input)
                        Dim sName, sDescription As String
                        ' The first line is the display name. An empty demo.id makes LineInput
                        ' raise an error, which ends the whole load in the Catch block.
                        sLine = LineInput(iInput)
                        sName = Trim(sLine)
                        sDescription = String.Empty
                        Do While Not EOF(iInput)
                            sLine = LineInput(iInput)
                            If sDescription = String.Empty Then
                                sDescription = Trim(sLine)
                            Else
                                sDescription = sDescription & vbCrLf & Trim(sLine)
                            End If
                        Loop
                        ' Demos are matched by display name, so when two folders share a name only
                        ' the first one enumerated is kept.
                        If Not AvailableDemos.Exist(sName) Then AvailableDemos.Add(sFName, sName, sDescription, "")
                        ' This close is reached only when reading succeeds. The Catch block closes
                        ' the same file number if an error occurs.
                        FileClose(iInput)
                    End If
                End If
                sFName = Dir()
            Loop

            'Now we search for the input file for this particular demo
            Dim foundDemo As Demo
            ' Second pass, run after the folder enumeration has finished, so each demo can start
            ' its own Dir listing.
            For Each foundDemo In AvailableDemos
                With foundDemo
                    Dim fName As String = Dir(My.Application.Info.DirectoryPath & sDemoDir & .Path & IO.Path.DirectorySeparatorChar, FileAttribute.Normal)
                    While fName <> String.Empty
                        If InStr(1, fName, ".", CompareMethod.Text) > 0 Then
                            ' The text before the first dot must match the folder name, and the
                            ' text after the last dot must appear in sValidInput. Option Compare
                            ' Text makes both tests case-insensitive. For example, in folder Flash
                            ' the file flash.v2.ada matches: its base is flash and its extension
                            ' is ada.
                            If sValidInput Like "*" & Mid(fName, InStrRev(fName, ".", Compare:=CompareMethod.Text) + 1) & "*" And VB.Left(fName, InStr(1, fName, ".", CompareMethod.Text) - 1) Like .Path Then
                                ' The first matching file wins. A demo with no match keeps its
                                ' empty input file, which later keeps the Open button disabled.
                                .InputFile = fName
                                Exit While
                            End If
                        End If
                        fName = Dir()
                    End While
                End With
            Next
            ' Hidden while refilling. Selecting index 0 raises SelectedIndexChanged, which shows
            ' that demo's description.
            With Me.lstMain
                .Visible = False
                .Items.Clear()
                For Each foundDemo In AvailableDemos
                    .Items.Add(foundDemo.Name)
                Next
                .Visible = True
                If .Items.Count > 0 Then .SelectedIndex = 0
            End With
        Catch
            Call ChromShared.General.DisplayError("LoadDemos")
            FileClose(iInput)
        End Try
    End Sub

    ''' <summary>
    ''' Index is the display name taken from the list, not a numeric position.
    ''' </summary>
    Private Sub CopyDemo(ByRef Index As String)
        Try
            'Copy the demo files to the Working Folder
            Dim sDestination As String = IO.Path.Combine(WorkingFolder, AvailableDemos.Item(Index).Path)
            ' Files are copied only when the destination folder does not exist. An existing folder
            ' is reused as it stands and is not refreshed.
            If Dir(sDestination, FileAttribute.Directory) = "" Then
                MsgBox("The directory " & sDestination & vbCrLf & _
                   "will be automatically created to contain" & vbCrLf & _
                   "the demonstration files before opening.", MsgBoxStyle.Information, "Open Demo")
                MkDir(sDestination)
                Dim fname As String
                Dim sDemoSource As String = My.Application.Info.DirectoryPath & sDemoDir & AvailableDemos.Item(Index).Path & IO.Path.DirectorySeparatorChar
                ' Dir with the Normal attribute lists files only, so subfolders of a demo are not
                ' copied.
                fname = Dir(sDemoSource, FileAttribute.Normal)
                Do Until fname = ""
                    FileCopy(IO.Path.Combine(sDemoSource, fname), IO.Path.Combine(sDestination, fname))
                    fname = Dir()
                Loop
            Else
                MsgBox("The directory " & sDestination & " containing the demonstration files is already present." & vbCrLf & vbCrLf & _
                    "The input file at this location will be opened.", MsgBoxStyle.Information, "Open Demo")
            End If
            Me.Hide()
            'Open the input file
            Application.ActiveDocument.ScriptIsRunning = False
            Application.OpenDocument(IO.Path.Combine(sDestination, AvailableDemos.Item(Index).InputFile))
            Application.Visible = True
        Catch
            Call ChromShared.General.DisplayError("CopyDemo")
        End Try
    End Sub

	Private Sub F1_overall(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Application.Simulation.ShowContextHelp("chmref", 433)
	End Sub

	Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
		' Button 0 opens the selected demo and button 1 only hides the form.
		Dim Index As Short = cmdMain.GetIndex(eventSender)
		Dim hit As String
        Try
            Select Case Index
                Case 0
                    hit = VB6.GetItemString(lstMain, lstMain.SelectedIndex)
                    Call CopyDemo(hit)
                Case 1
                    Me.Hide()
            End Select
        Catch
            Call ChromShared.General.DisplayError("cmdMain_Click")
        End Try
    End Sub

	Private Sub FormDemoOrg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call LoadDemos()
        Call ChromShared.General.MakeFormTopMost(Me)
    End Sub

	Private Sub FormDemoOrg_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Cancel is read and written back unchanged, so closing is never prevented. The handler
		' only drops the top-most state.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Call ChromShared.General.MakeFormNotTopMost(Me)

		eventArgs.Cancel = Cancel
	End Sub

	Private Sub Form_Terminate_Renamed()
		' Releases the cached host object references so they are no longer held by the form.
		Flowsheet = Nothing
		Simulation = Nothing
		mvarApplication = Nothing
	End Sub

	Private Sub lstMain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMain.SelectedIndexChanged
		If IsInitializing Then Exit Sub
		' The list text is the display name, which is the key into AvailableDemos.
		If lstMain.Items.Count > 0 Then txtMain.Text = AvailableDemos.Item(VB6.GetItemString(lstMain, lstMain.SelectedIndex)).Description
	End Sub

	Private Sub lstMain_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMain.DoubleClick
        ' Runs the button-state check at once, so the test below does not depend on the last timer
        ' tick.
        Call tmrMain_Tick(tmrMain, New System.EventArgs())
		If lstMain.Items.Count > 0 And cmdMain(0).Enabled = True Then
			Call cmdMain_Click(cmdMain(0), New System.EventArgs())
		Else
            MsgBox("Folder of the same name as" & vbCrLf & "the demonstration file already" & vbCrLf & "exists in current working" & vbCrLf & "folder." & vbCrLf & vbCrLf & "Please delete and try again", MsgBoxStyle.Information, "Demonstration Organizer")
		End If
	End Sub

	''' <summary>
	''' Polls the working folder. If the demo folder is absent, Open is enabled only when an input
	''' file was found during loading. If the folder is present, Open is enabled only when that
	''' input file exists inside it. For example, an existing folder missing flash.ada leaves Open
	''' disabled.
	''' </summary>
	Private Sub tmrMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMain.Tick
		Dim fName As String
		If lstMain.SelectedIndex >= 0 Then
			'See if the demo files are already in the Working Folder
			fName = System.IO.Path.Combine(WorkingFolder, AvailableDemos.Item(VB6.GetItemString(lstMain, lstMain.SelectedIndex)).Path)
			If Dir(fName, FileAttribute.Directory) = "" Then
				cmdMain(0).Enabled = Not AvailableDemos.Item(VB6.GetItemString(lstMain, lstMain.SelectedIndex)).InputFile = ""
			Else
				cmdMain(0).Enabled = Not Dir(System.IO.Path.Combine(fName, AvailableDemos.Item(VB6.GetItemString(lstMain, lstMain.SelectedIndex)).InputFile), FileAttribute.Normal) = ""
			End If
		Else
			cmdMain(0).Enabled = False
		End If
	End Sub


End Class
