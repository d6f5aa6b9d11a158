' Opens the host application's organiser and flowsheet dialogs modally, each centred over the host
' window, through the late-bound Application object that the caller must set first. Each dialog
' method checks Application for Nothing. Demos, Templates and Procedures show a message when it is
' missing and pass exceptions to DisplayError. Properties, FlowRecord and FlowCompList do nothing
' when it is missing and let exceptions reach the caller. Each method blocks until the user
' dismisses the dialog, then closes the form.
Option Strict Off
Option Explicit On

Imports ChromShared
Imports Microsoft.VisualBasic.Compatibility.VB6

<System.Runtime.InteropServices.ProgId("Chrom380_Utilities.Utils")> Public Class Utils

    ''' <summary>
    ''' Late-bound host object. Its Left, Top, Width, Height, ActiveDocument, WorkingFolder,
    ''' DefaultFilePath and Simulation members are read here, so a host without them fails only at
    ''' run time.
    ''' </summary>
    Public Application As Object

    Public ReadOnly Property AppPath() As String
        Get
            AppPath = My.Application.Info.DirectoryPath
        End Get
    End Property

    Public ReadOnly Property ShortPath(ByVal LongPath As String) As String
        Get
            ShortPath = GetShortName(LongPath)
        End Get
    End Property

    Public Sub Demos()
        Try
            If Not (Application Is Nothing) Then
                Dim frmNew As New FormDemoOrg
                With frmNew
                    .StartPosition = FormStartPosition.Manual
                    ' The host's position and size are multiplied by 20 into twips, and the form's
                    ' size is converted to twips. Half the leftover width and height is added so
                    ' both centres line up, and the result goes back to pixels. For example, Left
                    ' 100 and Width 400 give 2000 + (8000 - 3000) / 2 = 4500 twips for a form 3000
                    ' twips wide.
                    .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                    .Application = Application
                    .ProblemName = Application.ActiveDocument.Name
                    ' Demos takes the host's WorkingFolder, while Templates and Procedures pass
                    ' DefaultFilePath instead.
                    .WorkingFolder = Application.WorkingFolder
                    .ShowDialog()
                End With
                ' ShowDialog has returned here, so the user has already dismissed the form.
                frmNew.Close()
                frmNew = Nothing
            Else
                MsgBox("Application object has not been set", MsgBoxStyle.Information, "DemoOrg")
            End If
        Catch ex As Exception
            DisplayError("DemoOrg")
        End Try
    End Sub

    Public Sub Templates()
        Try
            If Not (Application Is Nothing) Then
                Dim frmNew As New FormTempOrg
                With frmNew
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                    .Application = Application
                    .ProblemName = Application.ActiveDocument.Name
                    .WorkingFolder = Application.DefaultFilePath
                    .ShowDialog()
                End With
                frmNew.Close()
                frmNew = Nothing
            Else
                MsgBox("Application object has not been set", MsgBoxStyle.Information, "TempOrg")
            End If
        Catch ex As Exception
            DisplayError("Templates")
        End Try
    End Sub

    Public Sub Procedures()
        Try
            If Not (Application Is Nothing) Then
                Dim frmNew As New FormProcOrg
                With frmNew
                    .StartPosition = FormStartPosition.Manual
                    .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                    .Application = Application
                    .ProblemName = Application.ActiveDocument.Name
                    .WorkingFolder = Application.DefaultFilePath
                    .ShowDialog()
                End With
                frmNew.Close()
                frmNew = Nothing
            Else
                MsgBox("Application object has not been set", MsgBoxStyle.Information, "ProcOrg")
            End If
        Catch ex As Exception
            DisplayError("Procedures")
        End Try
    End Sub

    Public Sub Properties()
        If Not (Application Is Nothing) Then
            Dim frmNew As New FormPropOrg
            With frmNew
                ' There is no Try block here, so a failed late-bound lookup such as a missing
                ' Simulation surfaces to the caller.
                .Flowsheet = Application.Simulation.Flowsheet
                .StartPosition = FormStartPosition.Manual
                .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                .ShowDialog()
            End With
            frmNew.Close()
            frmNew = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the history-record dialog on the host's flowsheet. Like Properties, errors reach the
    ''' caller.
    ''' </summary>
    Public Sub FlowRecord()
        If Not (Application Is Nothing) Then
            Dim frmNew As New DialogFlowRecord
            With frmNew
                ' The flowsheet is handed over before the dialog opens so the form can read it
                ' while showing.
                .Flowsheet = Application.Simulation.Flowsheet
                .StartPosition = FormStartPosition.Manual
                .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                .ShowDialog()
            End With
            frmNew.Close()
            frmNew = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose the flowsheet's component list. The host keeps no solvent list, so
    ''' the solvent frame is disabled.
    ''' </summary>
    Public Sub FlowCompList()
        If Not (Application Is Nothing) Then
            Dim Flowsheet As Object = Application.Simulation.Flowsheet
            Dim frmNew As New DialogFlowCompList2
            With frmNew
                ' Both combo boxes receive the same component list names, in the order the host
                ' returns them.
                For Each Name As Object In Flowsheet.Properties.ComponentListNames
                    .cboMain(0).Items.Add(Name)
                    .cboMain(1).Items.Add(Name)
                Next
                ' Preselects the flowsheet's current component list in the first box.
                .cboMain(0).SelectedItem = Flowsheet.ComponentList.Value
                .DisableSolvent()
                .StartPosition = FormStartPosition.Manual
                .Location = New Point(TwipsToPixelsX(20 * Application.Left + (20 * Application.Width - PixelsToTwipsX(.Width)) / 2), TwipsToPixelsY(20 * Application.Top + (20 * Application.Height - PixelsToTwipsY(.Height)) / 2))
                .ShowDialog()
                ' Writes back only when both flags are set, and only from the first combo box.
                ' Both flags are evaluated, because And does not short-circuit.
                If .bOK And .bDirty Then Flowsheet.ComponentList.Value = .cboMain(0).Text
            End With
            frmNew.Close()
            frmNew = Nothing
        End If
    End Sub

End Class
