''' <summary>
''' Tests for Form1 and clsSetup: one checks the form's starting title, icon and controls, and two
''' feed a Setup.mix path to SetupInitialize and pass its result through Form1.DeCode. WriteSetup
''' builds a readable file for the decoding test. The missing-file test relies on a timer to close
''' the extra window that appears during the call.
''' </summary>
Public Class Form1Tests

    ' Writes a Setup.mix in the order clsSetup.SetupInitialize reads it, the repository path
    ' stored with each character code rotated left by one bit.
    Private Shared Function WriteSetup(ByVal strRepository As String) As String
        ' A random folder name keeps each test's file apart from other runs.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(strFolder)
        Dim strFile As String = Path.Combine(strFolder, "Setup.mix")
        Using writer As New BinaryWriter(File.Create(strFile))
            writer.Write(1.0F)
            writer.Write(2.0F)
            ' The 20 filler bytes are written raw, with no length prefix, so the reader must take
            ' a fixed 20.
            writer.Write(Encoding.ASCII.GetBytes(New String("x"c, 20)))
            writer.Write(3.0F)
            writer.Write(CShort(1))
            writer.Write(CShort(2))
            writer.Write(CShort(3))
            writer.Write(4.0F)
            For Each strField As String In New String() {"image", "data"}
                writer.Write(CShort(strField.Length))
                writer.Write(Encoding.ASCII.GetBytes(strField))
            Next
            ' The prefix counts characters, and exactly one rotated byte follows per character.
            writer.Write(CShort(strRepository.Length))
            For Each chrCode As Char In strRepository
                Dim intCode As Integer = AscW(chrCode)
                ' Only the low byte survives: for 'é' (233, 0xE9), 0x1D2 Or 1 gives 0x1D3, masked
                ' to 0xD3.
                writer.Write(CByte(((intCode << 1) Or (intCode >> 7)) And &HFF))
            Next
        End Using
        Return strFile
    End Function

    <Fact>
    Public Sub FormOpensWithItsTitleControlsAndIcon()
        Using frm As New Form1
            Assert.Equal(" Trouble Saver", frm.Text)
            Assert.NotNull(frm.Icon)
            Assert.Equal(3, frm.Controls.Count)
            Assert.Equal("", frm.Label2.Text)
            Assert.Contains(frm.Button1, frm.Controls.Cast(Of Control))
        End Using
    End Sub

    <Fact>
    Public Sub SetupFileGivesTheDecodedRepositoryPath()
        ' The 'é' makes the high bit wrap around during rotation, not just shift.
        Dim strRepository As String = "D:\Données\Repository"
        Dim strFile As String = WriteSetup(strRepository)
        Using frm As New Form1
            Assert.Equal(strRepository, frm.DeCode(New clsSetup().SetupInitialize(strFile)))
        End Using
    End Sub

    <Fact>
    Public Sub MissingFileShowsTheMessageAndGivesAnEmptyPath()
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim frmBox As Form = Nothing
        Using frm As New Form1, tmrClose As New Timer With {.Interval = 500}
            AddHandler tmrClose.Tick, Sub()
                                          tmrClose.Stop()
                                          ' The first open form other than frm is taken as the
                                          ' message window; closing it lets SetupInitialize
                                          ' return.
                                          frmBox = Application.OpenForms.Cast(Of Form).First(Function(frmOpen) frmOpen IsNot frm)
                                          frmBox.Close()
                                      End Sub
            tmrClose.Start()
            Assert.Equal("", frm.DeCode(New clsSetup().SetupInitialize(Path.Combine(strFolder, "Setup.mix"))))
        End Using
        ' A non-null frmBox shows the timer actually found and closed a second form.
        Assert.NotNull(frmBox)
    End Sub

End Class
