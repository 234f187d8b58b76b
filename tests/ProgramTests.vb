''' <summary>
''' Starts the program through its Visual Basic application framework class and checks that the main
''' window appears and that closing it ends Run. Drives the multi-line localizer with raw character
''' messages, and checks the item-id list conversion on a hand-built buffer.
''' </summary>
Public Class ProgramTests
    <Fact>
    Public Sub StartOpensTheMainWindowAndClosingItEndsTheProgram()
        ' The application class is not public, so it is looked up by name and created with the
        ' non-public constructor allowed.
        Dim appType As Type = GetType(TextLocalizer.TextLocalizer).Assembly.GetType("TextLocalizer.My.MyApplication")
        Dim app As Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase = Activator.CreateInstance(appType, True)
        Dim shown As Boolean = False
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   ' Stopping first keeps the tick from running again; closing the
                                   ' main window makes the blocking Run call return.
                                   timer.Stop()
                                   Dim main As Form = Application.OpenForms("TextLocalizer")
                                   shown = main.Visible
                                   main.Close()
                               End Sub
        timer.Start()
        app.Run(New String() {})
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub LocalizerButtonOpensMultiLineLocalizerThatTakesTyping()
        Using main As New TextLocalizer.TextLocalizer
            main.Show()
            CType(main.Controls("MultiLineLocalizerButton"), Button).PerformClick()
            Dim localizer As Form = Application.OpenForms("MultiLineLocalizer")
            Dim box As SELVIBEX.GUI.LocalizationTextBox = localizer.Controls("LocalizationTextBox1")
            ' Keys arrive as WM_CHAR messages; SendKeys needs a window manager's active window.
            Dim wndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            For Each c As Char In "ab" & vbCr & "c"
                ' WndProc is protected, so it is invoked by reflection; the carriage return splits
                ' the typed text into the lines ab and c.
                wndProc.Invoke(box, New Object() {Message.Create(box.Handle, &H102, New IntPtr(AscW(c)), IntPtr.Zero)})
            Next
            Assert.Equal(New String() {"ab", "c"}, box.Lines)
            localizer.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ItemIdListGivesOneArrayPerItemUpToTheZeroCount()
        Dim native As Byte() = {5, 0, 1, 2, 3, 4, 0, 7, 8, 0, 0}
        ' The conversion reads from a pointer, so the bytes go to unmanaged memory, and Finally
        ' frees it even when the assertion fails.
        Dim ptr As IntPtr = Marshal.AllocHGlobal(native.Length)
        Try
            Marshal.Copy(native, 0, ptr, native.Length)
            Dim items As Byte()() = SELVIBEX.GUI.FileDialogInterop.IntPtrToItemIdList(ptr)
            Assert.Equal(New Byte()() {New Byte() {1, 2, 3}, New Byte() {7, 8}}, items)
        Finally
            Marshal.FreeHGlobal(ptr)
        End Try
    End Sub
End Class
