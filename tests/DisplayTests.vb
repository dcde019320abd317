''' <summary>
''' The Displays tab: redirects, refresh and scan, on/off and the main displays (LED.nn).
''' </summary>
<Collection("Program")>
Public Class DisplayTests
    Private ReadOnly Program As RunningProgram

    Public Sub New(program As RunningProgram)
        Me.Program = program
        program.Reset()
    End Sub

    <Fact>
    Public Sub ARedirectedDisplayReceivesItsSourcesCall()
        Program.Ui(Sub()
                       checkReader(2).CheckState = CheckState.Checked
                       checkDisplay(2).CheckState = CheckState.Checked
                       ' The hover handler is called by hand before the menu opens on display 5
                       ' (index 4). Setting the menu's combo to "to 3" redirects display 5 to
                       ' display 3.
                       Program.Form.CheckDisplay_MouseHover(checkDisplay(4), EventArgs.Empty)
                       Program.Form.ContextOptionDisplay.Show(checkDisplay(4), Point.Empty)
                       Program.Form.ToolStripComboDisplay.Text = "to 3"
                       Program.Form.ContextOptionDisplay.Close()
                   End Sub)
        ' The redirect shows in the check box text and is saved in the settings under DisplayTo5.
        Assert.Equal("Display 5to 3", Program.Ui(Function() checkDisplay(4).Text))
        Assert.Equal("to 3", GetSetting("Queue_Terminal", "StartUp", "DisplayTo5"))
        Using keypad As New Device(Program, "CONSOLE.03"), led3 As New Device(Program, "LED.03"), led5 As New Device(Program, "LED.05")
            keypad.Key("NEXT")
            ' Console 3's call reaches LED.05 through the redirect.
            Assert.Equal("0001", led5.Receive(Of ModOldClasses.Display).display)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshAndScanSendEachConnectedDisplayItsNumber()
        Program.Ui(Sub()
                       ' Displays 3 and 4 are switched on, and category 1's called number is set
                       ' to 0005.
                       checkDisplay(2).CheckState = CheckState.Checked
                       checkDisplay(3).CheckState = CheckState.Checked
                       Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text = "0005"
                   End Sub)
        Using led3 As New Device(Program, "LED.03"), led4 As New Device(Program, "LED.04")
            Program.Click(Program.Form.BtnRefrDispOnline)
            Assert.Equal("0005", led3.Receive(Of ModOldClasses.Display).display)
            Assert.Equal("0005", led4.Receive(Of ModOldClasses.Display).display)
            ' Display 1, which has no device, turns pink; display 3, whose device is connected,
            ' turns green.
            Assert.Equal({Color.LightPink, Color.LightGreen}, Program.Ui(Function() {checkDisplay(0).BackColor, checkDisplay(2).BackColor}))
            Program.Ui(Sub()
                           Program.Form.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text = "0006"
                           ' Scanning sends the new number 0006 without Refresh being pressed.
                           Program.Form.ScanDisplaysChek.Checked = True
                       End Sub)
            Assert.Equal("0006", led3.Receive(Of ModOldClasses.Display).display)
            Assert.Equal("0006", led4.Receive(Of ModOldClasses.Display).display)
            Program.Ui(Sub() Program.Form.ScanDisplaysChek.Checked = False)
            ' Waits for the scan worker to stop so that it does not run on into the next test.
            RunningProgram.WaitUntil(Function() Not Program.Form.BackgroundWorkerScanDisplays.IsBusy)
        End Using
    End Sub

    <Fact>
    Public Sub ADisplayMarkedOffShowsFourSpacesAndItsNumberWhenOnAgain()
        Program.Ui(Sub()
                       checkDisplay(2).CheckState = CheckState.Checked
                       ' Display 3 is the display that the On/Off button acts on.
                       Program.Form.TextTestDisAddr.Text = "3"
                   End Sub)
        Using led3 As New Device(Program, "LED.03")
            Program.Click(Program.Form.DisplayOnOff)
            ' Switching off sends four spaces and turns the box red; the keypad tests read red as
            ' "Displays are Off".
            Assert.Contains("<display>    </display>", led3.Receive())
            Assert.Equal(Color.Red, Program.Ui(Function() checkDisplay(2).ForeColor))
            Program.Click(Program.Form.DisplayOnOff)
            ' Switching on again sends category 1's number, 0000.
            Assert.Equal("0000", led3.Receive(Of ModOldClasses.Display).display)
        End Using
    End Sub

    <Fact>
    Public Sub MainDisplay1ShowsTheNewestAndThePreviousCallWithTheirConsoles()
        Program.Ui(Sub()
                       checkReader(2).CheckState = CheckState.Checked
                       checkReader(3).CheckState = CheckState.Checked
                       ' Main display 1 is LED.33.
                       Program.Form.ChkMainDisp1.Checked = True
                   End Sub)
        Using keypad3 As New Device(Program, "CONSOLE.03"), keypad4 As New Device(Program, "CONSOLE.04"), main As New Device(Program, "LED.33")
            keypad3.Key("NEXT")
            keypad3.Lcd()
            ' The first record on the main display is skipped; the next one carries the BUZZER
            ' instruction.
            main.Receive()
            Assert.Equal("BUZZER", main.Receive(Of ModOldClasses.Display).instruction)
            keypad4.Key("NEXT")
            Dim shown As ModOldClasses.Display = main.Receive(Of ModOldClasses.Display)()
            ' Each expected value reads as a four-digit number followed by the two-digit console:
            ' 0002 from console 04 on the first line, and 0001 from console 03 below it.
            Assert.Equal({"000204", "000103"}, {shown.display, shown.line2})
        End Using
    End Sub
End Class
