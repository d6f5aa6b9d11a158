' Lets the user pick one of the flowsheet's component lists, create a new list, open the embedded
' Aspen Properties editor, convert a component set into a list that uses Aspen Properties, and
' make the chosen list the flowsheet default. Setting Flowsheet also captures its Properties
' object, and every helper returns early when that object is Nothing. UpdateCompList rebuilds the
' combo with NoEvents raised, and ConfigButtons re-derives every control's enabled state from
' currSel, APropRunning and the properties state. Handlers therefore call ConfigButtons after
' changing any of these.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Text

Friend Class FormPropOrg

    'Likly need:
    ' Combo with Complst names + option to create new list
    ' Button for aspen properties config
    ' Button to configure list (this is what uses newly configured aspen properties)
    ' Button to convert list
    ' Closing option

    Private oFS As Object = Nothing
    ''' <summary>
    ''' Filled by the Flowsheet setter, or set directly through Properties, which can point it at an
    ''' object other than the flowsheet's.
    ''' </summary>
    Private oProp As Object = Nothing
    Private defaultSel As String = "Default"
    ''' <summary>
    ''' The last chosen list name, which every button handler acts on; defaultSel is the fallback
    ''' when currSel is not in a rebuilt combo.
    ''' </summary>
    Private currSel As String = ""

    ''' <summary>
    ''' Always appended as the last combo entry, so the selection handler recognises it by index.
    ''' </summary>
    Const NewLstText As String = "<New Component List>"
    ''' <summary>
    ''' Raised while the combo is rebuilt in code, so the SelectedIndexChanged handler ignores those
    ''' changes.
    ''' </summary>
    Dim NoEvents As Boolean = False

    ''' <summary>
    ''' True while the properties editor runs in waiting mode; ConfigButtons then disables the combo
    ''' and the buttons.
    ''' </summary>
    Dim APropRunning As Boolean = False

    Const strHelpFile As String = "acmhowto"
    Const HelpID As Integer = 1000

    Public Property Flowsheet() As Object
        Get
            Flowsheet = oFS
        End Get
        Set(ByVal Value As Object)
            oFS = Value
            ' Setting Flowsheet replaces any Properties object assigned earlier.
            oProp = oFS.Properties
        End Set
    End Property

    Public Property Properties() As Object
        Get
            Properties = oProp
        End Get
        Set(ByVal Value As Object)
            oProp = Value
        End Set
    End Property

    Private ReadOnly Property ValidComplstName() As String
        Get
            ' Suggested name for a new list, e.g. "CompLst" if unused, else "CompLst1", "CompLst2"
            ' and so on.
            Return ValidateName("CompLst")
        End Get
    End Property

    Private Sub UpdateCompList()
        If Properties Is Nothing Then Return
        NoEvents = True
        Try

            PopulateCompList()

            ' Selection order is the current list, then "Default", then the first entry, which may
            ' be the " " placeholder.
            If currSel <> "" AndAlso cboCmpLst.Items.Contains(currSel) Then
                cboCmpLst.SelectedItem = currSel
            ElseIf cboCmpLst.Items.Contains(defaultSel) Then
                cboCmpLst.SelectedItem = defaultSel
            Else
                cboCmpLst.SelectedIndex = 0
            End If

            ' currSel can become " " here, and ConfigButtons checks for that.
            currSel = cboCmpLst.SelectedItem

        Catch e As Exception
            ' Clears the flag before rethrowing, so later selection events are not suppressed for
            ' good.
            NoEvents = False
            Throw e
        End Try
        NoEvents = False
    End Sub

    Private Sub PopulateCompList(Optional ByVal EditableOnly As Boolean = True)
        Dim nm As Object
        If Properties Is Nothing Then Return
        cboCmpLst.Items.Clear()
        For Each nm In Properties.ComponentListNames
            ' With the default EditableOnly, only lists that CanModify accepts are shown.
            If EditableOnly AndAlso Not CanModify(nm) Then Continue For
            cboCmpLst.Items.Add(nm)
        Next nm
        ' The placeholder keeps index 0 from being the new-list entry, so resetting to index 0
        ' never reopens AddNewList.
        If cboCmpLst.Items.Count = 0 Then cboCmpLst.Items.Add(" ")
        cboCmpLst.Items.Add(NewLstText)
    End Sub

    Private Function CanModify(ByVal compLst As String) As Boolean
        If Properties Is Nothing Then Return False
        Dim lst As Object = Nothing
        Try
            ' A list counts as modifiable when the lookup returns an object; a COM failure means
            ' it does not.
            lst = Properties.ComponentList(compLst)
            Return lst IsNot Nothing
        Catch e As COMException
            'Can't access the list presumably so return flase
            Return False
        End Try
    End Function
    Private Function APropConfigured() As Boolean
        If Properties Is Nothing Then Return False
        Try
            ' Aspen Properties counts as configured only when it has at least one component; any
            ' COM failure counts as not configured.
            Return Properties.Components.Count > 0
        Catch e As COMException
            Return False
        End Try
    End Function
    Private Sub PropConfigError(Optional ByVal Msg As String = "Aspen Properties must be configured to complete this action")
        MsgBox(Msg, MsgBoxStyle.OkOnly, "Property Configuration Error")
    End Sub
    Private Sub AddNewList()
        Const Str As String = "Add New Component List"
        Dim Resp As Integer
        Dim NewName As String
        If APropConfigured() Then
            ' The answer also picks the list type: AddComponentList gets True as its second
            ' argument whenever the answer is not Yes.
            Resp = MsgBox("Do you want to use Aspen Properties for this list?", MsgBoxStyle.YesNoCancel, Str)
        Else
            Resp = MsgBox("Do you want to configure and use Aspen Properties for this simulation?" &
                                  vbCrLf & vbCrLf & "Aspen Properties is only necessary for non-trace liquid columns.", MsgBoxStyle.YesNoCancel, Str)
            If Resp = vbYes Then
                ' Waits for the editor; if it is still unconfigured afterwards, the method returns
                ' and leaves the combo as it is.
                DoPropConfigure(True)
                If Not APropConfigured() Then Return
            End If
        End If

        If Resp = vbCancel Then
            'Reset the combo
            cboCmpLst.SelectedIndex = 0
            currSel = cboCmpLst.SelectedItem
            Exit Sub
        End If

        If Resp = vbYes Then
            If Not APropConfigured() Then PropConfigError("You must configure Aspen Properties before using it in a component list")
        End If
        ' The prompt is prefilled with the first unused "CompLst" name.
        NewName = InputBox("Please enter a name for the new component list:", Str, ValidComplstName)


        ' InputBox also returns an empty string when the user cancels it.
        If NewName = "" Then
            'Reset the combo
            cboCmpLst.SelectedIndex = 0
            currSel = cboCmpLst.SelectedItem
            MsgBox("You must enter a valid name to create a component list.", MsgBoxStyle.OkOnly, Str)
            Exit Sub
        End If

        ' May silently change the name, e.g. "Feed" when "Feed" and "Feed1" exist becomes "Feed2".
        NewName = ValidateName(NewName)

        If NewName = "" Then
            'Reset the combo
            cboCmpLst.SelectedIndex = 0
            currSel = cboCmpLst.SelectedItem
            MsgBox("A componentlist by that name already exists and we could not find an unused name.", MsgBoxStyle.OkOnly, Str)
            Exit Sub
        End If

        'Add the  list
        Properties.AddComponentList(NewName, Resp <> vbYes)

        ' Set before the rebuild so UpdateCompList selects the new list when it shows up as
        ' editable.
        currSel = NewName
        UpdateCompList()
        If Not CanModify(NewName) Then Exit Sub
        'We can modify it, so prep it
        Properties.ConfigureComponentList(NewName)

    End Sub
    Private Function ValidateName(ByVal name As String) As String
        If Properties Is Nothing Then Return ""
        Dim nm As String
        Dim NmTst As String
        Dim i As Integer
        Dim Guess As Boolean
        Dim NmLst As Object
        Dim iMax As Integer

        NmTst = name
        ' Tries name, then name1 through name99, and returns "" if all of them are taken.
        iMax = 100
        Guess = True
        NmLst = Properties.ComponentListNames
        For i = 1 To iMax Step 1
            Guess = True
            For Each nm In NmLst
                ' Names are compared without regard to case.
                If String.Compare(nm, NmTst, True) = 0 Then
                    Guess = False
                    Exit For
                End If
            Next
            If Guess Then Return NmTst
            NmTst = name & CStr(i)
        Next i
        Return ""
    End Function
    Private Sub DoPropConfigure(ByVal DoWait As Boolean)
        If Properties Is Nothing Then Return
        If DoWait Then
            'Set the flag
            APropRunning = True
            ' Disables the controls before the blocking edit starts.
            ConfigButtons()
            Try
                Properties.EditEmbeddedPropertiesFile(True)
            Catch e As Exception
                ' Clears the flag and re-enables the controls before rethrowing, so the form does
                ' not stay locked.
                APropRunning = False
                ConfigButtons()
                Throw e
            End Try
            ' The buttons are not refreshed here; the calling handlers run ConfigButtons
            ' afterwards.
            APropRunning = False
            If Not APropConfigured() Then PropConfigError("Properties were not fully configured. Please run and save the Aspen Properties file before closing.")
        Else
            Properties.EditEmbeddedPropertiesFile(False)
        End If


        ' The combo is reloaded because configuration can change which lists exist or can be
        ' edited.
        UpdateCompList()
    End Sub

    Private Sub ConfigButtons()

        Dim chkMod As Boolean = CanModify(currSel)
        ' AndAlso short-circuits, so ComponentList(currSel) is read only after CanModify has shown
        ' that it resolves.
        btnConv.Enabled = APropConfigured() AndAlso chkMod AndAlso Properties.ComponentList(currSel).IsComponentSet AndAlso Not APropRunning
        btnClose.Enabled = Not APropRunning
        btnConf.Enabled = chkMod AndAlso Not APropRunning
        btnClose.Enabled = Not APropRunning
        btnConfAProp.Enabled = Not APropRunning AndAlso currSel <> " "
        ' Enabled only when the chosen list is not already the flowsheet default.
        btnDef.Enabled = chkMod AndAlso Not Flowsheet Is Nothing AndAlso Not (Flowsheet.ComponentList.Value = currSel) AndAlso Not APropRunning

        cboCmpLst.Enabled = Not APropRunning

    End Sub
    ''' <summary>
    ''' Compares each component of the set with the Aspen Properties components, ignoring case, and
    ''' asks for confirmation only when some would be dropped. Conversion itself is clearing
    ''' IsComponentSet.
    ''' </summary>
    Private Sub UpgradeCompSet(ByRef cmpSt As Object)
        If Not APropConfigured() Then Return
        If Not cmpSt.IsComponentSet Then Return
        Dim CompSt As Object = Nothing
        Dim CompProp As Object = Nothing
        Dim thisCmp As String = ""
        Dim thatCmp As String = ""
        Dim ReplacedCmp As New StringBuilder
        Dim Replace As Boolean = False

        ReplacedCmp.Append("The following component(s) are not present in the Aspen Properties file and will be removed upon conversion: ")
        ReplacedCmp.Append(vbCrLf)
        ReplacedCmp.Append(vbCrLf)

        CompSt = cmpSt.components
        CompProp = Properties.Components

        Dim Repl As Boolean = True
        ' E.g. a set with A, B, C against properties holding a and C reports only B.
        For Each thisCmp In CompSt
            Repl = True
            For Each thatCmp In CompProp
                If String.Compare(thisCmp, thatCmp, True) = 0 Then
                    Repl = False
                    Exit For
                End If
            Next thatCmp
            If Repl Then
                Replace = True
                ReplacedCmp.Append(thisCmp)
                ReplacedCmp.Append(vbCrLf)
            End If
        Next thisCmp

        If Replace Then
            ReplacedCmp.Append(vbCrLf)
            ReplacedCmp.Append("Do you wish to do the conversion?")
            Dim conf As Integer = MsgBox(ReplacedCmp.ToString(), vbYesNo, "Upgrade Component List")
            If conf = vbNo Then Return
        End If

        ' Reached without a prompt when every component is present, or after the user answers Yes.
        cmpSt.IsComponentSet = False
    End Sub

    Private Sub FormPropOrg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The combo must be filled before ConfigButtons reads currSel.
        UpdateCompList()
        ConfigButtons()
    End Sub


    Private Sub cboCmpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCmpLst.SelectedIndexChanged
        If NoEvents Then Return
        ' The last entry is the new-list entry.
        If cboCmpLst.SelectedIndex = cboCmpLst.Items.Count - 1 Then
            AddNewList()
            ' Reads the selection again, since AddNewList may have moved it to the new list or to
            ' index 0, or left it on the new-list entry.
            currSel = cboCmpLst.SelectedItem
        Else
            currSel = cboCmpLst.SelectedItem
        End If
        ConfigButtons()
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConv.Click
        ' The convert path runs only when the list is editable and is still a component set.
        If NoEvents Then Exit Sub
        If CanModify(currSel) Then
            Dim cmpSt As Object = Properties.ComponentList(currSel)
            If cmpSt.IsComponentSet Then
                If APropConfigured() Then
                    UpgradeCompSet(cmpSt)
                Else
                    PropConfigError("Aspen Properties must be configured to convert this component list")
                End If
            End If
        Else
            If Not APropConfigured() Then
                PropConfigError("Cannot mofiy this component list without Aspen Properties Configured")
            End If
        End If
        ConfigButtons()
    End Sub

    Private Sub btnConfAProp_Click(sender As Object, e As EventArgs) Handles btnConfAProp.Click
        If NoEvents Then Return
        If Properties Is Nothing Then Return
        DoPropConfigure(True)
        ConfigButtons()
    End Sub



    Private Sub btnConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConf.Click
        If Properties Is Nothing Then Exit Sub
        If Not CanModify(currSel) Then Exit Sub
        Properties.ConfigureComponentList(currSel)
    End Sub

    Private Sub btnDef_Click(sender As Object, e As EventArgs) Handles btnDef.Click
        If Flowsheet Is Nothing Then Return
        ' After this, ConfigButtons disables btnDef because the default now matches currSel.
        Flowsheet.ComponentList.Value = currSel
        ConfigButtons()
    End Sub

    Private Sub F1_HelpHandler(sender As Object, e As HelpEventArgs) Handles MyBase.HelpRequested
        If Flowsheet Is Nothing Then Return
        ' F1 opens the fixed help topic, but only when a flowsheet is attached.
        Flowsheet.Simulation.ShowContextHelp(strHelpFile, HelpID)
    End Sub
End Class
