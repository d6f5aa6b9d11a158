' Lets the user choose which stream and column or bed profile variables of the simulation
' flowsheet get their history recorded. On first activation the radio buttons and checkboxes are
' loaded from the pipe-delimited Flowsheet.Global.Record_Profiles string, matched to controls by
' TabIndex. The flowsheet's streams and blocks are then scanned for the phases and names that
' decide which frames and checkboxes are usable. Change handlers only set bDirty. OK writes the
' control states back to Record_Profiles, and ModifyRecord then clears Record on every
' non-parameter variable and sets it again from the controls. With Option Compare Text, every Like
' and = on strings here ignores case.
Option Compare Text
Option Strict Off
Option Explicit On
Imports ChromShared
Friend Class DialogFlowRecord
    Inherits System.Windows.Forms.Form
	
	'Flag for unsaved changes
	Private bDirty As Boolean
	
    'string to preserve the present phases
    Private sStrmPhases As String
    ''' <summary>
    ''' Pipe-delimited lists filled by DeterminePresentPhases: phase prefixes such as "gas_" and
    ''' object names of the matching streams and bed, column or separator blocks. ModifyRecord reads
    ''' the name lists and ToggleFrame reads the phase lists, so DeterminePresentPhases must run
    ''' first.
    ''' </summary>
    Private sStrmNames As String
    Private sColPhases As String
    Private sColNames As String
	
	''' <summary>
	''' Separator for every list in this form, including the Record_Profiles string, so no phase or
	''' object name may contain it.
	''' </summary>
	Private Const sDelim As String = "|"
    Private Const sRepPrefix As String = ".Total_"
    Private Const RepVarNames As String = ".Total_Material|.Total_Component|.Total_Energy"

	'Declare an object variable for the flowsheet object
	Public Flowsheet As Object
	
    ''' <summary>
    ''' True only while InitializeComponent runs, so that designer-set Checked and CheckState values
    ''' do not mark the form dirty or toggle frames.
    ''' </summary>
    Private IsInitializing As Boolean

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		' Set before InitializeComponent because setting initial control values there raises the
		' CheckedChanged and CheckStateChanged handlers.
		IsInitializing = True
		InitializeComponent()
		IsInitializing = False
	End Sub
	
	''' <summary>
	''' Enables or disables a group box; the per-checkbox pass below runs only for boxes whose Tag
	''' matches "Toggle", which without wildcards and under text comparison means a case-insensitive
	''' equal.
	''' </summary>
	Private Sub ToggleFrame(ByVal grpChange As System.Windows.Forms.GroupBox, ByVal bEnable As Boolean)
		'enable or disable the frame and, for toggled frames, the checkboxes that match the present phases
		Try
			With grpChange
				.Enabled = bEnable
				If .Tag Like "Toggle" Then
					Dim ctrl As System.Windows.Forms.Control
					For Each ctrl In .Controls
						If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
							' A checkbox stays enabled only if the frame is enabled and its Tag
							' phase list matches the present stream phases (for names containing
							' "stream") or the present column phases (for names containing
							' "profile"). For example, Tag "gas_|liq_" with sStrmPhases "liq_" on
							' a chkStream box enables it.
							ctrl.Enabled = .Enabled And ((MatchPhase(CStr(ctrl.Tag), sStrmPhases) And ctrl.Name Like "*stream*") Or (MatchPhase(CStr(ctrl.Tag), sColPhases) And ctrl.Name Like "*profile*"))
						End If
					Next ctrl
				End If
			End With
		Catch
			DisplayError("ToggleFrame")
		End Try
	End Sub
	
	''' <summary>
	''' Returns True on the first element of ControlList that Like-matches any element of ValidList,
	''' so the ValidList entries act as patterns. For example, "liq_" against "gas_|liq_" is True on
	''' the second pair.
	''' </summary>
	Private Function MatchPhase(ByRef ControlList As String, ByRef ValidList As String) As Boolean
		Try
			MatchPhase = False 'assume false unless we find a match
			Dim asControl() As String = Split(ControlList, sDelim)
			Dim asValid() As String = Split(ValidList, sDelim)
			Dim nControl As Short
			Dim nValid As Short
			For nControl = LBound(asControl) To UBound(asControl)
				For nValid = LBound(asValid) To UBound(asValid)
					If asControl(nControl) Like asValid(nValid) Then
						MatchPhase = True
						Exit Function
					End If
				Next nValid
			Next nControl
		Catch
			DisplayError("MatchPhase")
		End Try
	End Function
	
	''' <summary>
	''' Rebuilds all four lists from scratch on each call, so stale phases or names from an earlier
	''' scan never survive.
	''' </summary>
	Private Sub DeterminePresentPhases()
		
		'get the present phases by iterating through the objects in the flowsheet
		Try
			sStrmPhases = ""
			sStrmNames = ""
			sColPhases = ""
			sColNames = ""
			
			Dim oStream As Object
			
			For	Each oStream In Flowsheet.Streams
				If oStream.TypeName Like "gas_Material_Connection" Then
					' The first phase is stored alone; later ones are appended with the delimiter
					' only if not already in the list, so each prefix appears at most once.
					If sStrmPhases = "" Then sStrmPhases = "gas_"
					If ( Not (sStrmPhases Like "*gas_*") ) Then sStrmPhases = sStrmPhases & sDelim & "gas_"
				ElseIf oStream.TypeName Like "liq_Material_Connection" Then 
					If sStrmPhases = "" Then sStrmPhases = "liq_"
					If ( Not (sStrmPhases Like "*liq_*") ) Then sStrmPhases = sStrmPhases & sDelim & "liq_"
				ElseIf oStream.TypeName Like "ionx_Material_Connection" Then 
					If sStrmPhases = "" Then sStrmPhases = "ionx_"
					If ( Not (sStrmPhases Like "*ionx_*") ) Then sStrmPhases = sStrmPhases & sDelim & "ionx_"
				ElseIf oStream.TypeName Like "chrom_Material_Connection" Then 
					If sStrmPhases = "" Then sStrmPhases = "chrom_"
					If ( Not (sStrmPhases Like "*chrom_*") ) Then sStrmPhases = sStrmPhases & sDelim & "chrom_"
				End If
				' The name list covers more connection types than the phase list above: reverse
				' and solid chrom connections, and reverse ionx connections, contribute names but
				' no phase of their own.
				If oStream.TypeName Like "gas_Material_Connection" Or _
				  oStream.TypeName Like "liq_Material_Connection" Or _
				  oStream.TypeName Like "ionx_Material_Connection" Or _
				  oStream.TypeName Like "ionx_r_Material_Connection" Or _
				  oStream.TypeName Like "chrom_Solid_Connection" Or _
				  oStream.TypeName Like "chrom_Material_Connection" Or _
				  oStream.TypeName Like "chrom_r_Material_Connection" Then 
					If sStrmNames <> "" Then sStrmNames = sStrmNames & sDelim
					sStrmNames = sStrmNames & oStream.Name
				End If
			Next oStream
			
			Dim oBlock As Object
			
			For	Each oBlock In Flowsheet.Blocks
				' Only bed, column and ccc separator blocks count, and among them only ones with a
				' gas_, liq_, ionx_ or chrom_ prefix add a phase and a name. For example, a
				' "liq_bed" block adds "liq_" to sColPhases and its name to sColNames.
				If oBlock.TypeName Like "*_bed" Or oBlock.TypeName Like "*_column" Or oBlock.TypeName Like "*_ccc_separator*" Then
                    If oBlock.TypeName Like "gas_*" Then
                        If sColPhases = "" Then sColPhases = "gas_"
                        If (Not (sColPhases Like "*gas_*")) Then sColPhases = sColPhases & sDelim & "gas_"
                    ElseIf oBlock.TypeName Like "liq_*" Then
                        If sColPhases = "" Then sColPhases = "liq_"
                        If (Not (sColPhases Like "*liq_*")) Then sColPhases = sColPhases & sDelim & "liq_"
                    ElseIf oBlock.TypeName Like "ionx_*" Then
                        If sColPhases = "" Then sColPhases = "ionx_"
                        If (Not (sColPhases Like "*ionx_*")) Then sColPhases = sColPhases & sDelim & "ionx_"
                    ElseIf oBlock.TypeName Like "chrom_*" Then
                        If sColPhases = "" Then sColPhases = "chrom_"
                        If (Not (sColPhases Like "*chrom_*")) Then sColPhases = sColPhases & sDelim & "chrom_"
                    End If
                    If oBlock.TypeName Like "gas_*" Or _
                      oBlock.TypeName Like "liq_*" Or _
                      oBlock.TypeName Like "ionx_*" Or _
                      oBlock.TypeName Like "chrom_*" Then
                        If sColNames <> "" Then sColNames = sColNames & sDelim
                        sColNames = sColNames & oBlock.Name
                    End If
                End If
			Next oBlock
			
		Catch
            DisplayError("DeterminePresentPhases")
		End Try
	End Sub
	
	Private Sub DisableStream()
        ' Used when no stream phase is present: greys out the stream option frame, every stream
        ' radio button and the stream checkbox frame.
        grpOpt.Item(0).Enabled = False
        Dim oRad As System.Windows.Forms.RadioButton
        For Each oRad In optStream
            oRad.Enabled = False
        Next oRad
        ToggleFrame(grpOpt.Item(2), False)
	End Sub
	
	Private Sub DisableColumn()
        ' Column counterpart of DisableStream, used when no bed, column or separator of a known
        ' phase exists.
        grpOpt.Item(1).Enabled = False
        Dim oRad As System.Windows.Forms.RadioButton
        For Each oRad In optColumn
            oRad.Enabled = False
        Next oRad
        ToggleFrame(grpOpt.Item(3), False)
	End Sub
	
	''' <summary>
	''' Serialises control states into Record_Profiles in TabIndex order 1..N. The Activated handler
	''' reads them back using element index + 1 as the TabIndex, so the two must keep the same
	''' ordering.
	''' </summary>
	Private Sub WriteBackProfiles()
		'write back the current radio button and checkbox status for the 'record profiles' toggles
		Try
			Dim sRecProf As String
			Dim nControlIndex As Short
			sRecProf = ""
			' N is every descendant control minus the command buttons and group boxes. Each pass
			' takes only the first radio button or checkbox with that TabIndex, and each appends
			' "True" or "False".
			For nControlIndex = 1 To Count(Me) - cmdMain.Count - grpOpt.Count
                For Each ctrl As Control In AllChildControls(Me)
                    If ctrl.TabIndex = nControlIndex Then
                        If TypeOf ctrl Is RadioButton Then
                            If sRecProf <> "" Then sRecProf = sRecProf & sDelim
                            sRecProf = sRecProf & CType(ctrl, RadioButton).Checked
                            Exit For
                        ElseIf TypeOf ctrl Is CheckBox Then
                            If sRecProf <> "" Then sRecProf = sRecProf & sDelim
                            sRecProf = sRecProf & (CType(ctrl, CheckBox).CheckState = CheckState.Checked)
                            Exit For
                        End If
                    End If
                Next ctrl
            Next nControlIndex
			' Leaves Record_Profiles untouched when no matching control was found, rather than
			' writing an empty string.
			If sRecProf <> "" Then
				Flowsheet.Global.Record_Profiles.Value = sRecProf 'write back the new values
			End If
		Catch
            DisplayError("WriteBackProfiles")
		End Try
	End Sub
	
	''' <summary>
	''' Applies the current dialog choices to the Record attribute of flowsheet variables. It relies
	''' on the name lists from DeterminePresentPhases and on the controls already being written
	''' back.
	''' </summary>
	Private Sub ModifyRecord()
		Try 'initialize all revelvant variables
			' Incremental update is switched off for the bulk changes and switched back on both at
			' the end and in the Catch block.
			Flowsheet.DisableIncrementalUpdate
			Dim oVars As Object
			oVars = Flowsheet.FindMatchingVariables("~")
			Dim oVar As Object
			Dim nKidIndex As Integer
			Dim sVarName As String
			Dim bRecord As Boolean
            Dim bRecordTotals As Boolean = CType(Flowsheet.Global.Reporting.Value, Boolean)
            Dim asRepVar As String() 'container for the names of the totals report variables to be separately recorded
            Dim sRepVarNames As String = ""
			'Turn off recording of every variable and collect the totals report variables to be recorded
			For	Each oVar In oVars
                ' When the global Reporting flag is true, paths containing ".Total_" are
                ' remembered now, so they can be recorded again after the blanket reset below
                ' clears them.
                If oVar.GetPath Like "*.Total_*" And bRecordTotals Then
                    If Not sRepVarNames = "" Then sRepVarNames = sRepVarNames & sDelim
                    sRepVarNames = sRepVarNames & oVar.GetPath
                End If
                ' Every non-parameter variable is turned off first, so after this method only the
                ' variables chosen below (and the remembered totals) remain recorded.
                If Not oVar.IsParameter Then oVar.Record = False
			Next oVar
			Application.DoEvents()
			
            Dim asKids() As String
            asKids = Split(sStrmNames, sDelim)
			' The stream pass is skipped when there are no stream names, when the frame is
			' disabled, or when the first stream option is chosen. The second option records every
			' category; otherwise the matching enabled checkbox decides.
			If sStrmNames <> "" And grpOpt.Item(0).Enabled And Not optStream.Item(0).Checked Then
                For nKidIndex = LBound(asKids) To UBound(asKids)
                    oVars = Flowsheet.Streams(asKids(nKidIndex)).FindMatchingVariables("~")
                    For Each oVar In oVars
                        With oVar
                            If Not CBool(.IsParameter) Then
                                If .IsAlgebraicVariable Then
                                    ' Strips the stream name and its dot from the path, assuming
                                    ' the path starts with the stream name. For example, stream
                                    ' "S1" with path "S1.T" gives "T".
                                    sVarName = Mid(oVar.GetPath, Len(asKids(nKidIndex) & ".") + 1)
                                    ' Variables that IsReversibleVar flags keep the False set by
                                    ' the reset above.
                                    If Not IsReversibleVar(sVarName) Then
                                        bRecord = False
                                        ' The first letter picks the checkbox: f and v use box 0;
                                        ' y, c, r, x and w use box 1 unless the name starts with
                                        ' "cycle"; t uses box 2 unless it starts with "total"; a
                                        ' lone "p" uses box 3; h uses box 4.
                                        Select Case LCase(Microsoft.VisualBasic.Left(sVarName, 1))
                                            Case "f", "v"
                                                bRecord = optStream.Item(1).Checked Or (chkStream.Item(0).CheckState = CheckState.Checked And chkStream.Item(0).Enabled)
                                            Case "y", "c", "r", "x", "w"
                                                If Not (sVarName Like "cycle*") Then
                                                    bRecord = optStream.Item(1).Checked Or (chkStream.Item(1).CheckState = CheckState.Checked And chkStream.Item(1).Enabled)
                                                End If
                                            Case "t"
                                                If Not (sVarName Like "total*") Then
                                                    bRecord = optStream.Item(1).Checked Or (chkStream.Item(2).CheckState = CheckState.Checked And chkStream.Item(2).Enabled)
                                                End If
                                            Case "p"
                                                If Len(sVarName) = 1 Then
                                                    bRecord = optStream.Item(1).Checked Or (chkStream.Item(3).CheckState = CheckState.Checked And chkStream.Item(3).Enabled)
                                                End If
                                            Case "h"
                                                bRecord = optStream.Item(1).Checked Or (chkStream.Item(4).CheckState = CheckState.Checked And chkStream.Item(4).Enabled)
                                            Case Else
                                                bRecord = False
                                        End Select
                                        .Record = bRecord
                                        If bRecord Then Flowsheet.Application.Msg("Recording " & .Name)
                                    End If
                                End If
                            End If
                        End With
                    Next oVar
                Next nKidIndex
			End If
			Application.DoEvents()
			
			asKids = Split(sColNames, sDelim)
			' Column counterpart of the stream pass, guarded by the column name list, the column
			' frame and the first column option.
			If sColNames <> "" And grpOpt.Item(1).Enabled And Not optColumn.Item(0).Checked Then
                For nKidIndex = LBound(asKids) To UBound(asKids)
                    ' Beds search only layer(*) children and ccc separators only column_(*)
                    ' children, while plain columns search everything. This matches the level
                    ' limits in the condition below.
                    If Flowsheet.Blocks(asKids(nKidIndex)).TypeName Like "*_bed" Then
                        oVars = Flowsheet.Blocks(asKids(nKidIndex)).FindMatchingVariables("layer(*).~")
                    Else
                        If Flowsheet.Blocks(asKids(nKidIndex)).TypeName Like "*_ccc_separator" Then
                            oVars = Flowsheet.Blocks(asKids(nKidIndex)).FindMatchingVariables("column_(*).~")
                        Else
                            oVars = Flowsheet.Blocks(asKids(nKidIndex)).FindMatchingVariables("~")
                        End If
                    End If
                    For Each oVar In oVars
                        With oVar
                            If Not CBool(.IsParameter) Then
                                ' WithinLevels keeps bed and separator variables to at most two
                                ' dotted levels and column variables to one, so deeper nested
                                ' variables are ignored.
                                If CBool(.IsAlgebraicVariable) And (((Flowsheet.Blocks(asKids(nKidIndex)).TypeName Like "*_bed" Or Flowsheet.Blocks(asKids(nKidIndex)).TypeName Like "*_ccc_separator") And WithinLevels(.Name, 2)) Or (Flowsheet.Blocks(asKids(nKidIndex)).TypeName Like "*_column" And WithinLevels(.Name, 1))) Then
                                    ' Uses the part after the last dot. For example,
                                    ' "layer(1).tg(3)" gives "tg(3)".
                                    sVarName = Mid(CStr(oVar.Name), InStrRev(CStr(oVar.Name), ".") + 1)
                                    ' Each case combines a name pattern with a profile checkbox: 0
                                    ' for y and x; 1 for rhol and the c family; 2 for the w and j
                                    ' families; 3 for p; 4 for the listed velocity names; 5 to 7
                                    ' for tg/tl, ts and tw. axial_distance is recorded whenever
                                    ' this pass runs.
                                    Select Case LCase(Microsoft.VisualBasic.Left(sVarName, 1))
                                        Case "y", "x"
                                            bRecord = optColumn.Item(1).Checked Or (chkProfile.Item(0).CheckState = CheckState.Checked And chkProfile.Item(0).Enabled)
                                        Case "r"
                                            bRecord = (sVarName Like "rhol(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(1).CheckState = CheckState.Checked And chkProfile.Item(1).Enabled))
                                        Case "c"
                                            bRecord = (sVarName Like "c(*" Or sVarName Like "c2(*" Or sVarName Like "cms(*" Or sVarName Like "cms2(*" Or sVarName Like "cs(*" Or sVarName Like "cs2(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(1).CheckState = CheckState.Checked And chkProfile.Item(1).Enabled))
                                        Case "w"
                                            bRecord = (sVarName Like "w(*" Or sVarName Like "w_pmb(*" Or sVarName Like "w2(*" Or sVarName Like "w2_pmb(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(2).CheckState = CheckState.Checked And chkProfile.Item(2).Enabled))
                                        Case "j"
                                            bRecord = (sVarName Like "j(*" Or sVarName Like "j2(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(2).CheckState = CheckState.Checked And chkProfile.Item(2).Enabled))
                                        Case "p"
                                            bRecord = (sVarName Like "p(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(3).CheckState = CheckState.Checked And chkProfile.Item(3).Enabled))
                                        Case "v"
                                            bRecord = (sVarName Like "vg(*" Or sVarName Like "vl_out(*" Or sVarName Like "vgf_min" Or sVarName Like "vg_max") And (optColumn.Item(1).Checked Or (chkProfile.Item(4).CheckState = CheckState.Checked And chkProfile.Item(4).Enabled))
                                        Case "t"
                                            bRecord = ((sVarName Like "tg(*" Or sVarName Like "tg2(*" Or sVarName Like "tl(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(5).CheckState = CheckState.Checked And chkProfile.Item(5).Enabled))) Or _
                                              ((sVarName Like "ts(*" Or sVarName Like "ts2(*") And (optColumn.Item(1).Checked Or (chkProfile.Item(6).CheckState = CheckState.Checked And chkProfile.Item(6).Enabled))) Or _
                                              (sVarName Like "tw(*" And (optColumn.Item(1).Checked Or (chkProfile.Item(7).CheckState = CheckState.Checked And chkProfile.Item(7).Enabled)))
                                        Case "a"
                                            bRecord = sVarName Like "axial_distance*"
                                        Case Else
                                            bRecord = False
                                    End Select
                                    .Record = bRecord
                                    If bRecord Then Flowsheet.Application.Msg("Recording " & .GetPath)
                                End If
                            End If
                        End With
                    Next oVar
                Next nKidIndex
			End If
			Application.DoEvents()
			
			' Re-enables the totals collected earlier; paths that Resolve cannot find (Nothing)
			' are skipped.
			If bRecordTotals And sRepVarNames <> "" Then
				asRepVar = Split(sRepVarNames, sDelim)
				For nKidIndex = LBound(asRepVar) To UBound(asRepVar)
					oVar = Flowsheet.Resolve(asRepVar(nKidIndex))
					If Not oVar Is Nothing Then
						oVar.Record = True
                        Flowsheet.Application.Msg("Recording " & asRepVar(nKidIndex))
					End If
				Next nKidIndex
			End If
			Application.DoEvents()
			Flowsheet.EnableIncrementalUpdate
			oVars = Nothing
			oVar = Nothing
		Catch
            DisplayError("ModifyRecord")
			Flowsheet.EnableIncrementalUpdate
		End Try
	End Sub
	
	''' <summary>
	''' Returns the number of dots in VarName, with a minimum of 1, compared against MaxLevels.
	''' Because the loop body runs at least once, "abc" and "a.b" both count 1 and "a.b.c" counts 2.
	''' </summary>
	Private Function WithinLevels(ByVal VarName As String, ByVal MaxLevels As Short) As Boolean
		Try
			
			WithinLevels = False 'assume false unless we find out otherwise
			Dim nLevels As Integer
			Dim n As Integer
			nLevels = 0
			n = InStr(1, VarName, ".", CompareMethod.Text)
			Do 
				nLevels = nLevels + 1
				n = InStr(n + 1, VarName, ".", CompareMethod.Text)
			Loop Until n = 0
			WithinLevels = nLevels <= MaxLevels
		Catch
            DisplayError("WithinLevels")
		End Try
	End Function
	
	''' <summary>
	''' Classifies a stream-relative variable name: one character gives False; a second character of
	''' "1" gives True (for example "y1"); otherwise a five-character name ending in "1" gives True.
	''' </summary>
	Private Function IsReversibleVar(ByRef VarName As String) As Boolean
		Try
			
			IsReversibleVar = False 'assume false unless we find out otherwise
            If Len(VarName) = 1 Then Exit Function 'flow, temp, pressure, temp, enthalpy are not reversible variables
            If Len(VarName) > 1 Then
                If Mid(VarName, 2, 1) = "1" Then
                    IsReversibleVar = True
                    Exit Function
                End If 'chrom variables and virtual stream concentrations
                If Len(VarName) = 5 Then
                    If Microsoft.VisualBasic.Right(VarName, 1) = "1" Then
                        IsReversibleVar = True
                        Exit Function
                    End If 'chrom molar concentrations calculate
                End If
            End If
		Catch
            DisplayError("IsReversibleVar")
		End Try
	End Function

    ''' <summary>
    ''' Only marks the form dirty; flowsheet changes are deferred to OK.
    ''' </summary>
    Private Sub chkProfile_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkProfile.CheckStateChanged
        If IsInitializing Then Exit Sub
		Dim Index As Short = chkProfile.GetIndex(eventSender)
		'Changes in record profile options result in changes in the flowsheet record attributes.  However, to maintain modularity,
		'don't change the flowsheet record attributes here.  Just record the new value of the checkstate.  The new values are written
		'back to the re-record variables at the user's request via the OK button click.
		bDirty = True
	End Sub

    Private Sub chkStream_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStream.CheckStateChanged
        If IsInitializing Then Exit Sub
		Dim Index As Short = chkStream.GetIndex(eventSender)
		'Changes in record profile options result in changes in the flowsheet record attributes.  However, to maintain modularity,
		'don't change the flowsheet record attributes here.  Just record the new value of the checkstate.  The new values are written
		'back to the re-record variables at the user's request via the OK button click.
		bDirty = True
	End Sub

    ''' <summary>
    ''' Index 0 is OK and index 1 is Cancel; both end by hiding the form.
    ''' </summary>
    Private Sub cmdMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMain.Click
		Dim Index As Short = cmdMain.GetIndex(eventSender)
        Try

            Select Case Index
                Case 0
                    ' Work happens only when something changed. WriteBackProfiles runs before
                    ' ModifyRecord so the stored profile matches what gets applied.
                    If bDirty Then 'if the record profiles were changed, re-write back the profiles and modify the record attributes accordingly
                        Cursor = System.Windows.Forms.Cursors.WaitCursor
                        WriteBackProfiles()
                        Flowsheet.Application.Msg(" ")
                        Flowsheet.Application.Msg("Modifying record attributes")
                        ModifyRecord()
                        Flowsheet.Application.Msg(" ")
                        'display instructions on accessing the new data in the user interface
                        Flowsheet.Application.Msg("NOTE: Only the values listed above will")
                        Flowsheet.Application.Msg("      will have their history recorded.")
                        Flowsheet.Application.Msg("      Create/open plots to record user")
                        Flowsheet.Application.Msg("      specific variables.")
                        Flowsheet.Application.Msg(" ")
                        Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Case 1
                    'if the Cancel button was pressed, do nothing
            End Select
            ' The form is hidden rather than closed, so the instance and its Static
            ' first-activation flag persist and a later show does not reload the controls.
            Me.Hide()
        Catch
            DisplayError("cmdMain_Click")
            ' Restores the normal cursor, which would otherwise stay as the wait cursor if an
            ' error occurs mid-update.
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
	End Sub
	
	''' <summary>
	''' Loads the controls from Record_Profiles on the first activation only, so returning from
	''' another window keeps the user's changes.
	''' </summary>
	Private Sub DialogFlowRecord_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Static, so it keeps its value for the life of this form instance.
		Static bActivated As Boolean
		If bActivated Then Exit Sub
		bActivated = True
		Try
			Dim nIndex As Short
			Dim sChecked() As String
			'set the internal variables for the record profiles readback
			sChecked = Split(Flowsheet.Global.Record_Profiles.Value, sDelim)
			
			'write the values of the 'record profiles' option to the checkboxes and radio buttons
			If Count(Me) - cmdMain.Count - grpOpt.Count = UBound(sChecked) + System.Math.Abs(CInt(LBound(sChecked) = 0)) Then
				For nIndex = LBound(sChecked) To UBound(sChecked)
                    For Each ctrl As Control In AllChildControls(Me)
                        With ctrl
                            If .TabIndex = nIndex + 1 Then
                                If TypeOf ctrl Is RadioButton Then
                                    ' Relies on Option Strict Off to convert the stored
                                    ' "True"/"False" text to Boolean.
                                    CType(ctrl, RadioButton).Checked = sChecked(nIndex)
                                    Exit For
                                ElseIf TypeOf ctrl Is CheckBox Then
                                    ' Evaluates to Checked (1) when the stored value is true and
                                    ' Unchecked (0) when it is false, since exactly one Abs term
                                    ' is 1.
                                    CType(ctrl, CheckBox).CheckState = (CheckState.Unchecked * System.Math.Abs(CInt(Not CBool(sChecked(nIndex))))) + (CheckState.Checked * System.Math.Abs(CInt(CBool(sChecked(nIndex)))))
                                    Exit For
                                End If
                            End If
                        End With
                    Next ctrl
				Next nIndex
			Else
				Flowsheet.Application.Msg("Error log: " & Flowsheet.Global.Record_Profiles.Value)
			End If
			
            'get the present phases by iterating through the objects in the flowsheet
            DeterminePresentPhases()
			
			' The stream checkbox frame is usable only when the third stream option is chosen;
			' with no stream phases the whole stream area is disabled.
			If sStrmPhases <> "" Then
				ToggleFrame(grpOpt.Item(2), optStream.Item(2).Checked)
			Else
				DisableStream()
			End If
			If sColPhases <> "" Then 
				ToggleFrame(grpOpt.Item(3), optColumn.Item(2).Checked)
			Else
				DisableColumn()
			End If
			' With neither streams nor columns of a known phase there is nothing to apply, so OK
			' is disabled and only Cancel remains.
			If sStrmPhases = "" And sColPhases = "" Then cmdMain.Item(0).Enabled = False
            ' Cleared last because loading the controls above raises the change handlers, which
            ' set bDirty.
            bDirty = False
		Catch
            DisplayError("Form_Activate")
		End Try
	End Sub
	
	Private Sub Form_Terminate_Renamed()
		'destroy the form
		If Not Flowsheet Is Nothing Then
			Flowsheet = Nothing
		End If
	End Sub
	
    Private Sub optColumn_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optColumn.CheckedChanged
        If IsInitializing Then Exit Sub
		
		' CheckedChanged fires for both the radio button being cleared and the one being set;
		' acting only on the checked sender handles each switch once.
		If eventSender.Checked Then
			Dim Index As Short = optColumn.GetIndex(eventSender)
			' The column checkbox frame tracks whether the third column option is now selected.
			ToggleFrame(grpOpt.Item(3), optColumn.Item(2).Checked)
            'Changes in record profile options result in changes in the flowsheet record attributes.  However, to maintain modularity,
            'don't change the flowsheet record attributes here.  Just record the new value of the checkstate.  The new values are written
            'back to the re-record variables at the user's request via the OK button click.
            bDirty = True
        End If
	End Sub
	
    Private Sub optStream_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStream.CheckedChanged
        If IsInitializing Then Exit Sub
		If eventSender.Checked Then
			Dim Index As Short = optStream.GetIndex(eventSender)
			' Same as the column handler: the stream checkbox frame is enabled only for the third
			' stream option.
			ToggleFrame(grpOpt.Item(2), optStream.Item(2).Checked)
            'Changes in record profile options result in changes in the flowsheet record attributes.  However, to maintain modularity,
            'don't change the flowsheet record attributes here.  Just record the new value of the checkstate.  The new values are written
            'back to the re-record variables at the user's request via the OK button click.
            bDirty = True
        End If
		
	End Sub
	
    Private Sub F1_overall(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' F1 anywhere on the form opens the application's context help for this dialog's topic.
        Flowsheet.Application.Simulation.ShowContextHelp("acm", 672008)
    End Sub

    ''' <summary>
    ''' Counts all descendants recursively: the direct children plus the descendants of any child
    ''' that has children.
    ''' </summary>
    Private Function Count(ByVal ctl As System.Windows.Forms.Control) As Short
        '*** count the number of all child controls within the given parent
        Count = ctl.Controls.Count
        For Each ctrl As System.Windows.Forms.Control In ctl.Controls
            If ctrl.HasChildren Then
                Count += Count(ctrl)
            End If
        Next ctrl
    End Function

#Region "All Child Controls"
    ''' <summary>
    ''' Returns a new depth-first list with each control placed before its own children; callers
    ''' scan it for TabIndex matches.
    ''' </summary>
    Private Function AllChildControls(ByVal ctl As System.Windows.Forms.Control) As List(Of System.Windows.Forms.Control)
        Dim returnControls As New List(Of System.Windows.Forms.Control)
        For Each ctrl As System.Windows.Forms.Control In ctl.Controls
            returnControls.Add(ctrl)
            If ctrl.HasChildren Then
                returnControls.AddRange(AllChildControls(ctrl))
            End If
        Next ctrl
        AllChildControls = returnControls
    End Function
#End Region

End Class
