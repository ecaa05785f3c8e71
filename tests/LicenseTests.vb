Imports Xunit

''' <summary>
''' Uses the app code 3 key under HKEY_CLASSES_ROOT\System.Options, clearing its stored value first
''' so that the first call sees a first run.
''' </summary>
Public Class LicenseTests

    <Fact>
    Public Sub FirstRunStartsTheTrialAndALaterCallCountsFromTheStoredDate()
        ' app code 3 is one that no program uses, so the test leaves the programs' own trial alone
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("System.Options")
        ' Passing False means no exception when the value is already absent.
        key.DeleteValue("bios3", False)
        key.Close()
        Dim lk As New License.LKey(3, New Integer() {1})
        ' Seeded with -5 so the asserts see the value the ByRef argument is given.
        Dim days As Integer = -5
        Dim t As System.Windows.Forms.Timer = AnswerDialogs(DialogResult.No)
        lk.GDS_RemainingTime(days, False)
        t.Stop()
        Assert.Equal(30, days)
        Dim stored As Object = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("System.Options").GetValue("bios3")
        Assert.NotNull(stored)
        days = -5
        ' The second call reads the stored date back: it returns False, reports 30 days again and
        ' leaves the stored value unchanged.
        Assert.False(lk.GDS_RemainingTime(days, False))
        Assert.Equal(30, days)
        Assert.Equal(stored, Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("System.Options").GetValue("bios3"))
    End Sub

    <Fact>
    Public Sub AWrongKeyIsRefusedAndNotStored()
        Dim lk As New License.LKey(3, New Integer() {1})
        Dim before As String = lk.GDS_GetUserKey()
        Dim okay As Boolean = True
        ' Seeded True so the False must come from the call.
        lk.GDS_AuthenticateKey("0000-0000-0000-0000", okay)
        Assert.False(okay)
        Assert.Equal(before, lk.GDS_GetUserKey())
    End Sub

    ''' <summary>
    ''' Built in a separate function so no local in the test keeps the undisposed dialog reachable.
    ''' Only the key box's font is held, through a weak reference.
    ''' </summary>
    Private Shared Function KeyFont() As WeakReference
        Return New WeakReference(New License.dlgRegister(3, New Integer() {1}).Controls.OfType(Of TextBox).Last().Font)
    End Function

    <Fact>
    Public Sub TheKeyFontOutlivesAnActivationDialogLeftUndisposed()
        ' Under Mono such a dialog's finalizer lays it out again, with its key font.
        Dim t As System.Windows.Forms.Timer = AnswerDialogs(DialogResult.No)
        Dim font As WeakReference = KeyFont()
        t.Stop()
        ' Collecting and then waiting runs the dialog's finalizer before the font is checked.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Assert.True(font.IsAlive)
        Assert.True(CType(font.Target, Drawing.Font).Height > 0)
    End Sub

End Class
