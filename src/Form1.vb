Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Setup As New clsSetup
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = "C:\Program Files\Synevel\Milliflex Rapid"
        OpenFileDialog1.FileName = "Setup.mix"
        ' A missing file is reported by SetupInitialize instead of by the dialog.
        OpenFileDialog1.CheckFileExists = False
        OpenFileDialog1.Title = " Find Milliflex Rapid Setup File"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Label2.Text = DeCode(Setup.SetupInitialize(OpenFileDialog1.FileName))
        End If
    End Sub

    Friend Function DeCode(ByVal strCo As String) As String

        Dim bytANSI As Byte
        Dim shtZ As Short
        Dim shtWorking As Short

        Dim strCode As String

        strCode = ""

        If strCo <> "" Then

            ' Each character code is rotated right by one bit: 0x83 becomes 0xC1, 0x82 becomes
            ' 0x41.
            For shtWorking = 1 To Len(strCo)
                bytANSI = CByte(Asc(Mid(strCo, shtWorking, 1)))
                If (bytANSI And &H1) > 0 Then
                    ' Removing the low bit first keeps the halving exact, so CShort never rounds.
                    shtZ = CShort(bytANSI - &H1 + &H100)
                    shtZ = CShort(shtZ / 2)
                Else
                    shtZ = CShort(bytANSI / 2)
                End If
                strCode = strCode & Chr(shtZ)
            Next
        End If
        DeCode = strCode

    End Function

End Class
