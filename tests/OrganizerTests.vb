''' <summary>
''' Drives the demonstration and flowsheet template organizers through Driver.RunHost, using
''' handlers keyed by window title that answer each form or message box in turn. Each check covers
''' three things: what the organizer lists, what it copies into the working folder, and which
''' document the host is told to open, read from the "OpenDocument:" lines in the returned output.
''' Entries in d.Seen are indexed in the order the handlers were registered. Opening a demo a second
''' time must keep the files already copied, and a cancelled template copy must create nothing.
''' </summary>
Public Class OrganizerTests

    <Fact>
    Public Sub DemosCopiesTheChosenDemoOnceAndHasTheHostOpenIt()
        Dim Work As String = Driver.NewFolder()
        ' The demo's input file is named after its folder, so "Liquid column" should land as
        ' Column/Column.cra under the working folder.
        Dim Input As String = Path.Combine(Work, "Column", "Column.cra")
        Dim Names() As String = Nothing
        Dim Description As String = Nothing
        Dim Output As String
        Using d As New Driver
            ' The list contents and the description are read before Open is pressed, so the
            ' description belongs to the newly selected "Liquid column".
            d.On("Demonstration Organizer", Function(f)
                                                Dim Form As FormDemoOrg = DirectCast(f, FormDemoOrg)
                                                Names = Form.lstMain.Items.Cast(Of String).ToArray()
                                                Form.lstMain.SelectedItem = "Liquid column"
                                                Description = Form.txtMain.Text
                                                Return Driver.Press("Open")(f)
                                            End Function)
            d.On("Open Demo", Driver.Press("OK"))
            Output = Driver.RunHost("Demos", Driver.Sample, Work)
            d.Finish()
            ' Seen(1) is the "Open Demo" message; on a first open it says that the folder will be
            ' created.
            Assert.Contains("will be automatically created", d.Seen(1))
        End Using
        Assert.Equal({"Gas adsorber", "Liquid column"}, Names)
        Assert.Equal("Elution of two solutes from a chromatography column.", Description)
        Assert.True(File.Exists(Path.Combine(Work, "Column", "demo.id")))
        ' Carriage returns are stripped because the output separates the OpenDocument line from
        ' the Visible line with a bare line feed.
        Assert.Contains("OpenDocument: " & Input & vbLf & "Visible: True", Output.Replace(vbCr, ""))

        ' A second open finds the folder and opens the input file as it is.
        File.WriteAllText(Input, "edited")
        Using d As New Driver
            d.On("Demonstration Organizer", Function(f)
                                                DirectCast(f, FormDemoOrg).lstMain.SelectedItem = "Liquid column"
                                                Return Driver.Press("Open")(f)
                                            End Function)
            d.On("Open Demo", Driver.Press("OK"))
            Output = Driver.RunHost("Demos", Driver.Sample, Work)
            d.Finish()
            ' On the second open the same message reports that the folder is already present, and
            ' the edited input is opened without being copied over.
            Assert.Contains("is already present", d.Seen(1))
        End Using
        Assert.Contains("OpenDocument: " & Input, Output)
        Assert.Equal("edited", File.ReadAllText(Input))
    End Sub

    <Fact>
    Public Sub DemosLeavesAnEmptyDemoIdClosed()
        ' Creates a demo folder whose demo.id is empty, next to the installed examples, so that
        ' loading the list triggers a "LoadDemos" message before the organizer appears, which is
        ' then just closed.
        Dim Broken As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "Examples", "Broken")
        Directory.CreateDirectory(Broken)
        Try
            File.WriteAllText(Path.Combine(Broken, "demo.id"), "")
            Using d As New Driver
                d.On("LoadDemos", Driver.Press("OK"))
                d.On("Demonstration Organizer", Driver.Press("Close"))
                Driver.RunHost("Demos", Driver.Sample, Driver.NewFolder())
                d.Finish()
            End Using
            ' While the host still runs, the file can be mended.
            File.WriteAllText(Path.Combine(Broken, "demo.id"), "Broken demo")
        Finally
            ' Deleting the folder afterwards keeps it out of the demo list that the other demo
            ' checks expect to hold exactly two entries.
            Directory.Delete(Broken, True)
        End Try
    End Sub

    <Fact>
    Public Sub TemplatesCopiesTheTemplateUnderANewFolderName()
        Dim Work As String = Driver.NewFolder()
        ' Plant1 already exists, so the first name typed is refused with a message, and only the
        ' second name, Plant2, is used.
        Directory.CreateDirectory(Path.Combine(Work, "Plant1"))
        Dim Names() As String = Nothing
        Dim Output As String
        Using d As New Driver
            d.On("Flowsheet Template Organizer", Function(f)
                                                     Dim Form As FormTempOrg = DirectCast(f, FormTempOrg)
                                                     Names = Form.lstMain.Items.Cast(Of String).ToArray()
                                                     Form.lstMain.SelectedItem = "Gas bed"
                                                     Return Driver.Press("Copy")(f)
                                                 End Function)
            d.On("Copy Directory Name", Driver.Enter("Plant1"))
            d.On("Copy Directory Name", Driver.Press("OK"))
            d.On("Copy Directory Name", Driver.Enter("Plant2"))
            Output = Driver.RunHost("Templates", Driver.Sample, Work)
            d.Finish()
            ' Seen(2) is the message answered by the OK handler between the two names, which
            ' reports the clash with Plant1.
            Assert.Contains("already exists", d.Seen(2))
        End Using
        Assert.Equal({"Gas bed", "Liquid column"}, Names)
        ' The template's Templt.ada is copied under the new folder and renamed after it, so
        ' GasBed/Templt.ada becomes Plant2/Plant2.ada, and that copy is what the host opens.
        Dim Copy As String = Path.Combine(Work, "Plant2", "Plant2.ada")
        Assert.Equal(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "GasBed", "Templt.ada")), File.ReadAllText(Copy))
        Assert.Contains("OpenDocument: " & Copy, Output)
        ' The refused name left the existing Plant1 folder empty.
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(Work, "Plant1")))
    End Sub

    <Fact>
    Public Sub TemplatesCancelMakesNothing()
        Dim Work As String = Driver.NewFolder()
        Using d As New Driver
            d.On("Flowsheet Template Organizer", Driver.Press("Copy"))
            d.On("Copy Directory Name", Driver.Press("Cancel"))
            d.On("Flowsheet Template Organizer", Driver.Press("Close"))
            ' Cancelling the name prompt returns to the organizer, which is then closed without
            ' any document being opened.
            Assert.DoesNotContain("OpenDocument", Driver.RunHost("Templates", Driver.Sample, Work))
            d.Finish()
        End Using
        Assert.Empty(Directory.GetFileSystemEntries(Work))
    End Sub

End Class
