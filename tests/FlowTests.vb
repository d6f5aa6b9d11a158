Public Class FlowTests

    Private Shared ReadOnly GasBed() As String = {
        "stream S1 gas_Material_Connection", "block B1 gas_bed",
        "variable S1.F algebraic", "variable S1.T algebraic", "variable S1.P algebraic", "variable S1.Y(1) algebraic",
        "variable B1.layer(1).tg(1) algebraic", "variable B1.Length parameter"}

    <Fact>
    Public Sub FlowRecordRecordsTheChosenStreamVariablesAndKeepsTheChoice()
        Dim Output As String
        Using d As New Driver
            d.On("Enable History Record", Function(f)
                                              Dim Dialog As DialogFlowRecord = DirectCast(f, DialogFlowRecord)
                                              Dialog.optStream(2).Checked = True
                                              Dialog.chkStream(2).Checked = True
                                              ' Elsewhere returns True, so this step is consumed
                                              ' as soon as the other window is posted.
                                              Return Driver.Elsewhere(f)
                                          End Function)
            ' Back closes the Elsewhere window and reactivates the dialog, and only the third step
            ' presses OK, so the choices made above must still be there after the dialog lost and
            ' regained activation.
            d.Back("Enable History Record").On("Enable History Record", Driver.Press("OK"))
            ' The Record_Profiles value has 19 pipe-separated entries, and before the dialog opens
            ' entries 2 and 10 (counting from 1) are True.
            Output = Driver.RunHost("FlowRecord", Driver.Flowsheet(GasBed.Concat({"global Record_Profiles False|True|False|False|False|False|False|False|False|True|False|False|False|False|False|False|False|False|False"}).ToArray()), Driver.NewFolder())
            d.Finish()
        End Using
        ' Dropping carriage returns before splitting on line feeds gives the same lines whichever
        ' line ending Console.WriteLine uses.
        Dim Lines() As String = Output.Replace(vbCr, "").Split(CChar(vbLf))
        Assert.Equal({"Recorded: S1.T", "Recorded: B1.layer(1).tg(1)"}, Lines.Where(Function(l) l.StartsWith("Recorded: ")))
        Assert.Contains("Msg: Recording T", Lines)
        ' 17 is the length of "Record_Profiles: " (15 characters plus a colon and a space), so
        ' Stored is the value alone.
        Dim Stored As String = Lines.First(Function(l) l.StartsWith("Record_Profiles: ")).Substring(17)
        ' Entry 2 has become False, entries 3 and 6 have become True, and entry 10 stays True.
        Assert.Equal("False|False|True|False|False|True|False|False|False|True|False|False|False|False|False|False|False|False|False", Stored)

        ' Opened again on the stored value, the boxes show it; Cancel changes nothing.
        Dim Shown() As Boolean = Nothing
        Using d As New Driver
            d.On("Enable History Record", Function(f)
                                              Dim Dialog As DialogFlowRecord = DirectCast(f, DialogFlowRecord)
                                              ' Shown is read before chkStream(0) is ticked, so it
                                              ' reflects only what the dialog loaded from Stored;
                                              ' if the dialog never appears, Shown stays Nothing
                                              ' and the Equal below fails.
                                              Shown = {Dialog.optStream(2).Checked, Dialog.chkStream(2).Checked, Dialog.chkStream(0).Checked, Dialog.optColumn(1).Checked}
                                              Dialog.chkStream(0).Checked = True
                                              Return Driver.Press("Cancel")(f)
                                          End Function)
            Output = Driver.RunHost("FlowRecord", Driver.Flowsheet(GasBed.Concat({"global Record_Profiles " & Stored}).ToArray()), Driver.NewFolder())
            d.Finish()
        End Using
        Assert.Equal({True, True, False, True}, Shown)
        Assert.Contains("Record_Profiles: " & Stored, Output)
        ' Cancel marks no variable for recording and prints no Msg line, even though chkStream(0)
        ' was ticked just before the press.
        Assert.DoesNotContain("Recorded: ", Output)
        Assert.DoesNotContain("Msg: ", Output)
    End Sub

    <Fact>
    Public Sub FlowRecordWithoutAKnownPhaseCannotBeAccepted()
        Dim CanAccept As Boolean = True
        Using d As New Driver
            d.On("Enable History Record", Function(f)
                                              ' The caption is matched with its ampersand, unlike
                                              ' Press, which strips it. CanAccept starts True, so
                                              ' the assertion passes only if this step ran and
                                              ' found OK disabled.
                                              CanAccept = Driver.Find(Of Button)(f, Function(b) b.Text = "&OK").Enabled
                                              Return Driver.Press("Cancel")(f)
                                          End Function)
            ' The exit code that RunHost asserts is the only other check on this run, since its
            ' printed output is not used.
            Driver.RunHost("FlowRecord", Driver.Flowsheet("stream R1 ionx_r_Material_Connection", "block M1 mixer", "variable R1.F algebraic"), Driver.NewFolder())
            d.Finish()
        End Using
        Assert.False(CanAccept)
    End Sub

    <Fact>
    Public Sub FlowCompListChangesTheDefaultOnlyOnOK()
        ' Both passes run the same steps, so any difference in the printed default comes only from
        ' the button pressed.
        For Each Button As String In {"OK", "Cancel"}
            Dim Shown() As Object = Nothing
            Dim Output As String
            Using d As New Driver
                d.On("Flowsheet Component List", Function(f)
                                                     Dim Dialog As DialogFlowCompList2 = DirectCast(f, DialogFlowCompList2)
                                                     ' These values are read as the dialog opens on the
                                                     ' sample: the first combo shows Default, the second
                                                     ' holds 2 items, and grpMain is disabled.
                                                     Shown = {Dialog.cboMain(0).Text, Dialog.cboMain(1).Items.Count, Dialog.grpMain.Enabled}
                                                     Dialog.cboMain(0).SelectedItem = "Props"
                                                     Return Driver.Elsewhere(f)
                                                 End Function)
                d.Back("Flowsheet Component List").On("Flowsheet Component List", Driver.Press(Button))
                Output = Driver.RunHost("FlowCompList", Driver.Sample, Driver.NewFolder())
                d.Finish()
            End Using
            Assert.Equal({"Default", 2, False}, Shown)
            ' OK leaves Props as the flowsheet's ComponentList value, which PrintState prints,
            ' while Cancel keeps Default.
            Assert.Contains("ComponentList: " & If(Button = "OK", "Props", "Default"), Output)
        Next
    End Sub

End Class
