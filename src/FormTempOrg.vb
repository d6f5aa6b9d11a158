' Lets the user pick a template from the application's Templates folder and start a new problem
' from it. LoadTemplates runs on Load, reading each template subfolder's id file into
' AvailableTemplates and listing the names. A timer keeps the copy button enabled only while a
' name is selected. Copying asks for a new directory name, creates that directory under
' WorkingFolder, copies the template's input file into it and opens the copy through the
' late-bound Application object. Application must be set before copying or asking for help,
' because both go through it.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ChromShared
Imports ChromShared.General
Imports Microsoft.VisualBasic.Compatibility.VB6.Support

Partial Friend Class FormTempOrg
	Inherits System.Windows.Forms.Form
	
	Private mvarApplication As Object
    Private mvarProblemName As String
    Private mvarWorkingFolder As String
	
	Private Flowsheet As Object
	Private Simulation As Object
    Private AvailableTemplates As New Demos

    Private IsInitializing As Boolean = True
    Private FrmInputBox As InputBoxForm

    ''' <summary>
    ''' Template folders sit directly under the executable's directory, e.g. "&lt;app
    ''' dir&gt;\Templates\&lt;folder&gt;\temp.id".
    ''' </summary>
    Private Const sTempDir As String = "\Templates\"
    Private Const sFileID As String = "temp.id"
    Private Const sTempName As String = "Templt"
    ''' <summary>
    ''' A copied file's extension is accepted when it appears anywhere in this pipe-separated list,
    ''' tested with Like "*" &amp; Extension &amp; "*".
    ''' </summary>
    Private Const sValidInput As String = ".ada|.adb|.cra|.crb|.sma|.smb|.acmf|.acmd"


    Public Property WorkingFolder() As String
        Get
            WorkingFolder = mvarWorkingFolder
        End Get
        Set
            mvarWorkingFolder = Value
        End Set
    End Property

    Public Property ProblemName() As String
        Get
            ProblemName = mvarProblemName
        End Get
        Set
            mvarProblemName = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this also caches the Simulation and Flowsheet objects reached from it through late
    ''' binding, so the assigned object must expose Simulation.Flowsheet or the setter throws.
    ''' </summary>
    Public Property Application() As Object
        Get
            Application = mvarApplication
        End Get
        Set
            mvarApplication = Value
            Simulation = mvarApplication.Simulation
            Flowsheet = Simulation.Flowsheet
        End Set
    End Property

    Private Sub LoadTemplates()
        Dim KeyID As Integer
        Try

            Dim Item As Demo
            Dim FileName As String
            Dim TextLine As String

            AvailableTemplates.Clear()

            Dim TemplateName As String
            Dim Description As String

            ' Dir with FileAttribute.Directory returns plain files as well as folders, so each
            ' entry is checked with GetAttr below, and "." and ".." are skipped.
            FileName = Dir(My.Application.Info.DirectoryPath & sTempDir, FileAttribute.Directory)
            While FileName <> ""
                If Not FileName Like "." And Not FileName Like ".." And (GetAttr(My.Application.Info.DirectoryPath & sTempDir & FileName) And FileAttribute.Directory) = FileAttribute.Directory Then
                    ' Only folders that contain the id file count as templates; any other folder
                    ' is ignored.
                    If IO.File.Exists(My.Application.Info.DirectoryPath & sTempDir & FileName & IO.Path.DirectorySeparatorChar & sFileID) Then

                        KeyID = FreeFile()

                        FileOpen(KeyID, My.Application.Info.DirectoryPath & sTempDir & FileName & IO.Path.DirectorySeparatorChar & sFileID, OpenMode.Input, , OpenShare.Default)

                        ' In the id file, the first line is the template name and every later
                        ' line, trimmed, joins the description with CRLF separators, e.g.
                        ' "Reactor", "Line A", "Line B" gives name "Reactor" and description "Line
                        ' A" CRLF "Line B".
                        TextLine = LineInput(KeyID)
                        TemplateName = Trim(TextLine)
                        Description = ""
                        While Not EOF(KeyID)
                            TextLine = LineInput(KeyID)
                            If Description = "" Then
                                Description = Trim(TextLine)
                            Else
                                Description = Description & vbCrLf & Trim(TextLine)
                            End If
                        End While
                        ' When two folders declare the same template name, only the first one that
                        ' Dir returns is kept.
                        If Not AvailableTemplates.Exist(TemplateName) Then
                            AvailableTemplates.Add(FileName, TemplateName, Description, "")
                        End If
                        FileClose(KeyID)
                    End If
                End If
                FileName = Dir()
            End While

            ' The list is hidden while it is refilled, and then the first entry is selected so the
            ' copy button becomes enabled.
            With lstMain
                .Visible = False
                .Items.Clear()
                For Each Item In AvailableTemplates
                    .Items.Add(Item.Name)
                Next
                .Visible = True
                If .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With

        Catch
            DisplayError("LoadTemplates")
            FileClose(KeyID)
        End Try
    End Sub

    Private Sub CopyTemplate(ByRef Index As String)
        Try

            Dim NewName As String = String.Empty
            Dim FileName As String = String.Empty
            Dim DirName As String = String.Empty

            ' DirName always ends with one separator, so "Work" and "Work\" both give "Work\".
            DirName = IIf(Strings.Right(WorkingFolder, 1) = IO.Path.DirectorySeparatorChar, WorkingFolder, WorkingFolder & IO.Path.DirectorySeparatorChar)

            Dim Counter As Integer = 0

' The prompt repeats until the user cancels or gives a name that does not yet exist as a directory
' under DirName; from the second pass on, the user is first warned that the previous name was
' taken.
inputloop:
            Counter += 1
            If Counter > 1 Then
                MsgBox("The following directory already exists" & vbCrLf & DirName & NewName & vbCrLf & vbCrLf & "Please enter an alternative directory name!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Copy Directory Name")
            End If

            ' The input form is created once and then reused on later copies, so its prompt text
            ' reflects WorkingFolder as it was at that first creation.
            If FrmInputBox Is Nothing Then FrmInputBox = New InputBoxForm("Please enter a name for a new directory" & vbCrLf & "that will be created off the default" & vbCrLf & WorkingFolder, "Copy Directory Name")
            Select Case FrmInputBox.ShowDialog(Me)
                Case Windows.Forms.DialogResult.OK
                    NewName = FrmInputBox.Result
                Case Windows.Forms.DialogResult.Cancel
                    NewName = String.Empty
            End Select
            FrmInputBox.Hide()

            If NewName = "" OrElse Dir(DirName & NewName, FileAttribute.Directory) = "" Then GoTo directorycopy
            GoTo inputloop

directorycopy:
            ' Names that are empty or only whitespace end the copy before any directory is
            ' created.
            If NewName = "" Then Exit Sub
            If NewName.Trim = "" Then Exit Sub

            MkDir(DirName & NewName)

            ' Only the first file whose name starts with "Templt" in the template's folder is
            ' used.
            FileName = Dir(My.Application.Info.DirectoryPath & sTempDir & AvailableTemplates.Item(Index).Path & IO.Path.DirectorySeparatorChar & sTempName & "*", FileAttribute.Normal)

            If FileName <> "" Then
                Dim Extension As String
                If InStr(1, FileName, ".", CompareMethod.Text) > 0 Then

                    ' The extension runs from the first dot to the end, e.g. "Templt.acmf" gives
                    ' ".acmf".
                    Extension = Strings.Right(FileName, Len(FileName) - InStr(1, FileName, ".", CompareMethod.Text) + 1)


                    If sValidInput Like "*" & Extension & "*" Then

                        ' The copy is named after the new directory, e.g. name "Run1" gives
                        ' "Run1\Run1.acmf". The form is hidden and ScriptIsRunning is cleared on
                        ' the active document before the copy is opened.
                        FileCopy(My.Application.Info.DirectoryPath & sTempDir & AvailableTemplates.Item(Index).Path & IO.Path.DirectorySeparatorChar & FileName, WorkingFolder & IO.Path.DirectorySeparatorChar & NewName & IO.Path.DirectorySeparatorChar & NewName & Extension)
                        Me.Hide()
                        Application.ActiveDocument.ScriptIsRunning = False
                        Application.OpenDocument(DirName & NewName & IO.Path.DirectorySeparatorChar & NewName & Extension)
                        Application.Visible = True
                    End If
                End If
            Else
                ' With no matching template file the form still closes, but the new directory has
                ' already been made and stays empty.
                Me.Hide()
            End If
        Catch
            DisplayError("CopyTemplate")
        End Try
    End Sub

    Private Sub F1_overall(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        Application.Simulation.ShowContextHelp("chmref", 432)
    End Sub

    Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
        ' cmdMain is a control array: index 0 copies the selected template and index 1 just hides
        ' the form.
        Dim Index As Short = cmdMain.GetIndex(eventSender)

        Dim Selection As String

        Try
            Select Case Index
                Case 0
                    Selection = GetItemString(lstMain, lstMain.SelectedIndex)
                    CopyTemplate(Selection)
                Case 1
                    Me.Hide()
            End Select
        Catch
            DisplayError("cmdMain_Click")
        End Try
    End Sub


    Private Sub FormTempOrg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadTemplates()

        Call MakeFormTopMost(Me)
    End Sub

    Private Sub FormTempOrg_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The Cancel flag is read and written back unchanged, so closing is never blocked; the
        ' only effect is dropping the topmost state.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


        Call MakeFormNotTopMost(Me)


        eventArgs.Cancel = Cancel
    End Sub

    Private Sub Form_Terminate_Renamed()
        Flowsheet = Nothing
        Simulation = Nothing
        mvarApplication = Nothing
        FrmInputBox = Nothing

    End Sub

    Private Sub lstMain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMain.SelectedIndexChanged

        ' While IsInitializing is True, the description box is not updated when the selection
        ' changes.
        If IsInitializing Then Exit Sub

        If lstMain.Items.Count > 0 Then
            txtMain.Text = AvailableTemplates.Item(GetItemString(lstMain, lstMain.SelectedIndex)).Description
        End If

    End Sub

    Private Sub tmrMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMain.Tick
        ' Polled on each tick rather than driven by list events, so the copy button follows the
        ' selection even when the selection is changed in code.
        cmdMain(0).Enabled = lstMain.SelectedIndex >= 0
    End Sub

End Class
