''' <summary>
''' Drives the property organizer, whose combo box lists the flowsheet's component lists followed by
''' "&lt;New Component List&gt;". The checks cover the buttons' enabled states, setting the default
''' list, adding a named list, upgrading lists to component sets, and configuring properties.
''' Results are read from the host's output lines, such as "ComponentList:",
''' "ConfigureComponentList:", "List: name IsComponentSet=..." and "EditEmbeddedPropertiesFile:".
''' Driver.Flowsheet builds a flowsheet from lines that declare components, lists with their
''' members, and the default list.
''' </summary>
Public Class PropertyTests

    Private Shared Function Organizer(ByVal f As Form) As FormPropOrg
        Return DirectCast(f, FormPropOrg)
    End Function

    <Fact>
    Public Sub ListsComponentListsAndSetsTheDefault()
        Dim Items() As String = Nothing
        Dim Buttons() As Boolean = Nothing
        Dim Output As String
        Using d As New Driver
            d.On("Property Organizer", Function(f)
                                           Dim Form As FormPropOrg = Organizer(f)
                                           ' The selected item is appended after the list entries,
                                           ' so the final "Default" in the expected array is the
                                           ' starting selection.
                                           Items = Form.cboCmpLst.Items.Cast(Of String).Concat({CStr(Form.cboCmpLst.SelectedItem)}).ToArray()
                                           ' With the default list selected, "Set as Default"
                                           ' starts disabled while the other two buttons are
                                           ' enabled.
                                           Buttons = {Form.btnDef.Enabled, Form.btnConv.Enabled, Form.btnConf.Enabled}
                                           Form.cboCmpLst.SelectedItem = "Props"
                                           Return Driver.Press("Set as Default")(f)
                                       End Function)
            ' Once Props has been made the default, its "Set as Default" button is disabled, and
            ' the handler continues only in that state.
            d.On("Property Organizer", Function(f) Not Organizer(f).btnDef.Enabled AndAlso Driver.Press("Configure Component List")(f))
            d.On("Property Organizer", Driver.Press("Close"))
            Output = Driver.RunHost("Properties", Driver.Sample, Driver.NewFolder())
            d.Finish()
        End Using
        Assert.Equal({"Default", "Props", "<New Component List>", "Default"}, Items)
        Assert.Equal({False, True, True}, Buttons)
        Assert.Contains("ConfigureComponentList: Props", Output)
        Assert.Contains("ComponentList: Props", Output)
    End Sub

    <Fact>
    Public Sub NewComponentListIsAddedOnlyWithAName()
        Dim Suggested As String = Nothing
        Dim Selected As New List(Of String)
        Dim Output As String
        ' Records the current selection, then posts a change to the last entry, "<New Component
        ' List>", which starts the add-list dialogs.
        Dim NewList As Func(Of Form, Boolean) = Function(f)
                                                     Selected.Add(CStr(Organizer(f).cboCmpLst.SelectedItem))
                                                     Return Driver.Post(f, Sub() Organizer(f).cboCmpLst.SelectedIndex = Organizer(f).cboCmpLst.Items.Count - 1)
                                                 End Function
        Using d As New Driver
            d.On("Property Organizer", NewList)
            ' First round: No leads to a name box suggesting "CompLst", and OK creates that list
            ' and selects it.
            d.On("Add New Component List", Driver.Press("No"))
            d.On("Add New Component List", Function(f)
                                               Suggested = Driver.Find(Of TextBox)(f, Function(t) True).Text
                                               Return Driver.Press("OK")(f)
                                           End Function)
            d.On("Property Organizer", NewList)
            ' Second round: Yes leads to a name prompt, the empty name is refused with a message
            ' that is answered with OK, and the selection falls back to Default. A third round,
            ' cancelled, also leaves Default selected.
            d.On("Add New Component List", Driver.Press("Yes"))
            d.On("Add New Component List", Driver.Enter(""))
            d.On("Add New Component List", Driver.Press("OK"))
            d.On("Property Organizer", NewList)
            d.On("Add New Component List", Driver.Press("Cancel"))
            d.On("Property Organizer", Function(f)
                                           Selected.Add(CStr(Organizer(f).cboCmpLst.SelectedItem))
                                           Return Driver.Press("Close")(f)
                                       End Function)
            Output = Driver.RunHost("Properties", Driver.Sample, Driver.NewFolder())
            d.Finish()
            Assert.Equal("Add New Component List: You must enter a valid name to create a component list.", d.Seen(6))
        End Using
        Assert.Equal("CompLst", Suggested)
        Assert.Equal({"Default", "CompLst", "Default", "Default"}, Selected)
        Assert.Contains("ConfigureComponentList: CompLst", Output)
        Assert.Contains("List: CompLst IsComponentSet=True", Output)
        ' Exactly three "List: " lines remain, Default, Props and CompLst, so the refused and
        ' cancelled rounds added nothing.
        Assert.Equal(3, Output.Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.StartsWith("List: ")))
    End Sub

    <Fact>
    Public Sub UpgradeNamesTheMissingComponentsAndConvertsOnYes()
        Dim Output As String
        Using d As New Driver
            d.On("Property Organizer", Driver.Press("Upgrade Component List"))
            d.On("Upgrade Component List", Driver.Press("Yes"))
            d.On("Property Organizer", Function(f)
                                           ' After Old is converted the upgrade button is
                                           ' disabled; the handler returns False until that
                                           ' happens, then moves on to Older.
                                           If Organizer(f).btnConv.Enabled Then Return False
                                           Organizer(f).cboCmpLst.SelectedItem = "Older"
                                           Return Driver.Press("Upgrade Component List")(f)
                                       End Function)
            d.On("Upgrade Component List", Driver.Press("No"))
            d.On("Property Organizer", Driver.Press("Close"))
            ' The list Old holds N2, a flowsheet component, and AR, which is not one. Old is also
            ' the default list, so it is selected when the organizer opens.
            Output = Driver.RunHost("Properties", Driver.Flowsheet("component N2", "component CO2", "list Old set N2 AR", "list Older set XE", "default Old"), Driver.NewFolder())
            d.Finish()
            ' The upgrade question names only the members missing from the flowsheet, here AR, and
            ' not N2.
            Assert.Contains(vbCrLf & vbCrLf & "AR" & vbCrLf & vbCrLf & "Do you wish", d.Seen(1))
            Assert.DoesNotContain("N2", d.Seen(1))
        End Using
        ' Yes converts Old, which is no longer a component set, while No leaves Older as one.
        Assert.Contains("List: Old IsComponentSet=False", Output)
        Assert.Contains("List: Older IsComponentSet=True", Output)
    End Sub

    <Fact>
    Public Sub ConfiguringPropertiesThatStayEmptySaysSo()
        Dim Output As String
        Using d As New Driver
            ' Waits until the upgrade button is disabled, then posts a click on btnConfAProp for
            ' the Solids list.
            d.On("Property Organizer", Function(f) Not Organizer(f).btnConv.Enabled AndAlso Driver.Post(f, AddressOf Organizer(f).btnConfAProp.PerformClick))
            d.On("Property Configuration Error", Driver.Press("OK"))
            d.On("Property Organizer", Driver.Press("Close"))
            Output = Driver.RunHost("Properties", Driver.Flowsheet("list Solids set AR", "default Solids"), Driver.NewFolder())
            d.Finish()
            ' Configuring Solids ends with a "Property Configuration Error" message saying that
            ' the properties were not fully configured, and the host's embedded properties file is
            ' opened for editing.
            Assert.Contains("were not fully configured", d.Seen(1))
        End Using
        Assert.Contains("EditEmbeddedPropertiesFile: True", Output)
    End Sub

End Class
